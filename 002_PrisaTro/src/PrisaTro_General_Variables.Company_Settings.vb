' Loads company-wide settings from the FI_Company_MASTER table into the shared M_Company_Data
' structure and into the globals M_Format_Style_Group_Digit, M_Date_Format and
' M_VAT_Calculation_For_Company. Each function resets a few fields to defaults, runs one query
' through GetDataSet and copies the first row's columns into the structure. It then runs a second
' query that maps the loaded location code to Ixbevo_Loc_Code. Columns checked with
' Columns.IndexOf fall back to fixed defaults when the table lacks them, while columns read
' directly must exist or the whole load fails. The state is global, so values written before a
' failure stay in place, and the caller learns the outcome from the Boolean result and the ByRef
' X_Error message.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Security
Imports System.Security.Cryptography
Imports System.Windows.Forms.Form
Imports Microsoft.VisualBasic
Imports Microsoft
Partial Module PrisaTro_General_Variables

    ''' <summary>
    ''' Fills M_Company_Data and the format globals from the first row of FI_Company_MASTER. Returns
    ''' False when the query fails, no dataset comes back, the table has no rows, or reading the
    ''' row throws. Any further rows are ignored.
    ''' </summary>
    Public Function Set_Variables_from_FI_Company_MASTER(ByRef X_Error As String) As Boolean
        Dim pSQL As String = ""
        Dim pDataset As New DataSet

        ' Only these ten fields are reset before the query. A call that fails at the query or at
        ' the empty-table check leaves them at these defaults, while every other field of
        ' M_Company_Data keeps whatever an earlier call stored. The "NA" here is what later
        ' switches VAT calculation off when the table has no TAX_Country column.
        M_Company_Data.TAX_Country = "NA"
        M_Company_Data.CDSR = "0"
        M_Company_Data.item_button_height = 0
        M_Company_Data.item_button_width = 0
        M_Company_Data.item_per_row = 0
        M_Company_Data.item_total_in_Frame = 0
        ' 53 is the same value used further down when the Group_Button_Height column is absent, so
        ' both paths agree.
        M_Company_Data.Group_button_height = 53
        M_Company_Data.Negative_Stock_Allowed = "Yes"
        M_Company_Data.POP_UP_Required_For_Min_Stk_Lev = "No"
        M_Company_Data.Tax_Option_Required = "Yes"


        ' select * returns whatever columns the table actually has, which is what lets the
        ' Columns.IndexOf checks below tell present optional columns from absent ones.
        pSQL = "select * from FI_Company_MASTER"

        Try
            ' A non-empty X_Error after GetDataSet is turned into an exception, so a returned
            ' message and a thrown error both leave through the same Catch with False.
            pDataset = GetDataSet(pSQL, X_Error, "", True)

            If X_Error.Trim <> "" Then
                Throw New System.Exception(X_Error)
            End If
        Catch ex As Exception
            X_Error = ex.Message.Trim
            Return False
        End Try
        If pDataset Is Nothing Then
            X_Error = "Dataset not created..........!"
            Return False
        Else
            If pDataset.Tables(0).Rows.Count = 0 Then
                X_Error = "No record found..........!"
                Return False
            Else
                ' Every read below sits in this one Try. A missing column (Item with an unknown
                ' name throws) or a value CInt cannot convert ends the load with False and the
                ' exception text in X_Error, and fields assigned before the failing line stay
                ' changed.
                Try
                    ' loc_code through RSDB_Name are read without any IndexOf check, so the table
                    ' must contain all of these columns for the load to succeed.
                    M_Company_Data.LOC_CODE = pDataset.Tables(0).Rows(0).Item("loc_code").ToString.Trim
                    M_Company_Data.Name = pDataset.Tables(0).Rows(0).Item("COMP_NAME").ToString.Trim
                    M_Company_Data.Add1 = pDataset.Tables(0).Rows(0).Item("COMP_ADDL1").ToString.Trim
                    M_Company_Data.Add2 = pDataset.Tables(0).Rows(0).Item("COMP_ADDL2").ToString.Trim
                    M_Company_Data.Add3 = pDataset.Tables(0).Rows(0).Item("COMP_ADDL3").ToString.Trim
                    M_Company_Data.City = pDataset.Tables(0).Rows(0).Item("COMP_City").ToString.Trim
                    M_Company_Data.Status = pDataset.Tables(0).Rows(0).Item("COMP_State").ToString.Trim
                    M_Company_Data.Country = pDataset.Tables(0).Rows(0).Item("COMP_COUNTRY").ToString.Trim
                    M_Company_Data.ph_no = pDataset.Tables(0).Rows(0).Item("COMP_PHONE").ToString.Trim
                    M_Company_Data.Fax_No = pDataset.Tables(0).Rows(0).Item("COMP_FAX").ToString.Trim
                    M_Company_Data.Email_No = pDataset.Tables(0).Rows(0).Item("COMP_EMAIL").ToString.Trim
                    ' CInt on the trimmed text throws for a blank or non-numeric value, and a null
                    ' becomes "" through ToString, so such a row fails the whole load; " 3 " is
                    ' trimmed and gives 3.
                    M_Company_Data.Decimals = CInt(pDataset.Tables(0).Rows(0).Item("Decimals").ToString.Trim)
                    M_Company_Data.Tag = pDataset.Tables(0).Rows(0).Item("comp_tag").ToString.Trim
                    ' Only a Decimals value of 3 selects three fractional digits. 2 and every
                    ' other value, such as 0 or 4, give two, so 1234.5 formats with ".50" at the
                    ' end.
                    If M_Company_Data.Decimals = 2 Then
                        M_Format_Style_Group_Digit = "##,###,##.00"
                    ElseIf M_Company_Data.Decimals = 3 Then
                        M_Format_Style_Group_Digit = "##,###,##.000"
                    Else
                        M_Format_Style_Group_Digit = "##,###,##.00"
                    End If
                    M_Date_Format = pDataset.Tables(0).Rows(0).Item("DateFormat").ToString.Trim
                    ' The trimmed text is tested first so that a null or blank Qty_Decimal becomes
                    ' 0 instead of reaching CInt, which would throw on DBNull.
                    If pDataset.Tables(0).Rows(0).Item("Qty_Decimal").ToString.Trim <> "" Then
                        M_Company_Data.Qty_Decimal = CInt(pDataset.Tables(0).Rows(0).Item("Qty_Decimal"))
                    Else
                        M_Company_Data.Qty_Decimal = 0
                    End If
                    If pDataset.Tables(0).Rows(0).Item("Rate_Decimal").ToString.Trim <> "" Then
                        M_Company_Data.Rate_Decimal = CInt(pDataset.Tables(0).Rows(0).Item("Rate_Decimal"))
                    Else
                        M_Company_Data.Rate_Decimal = 0
                    End If
                    M_Company_Data.Code_Req_IN_Receipt = pDataset.Tables(0).Rows(0).Item("Code_Req_IN_Receipt").ToString.Trim
                    M_Company_Data.MCB = pDataset.Tables(0).Rows(0).Item("MCB").ToString.Trim
                    ' "sa" is the fallback SQL user, kept unless an RServer_SQL_USER value is
                    ' found below.
                    M_Company_Data.RServer_SQL_USER = "sa"
                    M_Company_Data.RSDB_Type = pDataset.Tables(0).Rows(0).Item("RSDB_Type").ToString.Trim
                    M_Company_Data.RMAccess_File = pDataset.Tables(0).Rows(0).Item("RMAccess_File").ToString.Trim
                    M_Company_Data.RServer_Name = pDataset.Tables(0).Rows(0).Item("RServer_Name").ToString.Trim
                    M_Company_Data.RServer_PWD = pDataset.Tables(0).Rows(0).Item("RServer_PWD").ToString.Trim
                    M_Company_Data.RSDB_Name = pDataset.Tables(0).Rows(0).Item("RSDB_Name").ToString.Trim
                    If pDataset.Tables(0).Columns.IndexOf("RServer_SQL_USER") > 0 Then
                        If pDataset.Tables(0).Rows(0).Item("RServer_SQL_USER").ToString.Trim <> "" Then
                            M_Company_Data.RServer_SQL_USER = pDataset.Tables(0).Rows(0).Item("RServer_SQL_USER").ToString.Trim
                        End If
                    End If

                    ' Columns.IndexOf returns -1 for a column the table does not have, and each
                    ' block from here uses its fixed default only in that case. A column that
                    ' exists but holds null or blank is copied as "", so a null Shop_Open_Time
                    ' gives "" rather than "08:00".
                    If pDataset.Tables(0).Columns.IndexOf("Shop_Open_Time") < 0 Then
                        M_Company_Data.Shop_Open_Time = "08:00"
                    Else
                        M_Company_Data.Shop_Open_Time = pDataset.Tables(0).Rows(0).Item("Shop_Open_Time").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Shop_Close_Time") < 0 Then
                        M_Company_Data.Shop_Close_Time = "23:00"
                    Else
                        M_Company_Data.Shop_Close_Time = pDataset.Tables(0).Rows(0).Item("Shop_Close_Time").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("KOT_REQUIRED") < 0 Then
                        M_Company_Data.KOT_REQUIRED = "Yes"
                    Else
                        M_Company_Data.KOT_REQUIRED = pDataset.Tables(0).Rows(0).Item("KOT_REQUIRED").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Deno_REQUIRED") < 0 Then
                        M_Company_Data.Deno_REQUIRED = "No"
                    Else
                        M_Company_Data.Deno_REQUIRED = pDataset.Tables(0).Rows(0).Item("Deno_REQUIRED").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Sp_Bosnia_Printing") < 0 Then
                        M_Company_Data.Sp_Bosnia_Printing = "Yes"
                    Else
                        M_Company_Data.Sp_Bosnia_Printing = pDataset.Tables(0).Rows(0).Item("Sp_Bosnia_Printing").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Duplicate_Printing_Allow") < 0 Then
                        M_Company_Data.Duplicate_Printing_Allow = "Yes"
                    Else
                        M_Company_Data.Duplicate_Printing_Allow = pDataset.Tables(0).Rows(0).Item("Duplicate_Printing_Allow").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("CashierName_In_ReceiptP") < 0 Then
                        M_Company_Data.CashierName_In_ReceiptP = "Yes"
                    Else
                        M_Company_Data.CashierName_In_ReceiptP = pDataset.Tables(0).Rows(0).Item("CashierName_In_ReceiptP").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("KOT_With_Code") < 0 Then
                        M_Company_Data.KOT_With_Code = "No"
                    Else
                        M_Company_Data.KOT_With_Code = pDataset.Tables(0).Rows(0).Item("KOT_With_Code").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("KOT_Combo_Name_Required") < 0 Then
                        M_Company_Data.KOT_Combo_Name_Required = "No"
                    Else
                        M_Company_Data.KOT_Combo_Name_Required = pDataset.Tables(0).Rows(0).Item("KOT_Combo_Name_Required").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Bill_Receipt_Print_Style") < 0 Then
                        M_Company_Data.Bill_Receipt_Print_Style = "ItemSummary"
                    Else
                        M_Company_Data.Bill_Receipt_Print_Style = pDataset.Tables(0).Rows(0).Item("Bill_Receipt_Print_Style").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("ZeroValueRequired") < 0 Then
                        M_Company_Data.ZeroValueRequired = "No"
                    Else
                        M_Company_Data.ZeroValueRequired = pDataset.Tables(0).Rows(0).Item("ZeroValueRequired").ToString.Trim
                    End If
                    ' Val takes the leading number and returns 0 for blank or non-numeric text
                    ' instead of throwing. For example, "24abc" gives 24 and "" gives 0, unlike
                    ' the CInt reads above.
                    If pDataset.Tables(0).Columns.IndexOf("Item_Desc_Char_Length") < 0 Then
                        M_Company_Data.Item_Desc_Char_Length = 20
                    Else
                        M_Company_Data.Item_Desc_Char_Length = Val(pDataset.Tables(0).Rows(0).Item("Item_Desc_Char_Length").ToString.Trim)
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Item_Desc_Char_Length_KOT") < 0 Then
                        M_Company_Data.Item_Desc_Char_Length_KOT = 20
                    Else
                        M_Company_Data.Item_Desc_Char_Length_KOT = Val(pDataset.Tables(0).Rows(0).Item("Item_Desc_Char_Length_KOT").ToString.Trim)
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Second_Language") < 0 Then
                        M_Company_Data.Second_Language = "Arabic"
                    Else
                        M_Company_Data.Second_Language = pDataset.Tables(0).Rows(0).Item("Second_Language").ToString.Trim
                    End If

                    If pDataset.Tables(0).Columns.IndexOf("Type_Of_Business") < 0 Then
                        M_Company_Data.Type_Of_Business = "Restaurant"
                    Else
                        M_Company_Data.Type_Of_Business = pDataset.Tables(0).Rows(0).Item("Type_Of_Business").ToString.Trim
                    End If
                    ' With no TAX_Country column the field keeps the "NA" set at the top, which
                    ' later makes M_VAT_Calculation_For_Company False.
                    If pDataset.Tables(0).Columns.IndexOf("TAX_Country") < 0 Then

                    Else
                        M_Company_Data.TAX_Country = pDataset.Tables(0).Rows(0).Item("TAX_Country").ToString.Trim
                    End If
                    ' The empty branches here and in the next three blocks keep the 0 assigned at
                    ' the top of the function when the column is missing.
                    If pDataset.Tables(0).Columns.IndexOf("item_button_height") < 0 Then

                    Else
                        ' The trimmed text is assigned directly with no Val parsing, so the result
                        ' depends on converting that text to the field's declared type.
                        M_Company_Data.item_button_height = pDataset.Tables(0).Rows(0).Item("item_button_height").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("item_button_width") < 0 Then

                    Else
                        M_Company_Data.item_button_width = pDataset.Tables(0).Rows(0).Item("item_button_width").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("item_total_in_Frame") < 0 Then

                    Else
                        M_Company_Data.item_total_in_Frame = pDataset.Tables(0).Rows(0).Item("item_total_in_Frame").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("item_per_row") < 0 Then
                    Else
                        M_Company_Data.item_per_row = pDataset.Tables(0).Rows(0).Item("item_per_row").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("invoice_pre_fix") < 0 Then
                        M_Company_Data.Invoice_Pre_Fix = ""
                    Else
                        M_Company_Data.Invoice_Pre_Fix = pDataset.Tables(0).Rows(0).Item("invoice_pre_fix").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Invoice_Sub_Fix") < 0 Then
                        M_Company_Data.Invoice_Sub_Fix = ""
                    Else
                        M_Company_Data.Invoice_Sub_Fix = pDataset.Tables(0).Rows(0).Item("Invoice_Sub_Fix").ToString.Trim
                    End If
                    ' Val makes a blank invoice_length 0, the same value used when the column is
                    ' missing.
                    If pDataset.Tables(0).Columns.IndexOf("invoice_length") < 0 Then
                        M_Company_Data.Invoice_Length = 0
                    Else
                        M_Company_Data.Invoice_Length = Val(pDataset.Tables(0).Rows(0).Item("invoice_length").ToString.Trim)
                    End If
                    ' A present but blank Group_Button_Height gives 0 through Val, not 53. The
                    ' default applies only when the column is absent.
                    If pDataset.Tables(0).Columns.IndexOf("Group_Button_Height") < 0 Then
                        M_Company_Data.Group_button_height = 53
                    Else
                        M_Company_Data.Group_button_height = Val(pDataset.Tables(0).Rows(0).Item("Group_Button_Height").ToString.Trim)
                    End If
                    ' "0" repeats the reset at the top, so CDSR ends as "0" whether the column is
                    ' missing here or the load failed before this point.
                    If pDataset.Tables(0).Columns.IndexOf("CDSR") < 0 Then
                        M_Company_Data.CDSR = "0"
                    Else
                        M_Company_Data.CDSR = pDataset.Tables(0).Rows(0).Item("CDSR").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Negative_Stock_Allowed") < 0 Then
                        M_Company_Data.Negative_Stock_Allowed = "Yes"
                    Else
                        M_Company_Data.Negative_Stock_Allowed = pDataset.Tables(0).Rows(0).Item("Negative_Stock_Allowed").ToString.Trim
                    End If

                    If pDataset.Tables(0).Columns.IndexOf("POP_UP_Required_For_Min_Stk_Lev") < 0 Then
                        M_Company_Data.POP_UP_Required_For_Min_Stk_Lev = "No"
                    Else
                        M_Company_Data.POP_UP_Required_For_Min_Stk_Lev = pDataset.Tables(0).Rows(0).Item("POP_UP_Required_For_Min_Stk_Lev").ToString.Trim
                    End If
                    ' Doubling each single quote keeps a location code such as AB'C inside the SQL
                    ' string literal as 'AB''C', so the quote does not end the literal early.
                    pSQL = "select Ixbevo_Loc_Code from FI_POS_LOC_TO_IXBEVO_LOC_LINK where Pos_Loc_Code ='" & M_Company_Data.LOC_CODE.Trim.Replace("'", "''") & "'"
                    ' pDataset now holds the lookup result. The company row was fully copied
                    ' before this point, so nothing below reads the first result.
                    pDataset = GetDataSet(pSQL, X_Error, "", True)
                    ' If the lookup fails, Ixbevo_Loc_Code keeps whatever value it held before this
                    ' call. A missing link row sets it to "".
                    If X_Error = "" Then
                        ' Only the first column of the first matching row is used, and any further
                        ' matching link rows are ignored.
                        If pDataset.Tables(0).Rows.Count = 0 Then
                            M_Company_Data.Ixbevo_Loc_Code = ""
                        Else
                            M_Company_Data.Ixbevo_Loc_Code = pDataset.Tables(0).Rows(0).Item(0).ToString.Trim
                        End If
                    End If

                    ' Only the exact value "NA", whether read from the table or left from the
                    ' default, turns VAT off. A blank TAX_Country read from an existing column
                    ' turns it on.
                    If M_Company_Data.TAX_Country = "NA" Then
                        M_VAT_Calculation_For_Company = False
                    Else
                        M_VAT_Calculation_For_Company = True
                    End If
                    pDataset.Dispose()
                Catch ex As Exception
                    ' Only the exception message is kept, for example the one raised for a missing
                    ' column name. Nothing assigned earlier in this Try is rolled back.
                    X_Error = ex.Message.Trim
                    Return False
                End Try
                ' Reached whether or not the link lookup found a row, so True means the company
                ' row itself was copied.
                Return True
            End If
        End If
    End Function


    ''' <summary>
    ''' Runs the same steps, defaults, required columns and fallbacks as
    ''' Set_Variables_from_FI_Company_MASTER. A change meant for both loaders has to be made in
    ''' each.
    ''' </summary>
    Public Function Set_Variables_from_FI_Company_MASTER_NEW(ByRef X_Error As String) As Boolean
        Dim pSQL As String = ""
        Dim pDataset As New DataSet

        ' The same ten fields are reset as in the first function. A caller that reads TAX_Country
        ' or the button sizes after a failed call sees these values, not the previous company's.
        M_Company_Data.TAX_Country = "NA"
        M_Company_Data.CDSR = "0"
        M_Company_Data.item_button_height = 0
        M_Company_Data.item_button_width = 0
        M_Company_Data.item_per_row = 0
        M_Company_Data.item_total_in_Frame = 0
        M_Company_Data.Group_button_height = 53
        M_Company_Data.Negative_Stock_Allowed = "Yes"
        M_Company_Data.POP_UP_Required_For_Min_Stk_Lev = "No"
        M_Company_Data.Tax_Option_Required = "Yes"


        pSQL = "select * from FI_Company_MASTER"

        Try
            ' A thrown exception from GetDataSet and a returned message both end in the Catch
            ' below with the trimmed message in X_Error.
            pDataset = GetDataSet(pSQL, X_Error, "", True)

            If X_Error.Trim <> "" Then
                Throw New System.Exception(X_Error)
            End If
        Catch ex As Exception
            X_Error = ex.Message.Trim
            Return False
        End Try
        If pDataset Is Nothing Then
            X_Error = "Dataset not created..........!"
            Return False
        Else
            ' An empty table returns False before any company field other than the reset ones is
            ' touched. Name, LOC_CODE and the rest keep their earlier values.
            If pDataset.Tables(0).Rows.Count = 0 Then
                X_Error = "No record found..........!"
                Return False
            Else
                Try
                    M_Company_Data.LOC_CODE = pDataset.Tables(0).Rows(0).Item("loc_code").ToString.Trim
                    M_Company_Data.Name = pDataset.Tables(0).Rows(0).Item("COMP_NAME").ToString.Trim
                    M_Company_Data.Add1 = pDataset.Tables(0).Rows(0).Item("COMP_ADDL1").ToString.Trim
                    M_Company_Data.Add2 = pDataset.Tables(0).Rows(0).Item("COMP_ADDL2").ToString.Trim
                    M_Company_Data.Add3 = pDataset.Tables(0).Rows(0).Item("COMP_ADDL3").ToString.Trim
                    M_Company_Data.City = pDataset.Tables(0).Rows(0).Item("COMP_City").ToString.Trim
                    M_Company_Data.Status = pDataset.Tables(0).Rows(0).Item("COMP_State").ToString.Trim
                    M_Company_Data.Country = pDataset.Tables(0).Rows(0).Item("COMP_COUNTRY").ToString.Trim
                    M_Company_Data.ph_no = pDataset.Tables(0).Rows(0).Item("COMP_PHONE").ToString.Trim
                    M_Company_Data.Fax_No = pDataset.Tables(0).Rows(0).Item("COMP_FAX").ToString.Trim
                    M_Company_Data.Email_No = pDataset.Tables(0).Rows(0).Item("COMP_EMAIL").ToString.Trim
                    ' Decimals is the one required numeric column converted with CInt, so a blank
                    ' value here stops the load before DateFormat or any later setting is read.
                    M_Company_Data.Decimals = CInt(pDataset.Tables(0).Rows(0).Item("Decimals").ToString.Trim)
                    M_Company_Data.Tag = pDataset.Tables(0).Rows(0).Item("comp_tag").ToString.Trim
                    If M_Company_Data.Decimals = 2 Then
                        M_Format_Style_Group_Digit = "##,###,##.00"
                    ElseIf M_Company_Data.Decimals = 3 Then
                        M_Format_Style_Group_Digit = "##,###,##.000"
                    Else
                        M_Format_Style_Group_Digit = "##,###,##.00"
                    End If
                    ' DateFormat is copied without validation, so a blank column sets
                    ' M_Date_Format to "".
                    M_Date_Format = pDataset.Tables(0).Rows(0).Item("DateFormat").ToString.Trim
                    If pDataset.Tables(0).Rows(0).Item("Qty_Decimal").ToString.Trim <> "" Then
                        M_Company_Data.Qty_Decimal = CInt(pDataset.Tables(0).Rows(0).Item("Qty_Decimal"))
                    Else
                        M_Company_Data.Qty_Decimal = 0
                    End If
                    If pDataset.Tables(0).Rows(0).Item("Rate_Decimal").ToString.Trim <> "" Then
                        M_Company_Data.Rate_Decimal = CInt(pDataset.Tables(0).Rows(0).Item("Rate_Decimal"))
                    Else
                        M_Company_Data.Rate_Decimal = 0
                    End If
                    M_Company_Data.Code_Req_IN_Receipt = pDataset.Tables(0).Rows(0).Item("Code_Req_IN_Receipt").ToString.Trim
                    M_Company_Data.MCB = pDataset.Tables(0).Rows(0).Item("MCB").ToString.Trim
                    M_Company_Data.RServer_SQL_USER = "sa"
                    M_Company_Data.RSDB_Type = pDataset.Tables(0).Rows(0).Item("RSDB_Type").ToString.Trim
                    M_Company_Data.RMAccess_File = pDataset.Tables(0).Rows(0).Item("RMAccess_File").ToString.Trim
                    M_Company_Data.RServer_Name = pDataset.Tables(0).Rows(0).Item("RServer_Name").ToString.Trim
                    M_Company_Data.RServer_PWD = pDataset.Tables(0).Rows(0).Item("RServer_PWD").ToString.Trim
                    M_Company_Data.RSDB_Name = pDataset.Tables(0).Rows(0).Item("RSDB_Name").ToString.Trim
                    ' When RServer_SQL_USER is absent or blank, the "sa" assigned just above
                    ' remains.
                    If pDataset.Tables(0).Columns.IndexOf("RServer_SQL_USER") > 0 Then
                        If pDataset.Tables(0).Rows(0).Item("RServer_SQL_USER").ToString.Trim <> "" Then
                            M_Company_Data.RServer_SQL_USER = pDataset.Tables(0).Rows(0).Item("RServer_SQL_USER").ToString.Trim
                        End If
                    End If

                    ' From here each optional column is looked up by name in the result's schema
                    ' before its value is read. A new optional setting follows the same IndexOf
                    ' pattern with its own default.
                    If pDataset.Tables(0).Columns.IndexOf("Shop_Open_Time") < 0 Then
                        M_Company_Data.Shop_Open_Time = "08:00"
                    Else
                        M_Company_Data.Shop_Open_Time = pDataset.Tables(0).Rows(0).Item("Shop_Open_Time").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Shop_Close_Time") < 0 Then
                        M_Company_Data.Shop_Close_Time = "23:00"
                    Else
                        M_Company_Data.Shop_Close_Time = pDataset.Tables(0).Rows(0).Item("Shop_Close_Time").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("KOT_REQUIRED") < 0 Then
                        M_Company_Data.KOT_REQUIRED = "Yes"
                    Else
                        M_Company_Data.KOT_REQUIRED = pDataset.Tables(0).Rows(0).Item("KOT_REQUIRED").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Deno_REQUIRED") < 0 Then
                        M_Company_Data.Deno_REQUIRED = "No"
                    Else
                        M_Company_Data.Deno_REQUIRED = pDataset.Tables(0).Rows(0).Item("Deno_REQUIRED").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Sp_Bosnia_Printing") < 0 Then
                        M_Company_Data.Sp_Bosnia_Printing = "Yes"
                    Else
                        M_Company_Data.Sp_Bosnia_Printing = pDataset.Tables(0).Rows(0).Item("Sp_Bosnia_Printing").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Duplicate_Printing_Allow") < 0 Then
                        M_Company_Data.Duplicate_Printing_Allow = "Yes"
                    Else
                        M_Company_Data.Duplicate_Printing_Allow = pDataset.Tables(0).Rows(0).Item("Duplicate_Printing_Allow").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("CashierName_In_ReceiptP") < 0 Then
                        M_Company_Data.CashierName_In_ReceiptP = "Yes"
                    Else
                        M_Company_Data.CashierName_In_ReceiptP = pDataset.Tables(0).Rows(0).Item("CashierName_In_ReceiptP").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("KOT_With_Code") < 0 Then
                        M_Company_Data.KOT_With_Code = "No"
                    Else
                        M_Company_Data.KOT_With_Code = pDataset.Tables(0).Rows(0).Item("KOT_With_Code").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("KOT_Combo_Name_Required") < 0 Then
                        M_Company_Data.KOT_Combo_Name_Required = "No"
                    Else
                        M_Company_Data.KOT_Combo_Name_Required = pDataset.Tables(0).Rows(0).Item("KOT_Combo_Name_Required").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Bill_Receipt_Print_Style") < 0 Then
                        M_Company_Data.Bill_Receipt_Print_Style = "ItemSummary"
                    Else
                        M_Company_Data.Bill_Receipt_Print_Style = pDataset.Tables(0).Rows(0).Item("Bill_Receipt_Print_Style").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("ZeroValueRequired") < 0 Then
                        M_Company_Data.ZeroValueRequired = "No"
                    Else
                        M_Company_Data.ZeroValueRequired = pDataset.Tables(0).Rows(0).Item("ZeroValueRequired").ToString.Trim
                    End If
                    ' For example, a blank Item_Desc_Char_Length yields 0 through Val, while a
                    ' missing column yields 20.
                    If pDataset.Tables(0).Columns.IndexOf("Item_Desc_Char_Length") < 0 Then
                        M_Company_Data.Item_Desc_Char_Length = 20
                    Else
                        M_Company_Data.Item_Desc_Char_Length = Val(pDataset.Tables(0).Rows(0).Item("Item_Desc_Char_Length").ToString.Trim)
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Item_Desc_Char_Length_KOT") < 0 Then
                        M_Company_Data.Item_Desc_Char_Length_KOT = 20
                    Else
                        M_Company_Data.Item_Desc_Char_Length_KOT = Val(pDataset.Tables(0).Rows(0).Item("Item_Desc_Char_Length_KOT").ToString.Trim)
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Second_Language") < 0 Then
                        M_Company_Data.Second_Language = "Arabic"
                    Else
                        M_Company_Data.Second_Language = pDataset.Tables(0).Rows(0).Item("Second_Language").ToString.Trim
                    End If

                    If pDataset.Tables(0).Columns.IndexOf("Type_Of_Business") < 0 Then
                        M_Company_Data.Type_Of_Business = "Restaurant"
                    Else
                        M_Company_Data.Type_Of_Business = pDataset.Tables(0).Rows(0).Item("Type_Of_Business").ToString.Trim
                    End If
                    ' An absent column leaves TAX_Country at "NA", and the next blocks leave the
                    ' button sizes and counts at 0, all from the resets at the start.
                    If pDataset.Tables(0).Columns.IndexOf("TAX_Country") < 0 Then

                    Else
                        M_Company_Data.TAX_Country = pDataset.Tables(0).Rows(0).Item("TAX_Country").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("item_button_height") < 0 Then

                    Else
                        M_Company_Data.item_button_height = pDataset.Tables(0).Rows(0).Item("item_button_height").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("item_button_width") < 0 Then

                    Else
                        M_Company_Data.item_button_width = pDataset.Tables(0).Rows(0).Item("item_button_width").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("item_total_in_Frame") < 0 Then

                    Else
                        M_Company_Data.item_total_in_Frame = pDataset.Tables(0).Rows(0).Item("item_total_in_Frame").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("item_per_row") < 0 Then
                    Else
                        M_Company_Data.item_per_row = pDataset.Tables(0).Rows(0).Item("item_per_row").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("invoice_pre_fix") < 0 Then
                        M_Company_Data.Invoice_Pre_Fix = ""
                    Else
                        M_Company_Data.Invoice_Pre_Fix = pDataset.Tables(0).Rows(0).Item("invoice_pre_fix").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Invoice_Sub_Fix") < 0 Then
                        M_Company_Data.Invoice_Sub_Fix = ""
                    Else
                        M_Company_Data.Invoice_Sub_Fix = pDataset.Tables(0).Rows(0).Item("Invoice_Sub_Fix").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("invoice_length") < 0 Then
                        M_Company_Data.Invoice_Length = 0
                    Else
                        M_Company_Data.Invoice_Length = Val(pDataset.Tables(0).Rows(0).Item("invoice_length").ToString.Trim)
                    End If
                    ' Group_button_height is set twice per call, once at the top and once here, so
                    ' it is always 53 or the parsed column value after a successful load.
                    If pDataset.Tables(0).Columns.IndexOf("Group_Button_Height") < 0 Then
                        M_Company_Data.Group_button_height = 53
                    Else
                        M_Company_Data.Group_button_height = Val(pDataset.Tables(0).Rows(0).Item("Group_Button_Height").ToString.Trim)
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("CDSR") < 0 Then
                        M_Company_Data.CDSR = "0"
                    Else
                        M_Company_Data.CDSR = pDataset.Tables(0).Rows(0).Item("CDSR").ToString.Trim
                    End If
                    If pDataset.Tables(0).Columns.IndexOf("Negative_Stock_Allowed") < 0 Then
                        M_Company_Data.Negative_Stock_Allowed = "Yes"
                    Else
                        M_Company_Data.Negative_Stock_Allowed = pDataset.Tables(0).Rows(0).Item("Negative_Stock_Allowed").ToString.Trim
                    End If

                    If pDataset.Tables(0).Columns.IndexOf("POP_UP_Required_For_Min_Stk_Lev") < 0 Then
                        M_Company_Data.POP_UP_Required_For_Min_Stk_Lev = "No"
                    Else
                        M_Company_Data.POP_UP_Required_For_Min_Stk_Lev = pDataset.Tables(0).Rows(0).Item("POP_UP_Required_For_Min_Stk_Lev").ToString.Trim
                    End If
                    ' The lookup must come after LOC_CODE is loaded because it filters on that
                    ' value. A trimmed empty LOC_CODE looks up Pos_Loc_Code = ''.
                    pSQL = "select Ixbevo_Loc_Code from FI_POS_LOC_TO_IXBEVO_LOC_LINK where Pos_Loc_Code ='" & M_Company_Data.LOC_CODE.Trim.Replace("'", "''") & "'"
                    pDataset = GetDataSet(pSQL, X_Error, "", True)
                    ' If the lookup fails, Ixbevo_Loc_Code keeps its previous value. No matching
                    ' row sets it to "".
                    If X_Error = "" Then
                        If pDataset.Tables(0).Rows.Count = 0 Then
                            M_Company_Data.Ixbevo_Loc_Code = ""
                        Else
                            M_Company_Data.Ixbevo_Loc_Code = pDataset.Tables(0).Rows(0).Item(0).ToString.Trim
                        End If
                    End If

                    ' This flag is computed last so that it reflects TAX_Country as read from the
                    ' row or its "NA" default.
                    If M_Company_Data.TAX_Country = "NA" Then
                        M_VAT_Calculation_For_Company = False
                    Else
                        M_VAT_Calculation_For_Company = True
                    End If
                    pDataset.Dispose()
                Catch ex As Exception
                    ' Any exception in the row copy or the link lookup ends here, leaving the
                    ' globals partly updated.
                    X_Error = ex.Message.Trim
                    Return False
                End Try
                Return True
            End If
        End If
    End Function

End Module
