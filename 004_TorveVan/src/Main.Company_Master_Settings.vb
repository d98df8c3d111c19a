' Fills the shared settings globals at startup. The first FI_Company_MASTER row goes into
' M_Company_Data. Then the location link, the four service-mode captions, station defaults and the
' matching FI_StationMaster row go into M_FI_StationMaster, followed by the smart-report email
' flags, the open cashier shift and finally the processing bill date. One ByRef error string,
' X_Error, is passed through the queries and, together with the two Try blocks, decides whether
' the function returns False, shows a message and carries on, or ends the process. Apart from the
' first query, where TAB routes through GetDataSet_FROM_TCPSERVER, StationType only decides
' whether the query text is also copied into M_TCP_IP_PASS_QUERY. Most optional columns follow one
' of a few fixed patterns for missing, null and blank values.
Imports System.Management
Imports System.Printing
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security.Cryptography
Imports TorveVan.General_Variables
Imports System.Web

Partial Module Main
    ''' <summary>
    ''' Loads the company row, the station row, the email report flags and the open cashier shift
    ''' into the globals. It returns False with X_Error set only when the first query fails or finds
    ''' no row. Later failures end the process instead of returning, and a missing station row only
    ''' shows a message before loading continues.
    ''' </summary>
    Public Function Set_Variables_from_FI_Company_MASTER(ByRef X_Error As String) As Boolean
        ' L_SQLQuery holds the text of the most recent query, which the outer Catch shows to the
        ' user. It is overwritten just before each query and never cleared, so it always names the
        ' step that was running last.
        Dim L_SQLQuery As String = ""
        ' This one DataSet variable is reused for every query in turn. The New instance made here
        ' matters only on the TAB path, where GetDataSet_FROM_TCPSERVER is handed it. Every
        ' GetDataSet call replaces it with the object that call returns.
        Dim L_DATASET As DataSet = New DataSet

        ' These defaults are set before the query, so the globals hold them even when this returns
        ' False. The optional-column blocks below leave them in place when the column is missing,
        ' null or, for some, blank.
        M_Company_Data.TAX_Country = "NA"
        ' CDSR is kept as text. The CDSR block further down assigns the same "0" when the column
        ' is missing, so moving this default means changing both places.
        M_Company_Data.CDSR = "0"
        ' The four button-layout values start at 0 and are overwritten only when their columns
        ' exist. A layout of 0 therefore means the company table has no such column.
        M_Company_Data.item_button_height = 0
        M_Company_Data.item_button_width = 0
        M_Company_Data.item_per_row = 0
        M_Company_Data.item_total_in_Frame = 0
        ' 53 is repeated in the Group_Button_Height block below, which assigns it again when the
        ' column is missing, so a changed default has to be made in both places.
        M_Company_Data.Group_button_height = 53
        M_Company_Data.Negative_Stock_Allowed = "Yes"
        M_Company_Data.POP_UP_Required_For_Min_Stk_Lev = "No"
        M_Company_Data.Corporate_Rate_To_Default_Rate = "Yes"
        M_Company_Data.Tax_Option_Required = "Yes"
        M_Company_Data.KOT_Print_OnTheSpot = "Yes"
        ' The Gmail and cloud connection values start empty, and the blocks below replace them
        ' only with non-blank text. After the call, "" therefore means nothing usable was stored
        ' for that value.
        M_Company_Data.Gmail_ID = ""
        M_Company_Data.Cloud_Server_Name = ""
        M_Company_Data.Cloud_DB_Name = ""
        M_Company_Data.Cloud_DB_User_Name = ""
        M_Company_Data.Cloud_DB_Pwd = ""
        M_Company_Data.API_Ref_No = ""
        M_Company_Data.Void_Item_BF_Save_Required_In_Sale_Summary = "Yes"
        M_Company_Data.ExcelFile_Store_Required_AF_CashOut = "No"
        M_Company_Data.RServer_PWD_POLICY = ""
        M_Company_Data.Credit_Card_Detail_Required = "No"
        M_Company_Data.Credit_Card_Approve_Code_Required = "No"
        ' Only the first row is read; any further rows in FI_Company_MASTER are ignored.
        L_SQLQuery = "select * from FI_Company_MASTER"
        ' This Try covers only the company query. An exception raised inside GetDataSet lands in
        ' the same Catch as an error text converted below, so both reach the caller as a trimmed
        ' message with a False result.
        Try
            ' TAB stations read the company row through GetDataSet_FROM_TCPSERVER. If that returns
            ' False, the application ends at once instead of returning False.
            If M_FI_StationMaster.StationType = "TAB" Then
                ' The TAB path copies the query into M_TCP_IP_PASS_QUERY and does not pass X_Error
                ' to GetDataSet_FROM_TCPSERVER. On that path X_Error keeps whatever text the
                ' caller passed in. A non-blank incoming value makes the check below throw and the
                ' method return False, even after a successful read.
                M_TCP_IP_PASS_QUERY = L_SQLQuery
                If GetDataSet_FROM_TCPSERVER(L_SQLQuery, L_DATASET, True, Nothing) = True Then
                Else
                    End
                End If
            Else
                ' On the non-TAB path GetDataSet is given X_Error, which the check below reads.
                ' Its returned DataSet replaces the empty one created above.
                L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
            End If

            ' An error text from either path is turned into an exception so that the single Catch
            ' below reports it and returns False.
            If X_Error.Trim <> "" Then
                Throw New Exception(X_Error)
            End If
        Catch ex As Exception
            ' The message is trimmed before it goes back to the caller. An error text ending in
            ' spaces or a line break therefore comes back without them.
            X_Error = ex.Message.Trim
            Return False
        End Try

        ' These checks sit outside both Try blocks. An exception raised here, such as reading
        ' Tables(0) from a DataSet with no table, is not caught in this method and goes to the
        ' caller.
        If L_DATASET Is Nothing Then
            X_Error = "Dataset Not created..........!"
            Return False
        End If

        ' An empty company table counts as a failure, because everything below reads Rows(0).
        If L_DATASET.Tables(0).Rows.Count = 0 Then
            X_Error = "No record found..........!"
            Return False
        End If

        Try
            ' These columns are read without an existence check, so they must be present; a
            ' missing one throws into the outer Catch, which offers a database update and ends. A
            ' null value becomes an empty string, since DBNull converts to "".
            M_Company_Data.LOC_CODE = L_DATASET.Tables(0).Rows(0).Item("loc_code").ToString.Trim
            M_Company_Data.LOC_NAME = L_DATASET.Tables(0).Rows(0).Item("loc_NAME").ToString.Trim
            M_Company_Data.Name = L_DATASET.Tables(0).Rows(0).Item("COMP_NAME").ToString.Trim
            M_Company_Data.Add1 = L_DATASET.Tables(0).Rows(0).Item("COMP_ADDL1").ToString.Trim
            M_Company_Data.Add2 = L_DATASET.Tables(0).Rows(0).Item("COMP_ADDL2").ToString.Trim
            M_Company_Data.Add3 = L_DATASET.Tables(0).Rows(0).Item("COMP_ADDL3").ToString.Trim
            M_Company_Data.City = L_DATASET.Tables(0).Rows(0).Item("COMP_City").ToString.Trim
            M_Company_Data.Status = L_DATASET.Tables(0).Rows(0).Item("COMP_State").ToString.Trim
            M_Company_Data.Country = L_DATASET.Tables(0).Rows(0).Item("COMP_COUNTRY").ToString.Trim
            M_Company_Data.ph_no = L_DATASET.Tables(0).Rows(0).Item("COMP_PHONE").ToString.Trim
            M_Company_Data.Fax_No = L_DATASET.Tables(0).Rows(0).Item("COMP_FAX").ToString.Trim
            M_Company_Data.Email_No = L_DATASET.Tables(0).Rows(0).Item("COMP_EMAIL").ToString.Trim
            ' Decimals is stored as trimmed text and then compared with the numbers 2 and 3 just
            ' below.
            M_Company_Data.Decimals = L_DATASET.Tables(0).Rows(0).Item("Decimals").ToString.Trim
            M_Company_Data.Tag = L_DATASET.Tables(0).Rows(0).Item("comp_tag").ToString.Trim

            ' Only 3 selects three decimal places; 2 and any other value give two. With Decimals =
            ' 3, 1234.5 shows as 1,234.500 under a culture that groups digits in threes.
            If M_Company_Data.Decimals = 2 Then
                ' The Else branch repeats this two-decimal pattern, so Decimals of 0, 1 or 4 all
                ' format like 2. For example, 1234.5 shows as 1,234.50.
                M_Format_Style_Group_Digit = "##,###,##.00"
            ElseIf M_Company_Data.Decimals = 3 Then
                M_Format_Style_Group_Digit = "##,###,##.000"
            Else
                M_Format_Style_Group_Digit = "##,###,##.00"
            End If
            ' DateFormat is copied into two separate places, the global M_Date_Format and
            ' M_Company_Data.Date_Format. They hold the same trimmed text when this method ends.
            M_Date_Format = L_DATASET.Tables(0).Rows(0).Item("DateFormat").ToString.Trim
            M_Company_Data.Date_Format = L_DATASET.Tables(0).Rows(0).Item("DateFormat").ToString.Trim

            ' A null or blank Qty_Decimal counts as 0, because DBNull.ToString is empty.
            If L_DATASET.Tables(0).Rows(0).Item("Qty_Decimal").ToString.Trim <> "" Then
                ' The raw field value, not its trimmed text, is assigned here, so the member's own
                ' type decides the conversion. For example, a stored 3 gives 3.
                M_Company_Data.Qty_Decimal = L_DATASET.Tables(0).Rows(0).Item("Qty_Decimal")
            Else
                M_Company_Data.Qty_Decimal = 0
            End If
            ' Rate_Decimal follows the same rule as Qty_Decimal. A null or blank value gives 0,
            ' and anything else is assigned as the raw field value.
            If L_DATASET.Tables(0).Rows(0).Item("Rate_Decimal").ToString.Trim <> "" Then
                M_Company_Data.Rate_Decimal = L_DATASET.Tables(0).Rows(0).Item("Rate_Decimal")
            Else
                M_Company_Data.Rate_Decimal = 0
            End If
            ' MCB is a required column like the address fields above, so a table without it stops
            ' loading in the outer Catch.
            M_Company_Data.MCB = L_DATASET.Tables(0).Rows(0).Item("MCB").ToString.Trim

            ' The remote database type, Access file, server name, password and database name are
            ' all required columns as well. Each is only trimmed, so a null value gives "".
            M_Company_Data.RSDB_Type = L_DATASET.Tables(0).Rows(0).Item("RSDB_Type").ToString.Trim

            M_Company_Data.RMAccess_File = L_DATASET.Tables(0).Rows(0).Item("RMAccess_File").ToString.Trim
            M_Company_Data.RServer_Name = L_DATASET.Tables(0).Rows(0).Item("RServer_Name").ToString.Trim
            M_Company_Data.RServer_PWD = L_DATASET.Tables(0).Rows(0).Item("RServer_PWD").ToString.Trim
            ' The policy is replaced only by a present, non-null, non-blank value. Otherwise it
            ' keeps the empty default set at the top.
            If L_DATASET.Tables(0).Columns.IndexOf("RServer_PWD_POLICY") >= 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("RServer_PWD_POLICY")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("RServer_PWD_POLICY").ToString.Trim <> "" Then
                        M_Company_Data.RServer_PWD_POLICY = L_DATASET.Tables(0).Rows(0).Item("RServer_PWD_POLICY").ToString.Trim
                    End If
                End If
            End If
            M_Company_Data.RSDB_Name = L_DATASET.Tables(0).Rows(0).Item("RSDB_Name").ToString.Trim
            ' "sa" stays unless the column exists and holds a non-blank name.
            M_Company_Data.RServer_SQL_USER = "sa"
            If L_DATASET.Tables(0).Columns.IndexOf("RServer_SQL_USER") > 0 Then
                If L_DATASET.Tables(0).Rows(0).Item("RServer_SQL_USER").ToString.Trim <> "" Then
                    M_Company_Data.RServer_SQL_USER = L_DATASET.Tables(0).Rows(0).Item("RServer_SQL_USER").ToString.Trim
                End If
            End If

            ' In the blocks of this form, the default applies only when the column is missing. A
            ' present column whose value is null yields "" instead, not the default.
            If L_DATASET.Tables(0).Columns.IndexOf("Shop_Open_Time") < 0 Then
                ' The shop times are kept as text such as "08:00". Nothing in this method parses
                ' them, so a stored value in another form passes through unchanged.
                M_Company_Data.Shop_Open_Time = "08:00"
            Else
                M_Company_Data.Shop_Open_Time = L_DATASET.Tables(0).Rows(0).Item("Shop_Open_Time").ToString.Trim
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Shop_Close_Time") < 0 Then
                M_Company_Data.Shop_Close_Time = "23:00"
            Else
                M_Company_Data.Shop_Close_Time = L_DATASET.Tables(0).Rows(0).Item("Shop_Close_Time").ToString.Trim
            End If

            ' KOT_REQUIRED defaults to "Yes" when missing, while Deno_REQUIRED just below defaults
            ' to "No". A present but null column gives "" for either, which is neither value.
            If L_DATASET.Tables(0).Columns.IndexOf("KOT_REQUIRED") < 0 Then
                M_Company_Data.KOT_REQUIRED = "Yes"
            Else
                M_Company_Data.KOT_REQUIRED = L_DATASET.Tables(0).Rows(0).Item("KOT_REQUIRED").ToString.Trim
            End If

            If L_DATASET.Tables(0).Columns.IndexOf("Deno_REQUIRED") < 0 Then
                M_Company_Data.Deno_REQUIRED = "No"
            Else
                M_Company_Data.Deno_REQUIRED = L_DATASET.Tables(0).Rows(0).Item("Deno_REQUIRED").ToString.Trim
            End If
            ' Sp_Bosnia_Printing, Duplicate_Printing_Allow and CashierName_In_ReceiptP all default
            ' to "Yes" when missing. KOT_With_Code and the combo-name flag below default to "No".
            If L_DATASET.Tables(0).Columns.IndexOf("Sp_Bosnia_Printing") < 0 Then
                M_Company_Data.Sp_Bosnia_Printing = "Yes"
            Else
                M_Company_Data.Sp_Bosnia_Printing = L_DATASET.Tables(0).Rows(0).Item("Sp_Bosnia_Printing").ToString.Trim
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Duplicate_Printing_Allow") < 0 Then
                M_Company_Data.Duplicate_Printing_Allow = "Yes"
            Else
                M_Company_Data.Duplicate_Printing_Allow = L_DATASET.Tables(0).Rows(0).Item("Duplicate_Printing_Allow").ToString.Trim
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("CashierName_In_ReceiptP") < 0 Then
                M_Company_Data.CashierName_In_ReceiptP = "Yes"
            Else
                M_Company_Data.CashierName_In_ReceiptP = L_DATASET.Tables(0).Rows(0).Item("CashierName_In_ReceiptP").ToString.Trim
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("KOT_With_Code") < 0 Then
                M_Company_Data.KOT_With_Code = "No"
            Else
                M_Company_Data.KOT_With_Code = L_DATASET.Tables(0).Rows(0).Item("KOT_With_Code").ToString.Trim
            End If

            If L_DATASET.Tables(0).Columns.IndexOf("KOT_Combo_Name_Required") < 0 Then
                M_Company_Data.KOT_Combo_Name_Required = "No"
            Else
                M_Company_Data.KOT_Combo_Name_Required = L_DATASET.Tables(0).Rows(0).Item("KOT_Combo_Name_Required").ToString.Trim
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Bill_Receipt_Print_Style") < 0 Then
                M_Company_Data.Bill_Receipt_Print_Style = "ItemSummary"
            Else
                M_Company_Data.Bill_Receipt_Print_Style = L_DATASET.Tables(0).Rows(0).Item("Bill_Receipt_Print_Style").ToString.Trim
            End If

            ' ZeroValueRequired defaults to "No" when missing. A present column is copied as
            ' trimmed text with its case kept, so a stored "yes" stays "yes".
            If L_DATASET.Tables(0).Columns.IndexOf("ZeroValueRequired") < 0 Then
                M_Company_Data.ZeroValueRequired = "No"
            Else
                M_Company_Data.ZeroValueRequired = L_DATASET.Tables(0).Rows(0).Item("ZeroValueRequired").ToString.Trim
            End If

            If L_DATASET.Tables(0).Columns.IndexOf("Item_Desc_Char_Length") < 0 Then
                M_Company_Data.Item_Desc_Char_Length = 20
            Else
                ' Val returns 0 for a null or blank value, so a present but empty column gives 0
                ' rather than 20. A value such as "24x" gives 24.
                M_Company_Data.Item_Desc_Char_Length = Val(L_DATASET.Tables(0).Rows(0).Item("Item_Desc_Char_Length").ToString.Trim)
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Item_Desc_Char_Length_KOT") < 0 Then
                M_Company_Data.Item_Desc_Char_Length_KOT = 20
            Else
                M_Company_Data.Item_Desc_Char_Length_KOT = Val(L_DATASET.Tables(0).Rows(0).Item("Item_Desc_Char_Length_KOT").ToString.Trim)
            End If

            ' The language chosen here drives M_Second_Language_ID further down. A missing column
            ' gives "Arabic" and so ID 2, and a stored "Chinese" gives ID 3.
            If L_DATASET.Tables(0).Columns.IndexOf("Second_Language") < 0 Then
                M_Company_Data.Second_Language = "Arabic"
            Else
                M_Company_Data.Second_Language = L_DATASET.Tables(0).Rows(0).Item("Second_Language").ToString.Trim
            End If

            ' Type_Of_Business defaults to "Restaurant" only when the column is missing. A null
            ' value gives "".
            If L_DATASET.Tables(0).Columns.IndexOf("Type_Of_Business") < 0 Then
                M_Company_Data.Type_Of_Business = "Restaurant"
            Else
                M_Company_Data.Type_Of_Business = L_DATASET.Tables(0).Rows(0).Item("Type_Of_Business").ToString.Trim
            End If
            ' An empty Then branch keeps the value set at the top of the method, here "NA".
            If L_DATASET.Tables(0).Columns.IndexOf("TAX_Country") < 0 Then
            Else
                ' TAX_Country is written only when the column exists, and a null value then still
                ' overwrites "NA" with "".
                M_Company_Data.TAX_Country = L_DATASET.Tables(0).Rows(0).Item("TAX_Country").ToString.Trim
            End If

            ' The four button-layout values keep the 0 defaults set at the top when their columns
            ' are missing.
            If L_DATASET.Tables(0).Columns.IndexOf("item_button_height") < 0 Then
            Else
                ' Each button-layout value is assigned as trimmed text into a member that was
                ' given the number 0 at the top. The text is converted to that member's type on
                ' assignment.
                M_Company_Data.item_button_height = L_DATASET.Tables(0).Rows(0).Item("item_button_height").ToString.Trim
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("item_button_width") < 0 Then
            Else
                M_Company_Data.item_button_width = L_DATASET.Tables(0).Rows(0).Item("item_button_width").ToString.Trim
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("item_total_in_Frame") < 0 Then
            Else
                M_Company_Data.item_total_in_Frame = L_DATASET.Tables(0).Rows(0).Item("item_total_in_Frame").ToString.Trim
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("item_per_row") < 0 Then
            Else
                M_Company_Data.item_per_row = L_DATASET.Tables(0).Rows(0).Item("item_per_row").ToString.Trim
            End If

            ' Any unlisted or blank language maps to ID 2, the same as Arabic.
            If M_Company_Data.Second_Language = "Arabic" Then
                M_Second_Language_ID = 2
            ElseIf M_Company_Data.Second_Language = "Chinese" Then
                M_Second_Language_ID = 3
            ElseIf M_Company_Data.Second_Language = "Gujarati" Then
                M_Second_Language_ID = 4
            ElseIf M_Company_Data.Second_Language = "Hindi" Then
                M_Second_Language_ID = 5
            ElseIf M_Company_Data.Second_Language = "Turkish" Then
                M_Second_Language_ID = 6
            Else
                M_Second_Language_ID = 2
            End If
            ' The receipt and KOT line widths follow the values just read, including a 0 from an
            ' empty column.
            M_Max_Item_Desc_Charactors_In_Line = M_Company_Data.Item_Desc_Char_Length
            M_Max_Item_Desc_Charactors_In_Line_KOT = M_Company_Data.Item_Desc_Char_Length_KOT

            ' The invoice prefix and suffix are kept as trimmed text. A missing column and a null
            ' value both end as "", so the two cases cannot be told apart afterwards.
            If L_DATASET.Tables(0).Columns.IndexOf("invoice_pre_fix") < 0 Then
                M_Company_Data.Invoice_Pre_Fix = ""
            Else
                M_Company_Data.Invoice_Pre_Fix = L_DATASET.Tables(0).Rows(0).Item("invoice_pre_fix").ToString.Trim
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Invoice_Sub_Fix") < 0 Then
                M_Company_Data.Invoice_Sub_Fix = ""
            Else
                M_Company_Data.Invoice_Sub_Fix = L_DATASET.Tables(0).Rows(0).Item("Invoice_Sub_Fix").ToString.Trim
            End If
            ' Val turns a null or blank length into 0, the same as a missing column.
            If L_DATASET.Tables(0).Columns.IndexOf("invoice_length") < 0 Then
                M_Company_Data.Invoice_Length = 0
            Else
                ' Val reads the leading number, so "8" gives 8, "8 digits" also gives 8, and "x8"
                ' gives 0.
                M_Company_Data.Invoice_Length = Val(L_DATASET.Tables(0).Rows(0).Item("invoice_length").ToString.Trim)
            End If

            ' The default of 53 matches the one set at the top. A null value gives 0 through Val.
            If L_DATASET.Tables(0).Columns.IndexOf("Group_Button_Height") < 0 Then
                M_Company_Data.Group_button_height = 53
            Else
                ' A stored "60" gives 60, and "60px" also gives 60 because Val stops at the first
                ' character it cannot read.
                M_Company_Data.Group_button_height = Val(L_DATASET.Tables(0).Rows(0).Item("Group_Button_Height").ToString.Trim)
            End If

            If L_DATASET.Tables(0).Columns.IndexOf("CDSR") < 0 Then
                M_Company_Data.CDSR = "0"
            Else
                M_Company_Data.CDSR = L_DATASET.Tables(0).Rows(0).Item("CDSR").ToString.Trim
            End If

            ' The return-remark flag is text: "1" when the column is missing, and "" when the
            ' column holds null.
            If L_DATASET.Tables(0).Columns.IndexOf("Return_Remark_Y_N") < 0 Then
                M_Company_Data.Return_Remark_Y_N = "1"
            Else
                M_Company_Data.Return_Remark_Y_N = L_DATASET.Tables(0).Rows(0).Item("Return_Remark_Y_N").ToString.Trim
            End If

            ' These four flags keep their top-of-method defaults when the value is null. A blank
            ' value still overwrites them with "".
            If L_DATASET.Tables(0).Columns.IndexOf("Corporate_Rate_To_Default_Rate") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Corporate_Rate_To_Default_Rate")) Then
                    M_Company_Data.Corporate_Rate_To_Default_Rate = L_DATASET.Tables(0).Rows(0).Item("Corporate_Rate_To_Default_Rate").ToString.Trim
                End If
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Negative_Stock_Allowed") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Negative_Stock_Allowed")) Then
                    M_Company_Data.Negative_Stock_Allowed = L_DATASET.Tables(0).Rows(0).Item("Negative_Stock_Allowed").ToString.Trim
                End If
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("POP_UP_Required_For_Min_Stk_Lev") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("POP_UP_Required_For_Min_Stk_Lev")) Then
                    M_Company_Data.POP_UP_Required_For_Min_Stk_Lev = L_DATASET.Tables(0).Rows(0).Item("POP_UP_Required_For_Min_Stk_Lev").ToString.Trim
                End If
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Tax_Option_Required") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Tax_Option_Required")) Then
                    M_Company_Data.Tax_Option_Required = L_DATASET.Tables(0).Rows(0).Item("Tax_Option_Required").ToString.Trim
                End If
            End If
            ' From here on, a flag is taken only when it is non-null and non-blank; otherwise it
            ' keeps the default set at the top.
            If L_DATASET.Tables(0).Columns.IndexOf("KOT_Print_OnTheSpot") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("KOT_Print_OnTheSpot")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("KOT_Print_OnTheSpot").ToString.Trim <> "" Then
                        M_Company_Data.KOT_Print_OnTheSpot = L_DATASET.Tables(0).Rows(0).Item("KOT_Print_OnTheSpot").ToString.Trim
                    End If
                End If
            End If
            ' The IsDBNull test runs before ToString, so a null is skipped early. The blank test
            ' then catches values made only of spaces: "  " trims to "" and leaves the empty
            ' default in place.
            If L_DATASET.Tables(0).Columns.IndexOf("Gmail_ID") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Gmail_ID")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("Gmail_ID").ToString.Trim <> "" Then
                        M_Company_Data.Gmail_ID = L_DATASET.Tables(0).Rows(0).Item("Gmail_ID").ToString.Trim
                    End If
                End If
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Cloud_Server_Name") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Cloud_Server_Name")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("Cloud_Server_Name").ToString.Trim <> "" Then
                        M_Company_Data.Cloud_Server_Name = L_DATASET.Tables(0).Rows(0).Item("Cloud_Server_Name").ToString.Trim
                    End If
                End If
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Cloud_DB_Name") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Cloud_DB_Name")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("Cloud_DB_Name").ToString.Trim <> "" Then
                        M_Company_Data.Cloud_DB_Name = L_DATASET.Tables(0).Rows(0).Item("Cloud_DB_Name").ToString.Trim
                    End If
                End If
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Cloud_DB_User_Name") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Cloud_DB_User_Name")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("Cloud_DB_User_Name").ToString.Trim <> "" Then
                        M_Company_Data.Cloud_DB_User_Name = L_DATASET.Tables(0).Rows(0).Item("Cloud_DB_User_Name").ToString.Trim
                    End If
                End If
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Cloud_DB_Pwd") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Cloud_DB_Pwd")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("Cloud_DB_Pwd").ToString.Trim <> "" Then
                        M_Company_Data.Cloud_DB_Pwd = L_DATASET.Tables(0).Rows(0).Item("Cloud_DB_Pwd").ToString.Trim
                    End If
                End If
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("API_Ref_No") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("API_Ref_No")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("API_Ref_No").ToString.Trim <> "" Then
                        M_Company_Data.API_Ref_No = L_DATASET.Tables(0).Rows(0).Item("API_Ref_No").ToString.Trim
                    End If
                End If
            End If
            ' The cash-out Excel flag starts as "No" and the void-item flag below as "Yes". Both
            ' keep those values unless non-blank text is stored.
            If L_DATASET.Tables(0).Columns.IndexOf("ExcelFile_Store_Required_AF_CashOut") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("ExcelFile_Store_Required_AF_CashOut")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("ExcelFile_Store_Required_AF_CashOut").ToString.Trim <> "" Then
                        M_Company_Data.ExcelFile_Store_Required_AF_CashOut = L_DATASET.Tables(0).Rows(0).Item("ExcelFile_Store_Required_AF_CashOut").ToString.Trim
                    End If
                End If
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Void_Item_BF_Save_Required_In_Sale_Summary") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Void_Item_BF_Save_Required_In_Sale_Summary")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("Void_Item_BF_Save_Required_In_Sale_Summary").ToString.Trim <> "" Then
                        M_Company_Data.Void_Item_BF_Save_Required_In_Sale_Summary = L_DATASET.Tables(0).Rows(0).Item("Void_Item_BF_Save_Required_In_Sale_Summary").ToString.Trim
                    End If
                End If
            End If
            ' The discount is reset on every call and replaced only by a value whose Val is
            ' non-zero, so blank, null and "0" all leave it at 0.
            M_Company_Data.Fix_Discount_Per = 0
            If L_DATASET.Tables(0).Columns.IndexOf("Fix_Discount_Per") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Fix_Discount_Per")) Then
                    If Val(L_DATASET.Tables(0).Rows(0).Item("Fix_Discount_Per").ToString.Trim) <> 0 Then
                        ' The trimmed text, not the Val result, is what gets stored, so the test
                        ' and the stored value can differ. "7.5" passes and stores "7.5", while
                        ' "7.5%" passes with Val at 7.5 yet stores the text with its percent sign.
                        M_Company_Data.Fix_Discount_Per = L_DATASET.Tables(0).Rows(0).Item("Fix_Discount_Per").ToString.Trim
                    End If
                End If
            End If
            ' Both card settings start as "No" from the top and follow the non-blank rule. Only a
            ' stored non-empty value such as "Yes" replaces them.
            If L_DATASET.Tables(0).Columns.IndexOf("Credit_Card_Detail_Required") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Credit_Card_Detail_Required")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("Credit_Card_Detail_Required").ToString.Trim <> "" Then
                        M_Company_Data.Credit_Card_Detail_Required = L_DATASET.Tables(0).Rows(0).Item("Credit_Card_Detail_Required").ToString.Trim
                    End If
                End If
            End If
            If L_DATASET.Tables(0).Columns.IndexOf("Credit_Card_Approve_Code_Required") > 0 Then
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Credit_Card_Approve_Code_Required")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("Credit_Card_Approve_Code_Required").ToString.Trim <> "" Then
                        M_Company_Data.Credit_Card_Approve_Code_Required = L_DATASET.Tables(0).Rows(0).Item("Credit_Card_Approve_Code_Required").ToString.Trim
                    End If
                End If
            End If

            ' Single quotes are doubled so the code stays one SQL literal; for example, AB'C is
            ' sent as 'AB''C'.
            L_SQLQuery = "select Ixbevo_Loc_Code from FI_POS_LOC_TO_IXBEVO_LOC_LINK where Pos_Loc_Code ='" & M_Company_Data.LOC_CODE.Trim.Replace("'", "''") & "'"
            ' This lookup always goes through GetDataSet, whatever the station type, and does not
            ' copy its query into M_TCP_IP_PASS_QUERY.
            L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
            ' If this lookup reports an error, Ixbevo_Loc_Code keeps whatever value it had before
            ' this call.
            If X_Error = "" Then
                If L_DATASET.Tables(0).Rows.Count = 0 Then
                    M_Company_Data.Ixbevo_Loc_Code = ""
                Else
                    M_Company_Data.Ixbevo_Loc_Code = L_DATASET.Tables(0).Rows(0).Item(0).ToString.Trim
                End If
            End If

            ' The order by mode_code fixes which row feeds which caption: 1 Dine In, 2 Counter, 3
            ' Delivery, 4 Corporate. Fewer than four rows make Rows(3) throw, which lands in the
            ' outer Catch.
            L_SQLQuery = "select mode_name from MODE_MASTER where mode_code in (1,2,3,4) order by mode_code"
            ' Both branches call GetDataSet; the TAB branch only copies the query into
            ' M_TCP_IP_PASS_QUERY first. Every later query in this method has the same shape.
            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = L_SQLQuery
                L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
            Else
                L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
            End If
            ' No X_Error check sits between this query and these reads. A failed query is noticed
            ' only when reading its result throws, which the outer Catch handles. For example, if
            ' code 3 is missing, only three rows come back and Rows(3) throws, even though codes
            ' 1, 2 and 4 exist.
            M_Company_Data.DineIN_Text = L_DATASET.Tables(0).Rows(0).Item(0).ToString.Trim
            M_Company_Data.DineCounter_Text = L_DATASET.Tables(0).Rows(1).Item(0).ToString.Trim
            M_Company_Data.DineDelivery_Text = L_DATASET.Tables(0).Rows(2).Item(0).ToString.Trim
            M_Company_Data.DineCorporate_Text = L_DATASET.Tables(0).Rows(3).Item(0).ToString.Trim
            ' The mode result is disposed here, and the variable is reassigned by the station
            ' query below.
            L_DATASET.Dispose()
            ' Station defaults are applied before the station row is read. Columns that are
            ' missing, and some that are null or blank, leave these values in place.
            M_FI_StationMaster.BillPrintFormat = "Design"
            M_FI_StationMaster.ReceiptPrintFormat = "Design"
            ' StationType is reset to "PC" along with the other defaults. The TAB check before the
            ' station query therefore sees "PC" unless Check_Record_IN_Station_ID sets it. The
            ' value read from the station row then holds for the rest of the method.
            M_FI_StationMaster.StationType = "PC"
            M_FI_StationMaster.Additional_Billing_Printer_COUNTER = "NA"
            M_FI_StationMaster.Additional_Billing_Printer_DELIVERY = "NA"

            ' Allow_1 to Allow_7 start as "1", and Allow_8, Allow_9 and the six Image_Email flags
            ' start as "0". The station-row blocks below assign these same values again when a
            ' column is missing, so each default is written in two places.
            M_FI_StationMaster.KOT_Monitor_Print_Req = "No"
            M_FI_StationMaster.Allow_1 = "1"
            M_FI_StationMaster.Allow_2 = "1"
            M_FI_StationMaster.Allow_3 = "1"
            M_FI_StationMaster.Allow_4 = "1"

            M_FI_StationMaster.Allow_5 = "1"
            M_FI_StationMaster.Allow_6 = "1"
            M_FI_StationMaster.Allow_7 = "1"
            M_FI_StationMaster.Allow_8 = "0"
            M_FI_StationMaster.Allow_9 = "0"
            M_FI_StationMaster.Image_Email_1 = "0"
            M_FI_StationMaster.Image_Email_2 = "0"
            M_FI_StationMaster.Image_Email_3 = "0"
            M_FI_StationMaster.Image_Email_4 = "0"
            M_FI_StationMaster.Image_Email_5 = "0"
            M_FI_StationMaster.Image_Email_6 = "0"
            ' These last four defaults are replaced only by non-null, non-blank station values.
            ' They therefore survive both a missing station row and blank columns.
            M_FI_StationMaster.Table_Group_Selection = ""
            M_FI_StationMaster.Bill_Details_Position = "Right"
            M_FI_StationMaster.KOT_Printing_Pending_Alert_Required = "Yes"
            M_FI_StationMaster.Customer_Default_Blank_Screen = "No"

            ' The station query right after this call is built from StationName, so StationName
            ' must hold this station's name by the time the call returns.
            Check_Record_IN_Station_ID()

            ' Quotes are doubled as in the location query above.
            L_SQLQuery = "select * from FI_StationMaster WHERE StationName='" & M_FI_StationMaster.StationName.Trim.Replace("'", "''") & "'"
            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = L_SQLQuery
                L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
            Else
                L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
            End If
            ' If no station row matches, a message is shown and loading continues with the
            ' defaults above. StationID then keeps the value it had before this call.
            If L_DATASET.Tables(0).Rows.Count > 0 Then
                ' StationID is stored as trimmed text and later joined into the cashier query
                ' without quotes. For example, "3" becomes StationID=3 in that query.
                M_FI_StationMaster.StationID = L_DATASET.Tables(0).Rows(0).Item("StationID").ToString.Trim
                M_FI_StationMaster.ComputerName = L_DATASET.Tables(0).Rows(0).Item("ComputerName").ToString.Trim
                ' These columns, and the copy-count and print-format columns below, are read
                ' without an existence check and must be present in FI_StationMaster.
                M_FI_StationMaster.ReceiptPrinterType = L_DATASET.Tables(0).Rows(0).Item("ReceiptPrinterType").ToString.Trim
                M_FI_StationMaster.ReceiptPrinterName = L_DATASET.Tables(0).Rows(0).Item("ReceiptPrinterName").ToString.Trim
                M_FI_StationMaster.BillPrinterName = L_DATASET.Tables(0).Rows(0).Item("BillPrinterName").ToString.Trim
                M_FI_StationMaster.CashDrawerAttached = L_DATASET.Tables(0).Rows(0).Item("CashDrawerAttached").ToString.Trim
                M_FI_StationMaster.ReportPrinterName = L_DATASET.Tables(0).Rows(0).Item("ReportPrinterName").ToString.Trim
                M_FI_StationMaster.BarPrinterName = L_DATASET.Tables(0).Rows(0).Item("BarPrinterName").ToString.Trim
                M_FI_StationMaster.PoleDisplayCommPort = L_DATASET.Tables(0).Rows(0).Item("PoleDisplayCommPort").ToString.Trim
                ' The pole display and caller ID settings are copied as trimmed text. This method
                ' does not open or test the ports they name.
                M_FI_StationMaster.PoleDisplayCommPort_Setting = L_DATASET.Tables(0).Rows(0).Item("PoleDisplayCommPort_Setting").ToString.Trim
                M_FI_StationMaster.PoleDisplayWelcomeMessage1 = L_DATASET.Tables(0).Rows(0).Item("PoleDisplayWelcomeMessage1").ToString.Trim
                M_FI_StationMaster.PoleDisplayWelcomeMessage2 = L_DATASET.Tables(0).Rows(0).Item("PoleDisplayWelcomeMessage2").ToString.Trim
                M_FI_StationMaster.CallerIDCommPort = L_DATASET.Tables(0).Rows(0).Item("CallerIDCommPort").ToString.Trim
                ' The digit grouping format comes from the station row, although it is stored in
                ' the company data.
                M_Company_Data.Digit_Format = L_DATASET.Tables(0).Rows(0).Item("Group_Digit_Format").ToString.Trim

                If L_DATASET.Tables(0).Columns.IndexOf("Customer_Default_Blank_Screen") < 0 Then
                    M_FI_StationMaster.Customer_Default_Blank_Screen = "No"
                Else
                    M_FI_StationMaster.Customer_Default_Blank_Screen = L_DATASET.Tables(0).Rows(0).Item("Customer_Default_Blank_Screen").ToString.Trim
                End If

                ' A null or blank copy count becomes 1. A non-numeric value goes through Val and
                ' becomes 0.
                If L_DATASET.Tables(0).Rows(0).Item("Counter_PrintCopy").ToString.Trim = "" Then
                    M_FI_StationMaster.Counter_PrintCopy = 1
                Else
                    ' Val reads the leading number, so "2x" gives 2 copies while "x2" gives 0. The
                    ' same applies to the other copy counts below.
                    M_FI_StationMaster.Counter_PrintCopy = Val(L_DATASET.Tables(0).Rows(0).Item("Counter_PrintCopy").ToString.Trim)
                End If
                If L_DATASET.Tables(0).Rows(0).Item("Delivery_PrintCopy").ToString.Trim = "" Then
                    M_FI_StationMaster.Delivery_PrintCopy = 1
                Else
                    M_FI_StationMaster.Delivery_PrintCopy = Val(L_DATASET.Tables(0).Rows(0).Item("Delivery_PrintCopy").ToString.Trim)
                End If

                If L_DATASET.Tables(0).Rows(0).Item("Counter_PrintCopy_RECEIPT").ToString.Trim = "" Then
                    M_FI_StationMaster.Counter_PrintCopy_RECEIPT = 1
                Else
                    M_FI_StationMaster.Counter_PrintCopy_RECEIPT = Val(L_DATASET.Tables(0).Rows(0).Item("Counter_PrintCopy_RECEIPT").ToString.Trim)
                End If

                If L_DATASET.Tables(0).Rows(0).Item("Delivery_PrintCopy_RECEIPT").ToString.Trim = "" Then
                    M_FI_StationMaster.Delivery_PrintCopy_RECEIPT = 1
                Else
                    M_FI_StationMaster.Delivery_PrintCopy_RECEIPT = Val(L_DATASET.Tables(0).Rows(0).Item("Delivery_PrintCopy_RECEIPT").ToString.Trim)
                End If

                If L_DATASET.Tables(0).Rows(0).Item("Dine_IN_PrintCopy_RECEIPT").ToString.Trim = "" Then
                    M_FI_StationMaster.Dine_IN_PrintCopy_RECEIPT = 1
                Else
                    M_FI_StationMaster.Dine_IN_PrintCopy_RECEIPT = Val(L_DATASET.Tables(0).Rows(0).Item("Dine_IN_PrintCopy_RECEIPT").ToString.Trim)
                End If

                ' A null or blank count becomes 36.
                If L_DATASET.Tables(0).Rows(0).Item("Numbers_Of_Counter").ToString.Trim = "" Then
                    M_FI_StationMaster.Numbers_Of_Counter = 36
                Else
                    ' Any non-blank value goes through Val, so "24" gives 24 and "0" gives 0, not
                    ' the 36 used for blank.
                    M_FI_StationMaster.Numbers_Of_Counter = Val(L_DATASET.Tables(0).Rows(0).Item("Numbers_Of_Counter").ToString.Trim)
                End If
                ' A null or blank format keeps "Design" from the defaults above.
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Bill_Print_Format")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("Bill_Print_Format").ToString.Trim <> "" Then
                        M_FI_StationMaster.BillPrintFormat = L_DATASET.Tables(0).Rows(0).Item("Bill_Print_Format").ToString.Trim
                    End If
                End If
                If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Receipt_Print_Format")) Then
                    If L_DATASET.Tables(0).Rows(0).Item("Receipt_Print_Format").ToString.Trim <> "" Then
                        M_FI_StationMaster.ReceiptPrintFormat = L_DATASET.Tables(0).Rows(0).Item("Receipt_Print_Format").ToString.Trim
                    End If
                End If

                ' The StationType read here decides the TAB branches for the queries that follow.
                If L_DATASET.Tables(0).Columns.IndexOf("StationType") < 0 Then
                    M_FI_StationMaster.StationType = "PC"
                Else
                    ' A present but null StationType gives "". That matches neither "TAB" nor
                    ' "PC", so later queries take the non-TAB branch.
                    M_FI_StationMaster.StationType = L_DATASET.Tables(0).Rows(0).Item("StationType").ToString.Trim
                End If

                ' Each PLU value is 0 when its column is missing. Val also gives 0 for a null or
                ' blank value.
                If L_DATASET.Tables(0).Columns.IndexOf("PLU_ITEM_CD_START") < 0 Then
                    M_FI_StationMaster.PLU_ITEM_CD_START = 0
                Else
                    ' Each PLU start and length value is read on its own. This method does not
                    ' compare them with each other or with any code length.
                    M_FI_StationMaster.PLU_ITEM_CD_START = Val(L_DATASET.Tables(0).Rows(0).Item("PLU_ITEM_CD_START").ToString.Trim)
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("PLU_ITEM_CD_LENGTH") < 0 Then
                    M_FI_StationMaster.PLU_ITEM_CD_LENGTH = 0
                Else
                    M_FI_StationMaster.PLU_ITEM_CD_LENGTH = Val(L_DATASET.Tables(0).Rows(0).Item("PLU_ITEM_CD_LENGTH").ToString.Trim)
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("PLU_AMOUNT_START") < 0 Then
                    M_FI_StationMaster.PLU_AMOUNT_START = 0
                Else
                    M_FI_StationMaster.PLU_AMOUNT_START = Val(L_DATASET.Tables(0).Rows(0).Item("PLU_AMOUNT_START").ToString.Trim)
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("PLU_AMOUNT_LENGTH") < 0 Then
                    M_FI_StationMaster.PLU_AMOUNT_LENGTH = 0
                Else
                    M_FI_StationMaster.PLU_AMOUNT_LENGTH = Val(L_DATASET.Tables(0).Rows(0).Item("PLU_AMOUNT_LENGTH").ToString.Trim)
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("PLU_WEIGHT_START") < 0 Then
                    M_FI_StationMaster.PLU_WEIGHT_START = 0
                Else
                    M_FI_StationMaster.PLU_WEIGHT_START = Val(L_DATASET.Tables(0).Rows(0).Item("PLU_WEIGHT_START").ToString.Trim)
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("PLU_WEIGHT_LENGTH") < 0 Then
                    M_FI_StationMaster.PLU_WEIGHT_LENGTH = 0
                Else
                    M_FI_StationMaster.PLU_WEIGHT_LENGTH = Val(L_DATASET.Tables(0).Rows(0).Item("PLU_WEIGHT_LENGTH").ToString.Trim)
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("PLU_RATE_START") < 0 Then
                    M_FI_StationMaster.PLU_RATE_START = 0
                Else
                    M_FI_StationMaster.PLU_RATE_START = Val(L_DATASET.Tables(0).Rows(0).Item("PLU_RATE_START").ToString.Trim)
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("PLU_RATE_LENGTH") < 0 Then
                    M_FI_StationMaster.PLU_RATE_LENGTH = 0
                Else
                    M_FI_StationMaster.PLU_RATE_LENGTH = Val(L_DATASET.Tables(0).Rows(0).Item("PLU_RATE_LENGTH").ToString.Trim)
                End If

                ' The password screen defaults to "Key Pad" and DineIN_LogOff to "Auto", but only
                ' when their columns are missing. A null value gives "".
                If L_DATASET.Tables(0).Columns.IndexOf("Default_PassWord_Screen") < 0 Then
                    M_FI_StationMaster.Default_PassWord_Screen = "Key Pad"
                Else
                    M_FI_StationMaster.Default_PassWord_Screen = L_DATASET.Tables(0).Rows(0).Item("Default_PassWord_Screen").ToString.Trim
                End If

                If L_DATASET.Tables(0).Columns.IndexOf("DineIN_LogOff") < 0 Then
                    M_FI_StationMaster.DineIN_LogOff = "Auto"
                Else
                    M_FI_StationMaster.DineIN_LogOff = L_DATASET.Tables(0).Rows(0).Item("DineIN_LogOff").ToString.Trim
                End If

                If L_DATASET.Tables(0).Columns.IndexOf("KOT_DISPLAY_REQUIRED") < 0 Then
                    M_FI_StationMaster.KOT_DISPLAY_REQUIRED = "No"
                Else
                    M_FI_StationMaster.KOT_DISPLAY_REQUIRED = L_DATASET.Tables(0).Rows(0).Item("KOT_DISPLAY_REQUIRED").ToString.Trim
                End If

                If L_DATASET.Tables(0).Columns.IndexOf("KOT_DISPLAY_REQUIRED_AT") < 0 Then
                    M_FI_StationMaster.KOT_DISPLAY_REQUIRED_AT = "Primary"
                Else
                    M_FI_StationMaster.KOT_DISPLAY_REQUIRED_AT = L_DATASET.Tables(0).Rows(0).Item("KOT_DISPLAY_REQUIRED_AT").ToString.Trim
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("KOT_FOOD_ACCEPTANCE_REQUIRED") < 0 Then
                    M_FI_StationMaster.KOT_FOOD_ACCEPTANCE_REQUIRED = "No"
                Else
                    M_FI_StationMaster.KOT_FOOD_ACCEPTANCE_REQUIRED = L_DATASET.Tables(0).Rows(0).Item("KOT_FOOD_ACCEPTANCE_REQUIRED").ToString.Trim
                End If

                ' MESS_MBR and MESS_RPB go through Val, so missing, null, blank and non-numeric
                ' values all give 0 and cannot be told apart.
                If L_DATASET.Tables(0).Columns.IndexOf("MESS_MBR") < 0 Then
                    M_FI_StationMaster.MESS_MBR = 0
                Else
                    M_FI_StationMaster.MESS_MBR = Val(L_DATASET.Tables(0).Rows(0).Item("MESS_MBR").ToString.Trim)
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("MESS_RPB") < 0 Then
                    M_FI_StationMaster.MESS_RPB = 0
                Else
                    M_FI_StationMaster.MESS_RPB = Val(L_DATASET.Tables(0).Rows(0).Item("MESS_RPB").ToString.Trim)
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("StockDisplay_BO") < 0 Then
                    M_FI_StationMaster.StockDisplay_BO = "No"
                Else
                    M_FI_StationMaster.StockDisplay_BO = L_DATASET.Tables(0).Rows(0).Item("StockDisplay_BO").ToString.Trim
                End If

                ' When the column is missing, these two printer settings get "NA" again, the same
                ' as the defaults applied before the station query. A null value replaces them
                ' with "" instead.
                If L_DATASET.Tables(0).Columns.IndexOf("Additional_Billing_Printer_COUNTER") < 0 Then
                    M_FI_StationMaster.Additional_Billing_Printer_COUNTER = "NA"
                Else
                    M_FI_StationMaster.Additional_Billing_Printer_COUNTER = L_DATASET.Tables(0).Rows(0).Item("Additional_Billing_Printer_COUNTER").ToString.Trim
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Additional_Billing_Printer_DELIVERY") < 0 Then
                    M_FI_StationMaster.Additional_Billing_Printer_DELIVERY = "NA"
                Else
                    M_FI_StationMaster.Additional_Billing_Printer_DELIVERY = L_DATASET.Tables(0).Rows(0).Item("Additional_Billing_Printer_DELIVERY").ToString.Trim
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Code_Req_With_Name") < 0 Then
                    M_FI_StationMaster.Code_Req_With_Name = "No"
                Else
                    M_FI_StationMaster.Code_Req_With_Name = L_DATASET.Tables(0).Rows(0).Item("Code_Req_With_Name").ToString.Trim
                End If
                ' The WS_Auto values are copied as trimmed text, with the port defaulting to "NA"
                ' and the two strings to "". Any leading or trailing spaces stored in these
                ' strings are removed.
                If L_DATASET.Tables(0).Columns.IndexOf("WS_Auto_Com_Port") < 0 Then
                    M_FI_StationMaster.WS_Auto_Com_Port = "NA"
                Else
                    M_FI_StationMaster.WS_Auto_Com_Port = L_DATASET.Tables(0).Rows(0).Item("WS_Auto_Com_Port").ToString.Trim
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("WS_Auto_Received_String") < 0 Then
                    M_FI_StationMaster.WS_Auto_Received_String = ""
                Else
                    M_FI_StationMaster.WS_Auto_Received_String = L_DATASET.Tables(0).Rows(0).Item("WS_Auto_Received_String").ToString.Trim
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("WS_Auto_Com_String") < 0 Then
                    M_FI_StationMaster.WS_Auto_Com_String = ""
                Else
                    M_FI_StationMaster.WS_Auto_Com_String = L_DATASET.Tables(0).Rows(0).Item("WS_Auto_Com_String").ToString.Trim
                End If

                If L_DATASET.Tables(0).Columns.IndexOf("WS_Brand_Name") < 0 Then
                    M_FI_StationMaster.WS_Brand_Name = ""
                Else
                    M_FI_StationMaster.WS_Brand_Name = L_DATASET.Tables(0).Rows(0).Item("WS_Brand_Name").ToString.Trim
                End If

                ' A null value keeps the "No" default set above, while a blank value overwrites it
                ' with "".
                If L_DATASET.Tables(0).Columns.IndexOf("KOT_Monitor_Print_Req") < 0 Then
                    M_FI_StationMaster.KOT_Monitor_Print_Req = "No"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("KOT_Monitor_Print_Req")) Then
                        M_FI_StationMaster.KOT_Monitor_Print_Req = L_DATASET.Tables(0).Rows(0).Item("KOT_Monitor_Print_Req").ToString.Trim
                    End If
                End If

                ' Allow_1 to Allow_9 and Image_Email_1 to Image_Email_6 follow one rule. A missing
                ' column sets the same default as above, a null keeps that default, and a blank
                ' value overwrites it with "".
                If L_DATASET.Tables(0).Columns.IndexOf("Allow_1") < 0 Then
                    M_FI_StationMaster.Allow_1 = "1"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Allow_1")) Then
                        M_FI_StationMaster.Allow_1 = L_DATASET.Tables(0).Rows(0).Item("Allow_1").ToString.Trim
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Allow_2") < 0 Then
                    M_FI_StationMaster.Allow_2 = "1"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Allow_2")) Then
                        M_FI_StationMaster.Allow_2 = L_DATASET.Tables(0).Rows(0).Item("Allow_2").ToString.Trim
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Allow_3") < 0 Then
                    M_FI_StationMaster.Allow_3 = "1"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Allow_3")) Then
                        M_FI_StationMaster.Allow_3 = L_DATASET.Tables(0).Rows(0).Item("Allow_3").ToString.Trim
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Allow_4") < 0 Then
                    M_FI_StationMaster.Allow_4 = "1"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Allow_4")) Then
                        M_FI_StationMaster.Allow_4 = L_DATASET.Tables(0).Rows(0).Item("Allow_4").ToString.Trim
                    End If
                End If

                If L_DATASET.Tables(0).Columns.IndexOf("Allow_5") < 0 Then
                    M_FI_StationMaster.Allow_5 = "1"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Allow_5")) Then
                        M_FI_StationMaster.Allow_5 = L_DATASET.Tables(0).Rows(0).Item("Allow_5").ToString.Trim
                    End If
                End If

                If L_DATASET.Tables(0).Columns.IndexOf("Allow_6") < 0 Then
                    M_FI_StationMaster.Allow_6 = "1"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Allow_6")) Then
                        M_FI_StationMaster.Allow_6 = L_DATASET.Tables(0).Rows(0).Item("Allow_6").ToString.Trim
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Allow_7") < 0 Then
                    M_FI_StationMaster.Allow_7 = "1"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Allow_7")) Then
                        M_FI_StationMaster.Allow_7 = L_DATASET.Tables(0).Rows(0).Item("Allow_7").ToString.Trim
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Allow_8") < 0 Then
                    M_FI_StationMaster.Allow_8 = "0"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Allow_8")) Then
                        M_FI_StationMaster.Allow_8 = L_DATASET.Tables(0).Rows(0).Item("Allow_8").ToString.Trim
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Allow_9") < 0 Then
                    M_FI_StationMaster.Allow_9 = "0"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Allow_9")) Then
                        M_FI_StationMaster.Allow_9 = L_DATASET.Tables(0).Rows(0).Item("Allow_9").ToString.Trim
                    End If
                End If

                If L_DATASET.Tables(0).Columns.IndexOf("Image_Email_1") < 0 Then
                    M_FI_StationMaster.Image_Email_1 = "0"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Image_Email_1")) Then
                        M_FI_StationMaster.Image_Email_1 = L_DATASET.Tables(0).Rows(0).Item("Image_Email_1").ToString.Trim
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Image_Email_2") < 0 Then
                    M_FI_StationMaster.Image_Email_2 = "0"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Image_Email_2")) Then
                        M_FI_StationMaster.Image_Email_2 = L_DATASET.Tables(0).Rows(0).Item("Image_Email_2").ToString.Trim
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Image_Email_3") < 0 Then
                    M_FI_StationMaster.Image_Email_3 = "0"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Image_Email_3")) Then
                        M_FI_StationMaster.Image_Email_3 = L_DATASET.Tables(0).Rows(0).Item("Image_Email_3").ToString.Trim
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Image_Email_4") < 0 Then
                    M_FI_StationMaster.Image_Email_4 = "0"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Image_Email_4")) Then
                        M_FI_StationMaster.Image_Email_4 = L_DATASET.Tables(0).Rows(0).Item("Image_Email_4").ToString.Trim
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Image_Email_5") < 0 Then
                    M_FI_StationMaster.Image_Email_5 = "0"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Image_Email_5")) Then
                        M_FI_StationMaster.Image_Email_5 = L_DATASET.Tables(0).Rows(0).Item("Image_Email_5").ToString.Trim
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("Image_Email_6") < 0 Then
                    M_FI_StationMaster.Image_Email_6 = "0"
                Else
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Image_Email_6")) Then
                        M_FI_StationMaster.Image_Email_6 = L_DATASET.Tables(0).Rows(0).Item("Image_Email_6").ToString.Trim
                    End If
                End If
                ' These three settings are taken only when the value is non-null and non-blank.
                If L_DATASET.Tables(0).Columns.IndexOf("Table_Group_Selection") > 0 Then
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Table_Group_Selection")) Then
                        If L_DATASET.Tables(0).Rows(0).Item("Table_Group_Selection").ToString.Trim <> "" Then
                            M_FI_StationMaster.Table_Group_Selection = L_DATASET.Tables(0).Rows(0).Item("Table_Group_Selection").ToString.Trim
                        End If
                    End If
                End If

                ' Bill_Details_Position keeps "Right", and the pending-alert flag keeps "Yes",
                ' unless the station row holds non-blank text.
                If L_DATASET.Tables(0).Columns.IndexOf("Bill_Details_Position") > 0 Then
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("Bill_Details_Position")) Then
                        If L_DATASET.Tables(0).Rows(0).Item("Bill_Details_Position").ToString.Trim <> "" Then
                            M_FI_StationMaster.Bill_Details_Position = L_DATASET.Tables(0).Rows(0).Item("Bill_Details_Position").ToString.Trim
                        End If
                    End If
                End If
                If L_DATASET.Tables(0).Columns.IndexOf("KOT_Printing_Pending_Alert_Required") > 0 Then
                    If Not IsDBNull(L_DATASET.Tables(0).Rows(0).Item("KOT_Printing_Pending_Alert_Required")) Then
                        If L_DATASET.Tables(0).Rows(0).Item("KOT_Printing_Pending_Alert_Required").ToString.Trim <> "" Then
                            M_FI_StationMaster.KOT_Printing_Pending_Alert_Required = L_DATASET.Tables(0).Rows(0).Item("KOT_Printing_Pending_Alert_Required").ToString.Trim
                        End If
                    End If
                End If

                ' The five columns are named in the query, so a table without them makes the query
                ' fail and leads into the update branch below.
                L_SQLQuery = "select Send_Cashier_Closing,Send_Item_Summary,Send_Deleted_Items,Send_Service_Summary,Send_Consolidated_Summary from FI_SmartReports_Email_Detail "
                If M_FI_StationMaster.StationType = "TAB" Then
                    M_TCP_IP_PASS_QUERY = L_SQLQuery
                    L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
                Else
                    L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
                End If
                ' A failed read here is treated as an outdated database. Updates run, the user is
                ' asked to restart, and the process ends without returning.
                If X_Error.Trim <> "" Then
                    ' The update steps run in this order: the local StartUp_Update, then a new
                    ' PrisaTroTrans instance's Update_Database and
                    ' CommonUpdate_IXBEVO_AND_TMATSHOSP. The same three steps close the update
                    ' path in the outer Catch.
                    StartUp_Update()

                    Dim M_PrisaTroTrans_2 As New PrisaTro.PrisaTroTrans(True, "", "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
                    M_PrisaTroTrans_2.Update_Database()
                    M_PrisaTroTrans_2.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)

                    ' The restart prompt is shown with ShowDialog, so End runs only after the user
                    ' closes it.
                    Dim M_MsgBoxThinkSoft_22 As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Restart Application", "", True, 0, True)
                    M_MsgBoxThinkSoft_22.ShowDialog()
                    M_MsgBoxThinkSoft_22.Dispose()
                    End
                End If

                ' With no email detail row, the five Send_ flags are not set here and keep
                ' whatever they held before.
                If L_DATASET.Tables(0).Rows.Count > 0 Then
                    If L_DATASET.Tables(0).Columns.IndexOf("Send_Cashier_Closing") < 0 Then
                        M_FI_StationMaster.Send_Cashier_Closing = "No"
                    Else
                        ' Each of the five flags is copied as trimmed text, so a null value gives
                        ' "" rather than "No".
                        M_FI_StationMaster.Send_Cashier_Closing = L_DATASET.Tables(0).Rows(0).Item("Send_Cashier_Closing").ToString.Trim
                    End If
                    If L_DATASET.Tables(0).Columns.IndexOf("Send_Item_Summary") < 0 Then
                        M_FI_StationMaster.Send_Item_Summary = "No"
                    Else
                        M_FI_StationMaster.Send_Item_Summary = L_DATASET.Tables(0).Rows(0).Item("Send_Item_Summary").ToString.Trim
                    End If
                    If L_DATASET.Tables(0).Columns.IndexOf("Send_Deleted_Items") < 0 Then
                        M_FI_StationMaster.Send_Deleted_Items = "No"
                    Else
                        M_FI_StationMaster.Send_Deleted_Items = L_DATASET.Tables(0).Rows(0).Item("Send_Deleted_Items").ToString.Trim
                    End If
                    If L_DATASET.Tables(0).Columns.IndexOf("Send_Service_Summary") < 0 Then
                        M_FI_StationMaster.Send_Service_Summary = "No"
                    Else
                        M_FI_StationMaster.Send_Service_Summary = L_DATASET.Tables(0).Rows(0).Item("Send_Service_Summary").ToString.Trim
                    End If
                    If L_DATASET.Tables(0).Columns.IndexOf("Send_Consolidated_Summary") < 0 Then
                        M_FI_StationMaster.Send_Consolidated_Summary = "No"
                    Else
                        M_FI_StationMaster.Send_Consolidated_Summary = L_DATASET.Tables(0).Rows(0).Item("Send_Consolidated_Summary").ToString.Trim
                    End If
                End If

            Else
                ' Loading does not stop here; the cashier and language queries below still run.
                MsgBox("Error generated while taking Station Data.......!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                ' The second message appears only when X_Error holds text. This separates a
                ' failing station query from one that simply found no row for this name.
                If X_Error.Trim <> "" Then
                    MsgBox("Error Message : " & X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                End If
            End If

            ' Cashier ID 0 and the 1900 date mark that no shift is open; they stay unchanged if no
            ' open row is found.
            M_Cashier_ID = 0
            ' M_Cashier_IN_DateOnly, M_Record_ID_FI_Cashier_IN_OUT_Log, M_Cashier_Name and the
            ' return-screen flag are not reset here. When no shift is open they keep their values
            ' from before this call, while M_Cashier_ID and M_Cashier_IN_Datetime are reset.
            M_Cashier_IN_Datetime = "01-01-1900"
            ' StationID is concatenated without quotes, so it must hold a number. An open shift is
            ' a log row for this station with no Cashier_OUT_Datetime. With no ORDER BY, if
            ' several are open, which one comes first is not fixed.
            L_SQLQuery = "select User_ID,Cashier_IN_Datetime,Record_ID,(select First_name from FI_USERMAST where user_id=a.user_id) as [CashierName],(select Return_Amount_Screen from FI_USERMAST where user_id=a.user_id) as [Return_Amount_Screen]  from FI_Cashier_IN_OUT_Log a where StationID=" & M_FI_StationMaster.StationID & " and Cashier_OUT_Datetime is null"
            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = L_SQLQuery
                L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
            Else
                L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
            End If
            ' An error here shows the query and ends the process, with no offer to update.
            If X_Error.Trim <> "" Then
                ' The box shows the error, the method name and the full query on the next line.
                ' End then stops the process, so the function never returns from here.
                MsgBox(X_Error.Trim & " At modue Set_Variables_from_FI_Company_MASTER " & vbCrLf & "Query :" & L_SQLQuery, MsgBoxStyle.Exclamation)
                End
            End If
            ' Only this result is checked for Nothing. If it is Nothing, the cashier globals keep
            ' the values set just above.
            If Not L_DATASET Is Nothing Then
                If L_DATASET.Tables(0).Rows.Count > 0 Then
                    M_Cashier_ID = L_DATASET.Tables(0).Rows(0).Item("User_ID")
                    ' The first format is a two-digit day, an abbreviated month, a four-digit year
                    ' and a 12-hour time with an AM/PM designator; the second keeps only the date
                    ' part.
                    M_Cashier_IN_Datetime = Format(L_DATASET.Tables(0).Rows(0).Item("Cashier_IN_Datetime"), "dd-MMM-yyyy hh:mm tt")
                    M_Cashier_IN_DateOnly = Format(L_DATASET.Tables(0).Rows(0).Item("Cashier_IN_Datetime"), "dd-MMM-yyyy")
                    ' The Record_ID of the open log row is kept in its own global alongside the
                    ' cashier ID and login time.
                    M_Record_ID_FI_Cashier_IN_OUT_Log = L_DATASET.Tables(0).Rows(0).Item("Record_ID")
                    ' CashierName comes from the first subquery, so a null First_name gives an
                    ' empty name.
                    M_Cashier_Name = L_DATASET.Tables(0).Rows(0).Item("CashierName").ToString.Trim
                    ' Only the exact text "Yes", after trimming, turns the return-amount screen
                    ' on. Any other value, including null, turns it off.
                    If L_DATASET.Tables(0).Rows(0).Item("Return_Amount_Screen").ToString.Trim = "Yes" Then
                        M_Cashier_IN_Return_Amount_Screen = True
                    Else
                        M_Cashier_IN_Return_Amount_Screen = False
                    End If
                End If
            End If
            ' Second_Language_ID is set to 0 here, separate from M_Second_Language_ID set from the
            ' company row above.
            M_Company_Data.Second_Language_ID = 0
            ' The query selects each active language other than ID 1, with Active_Language_ID
            ' compared to the text 'Yes'.
            L_SQLQuery = "select Language_ID from FI_Language_Master where Active_Language_ID='Yes' and Language_ID <> 1"
            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = L_SQLQuery
                L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
            Else
                L_DATASET = GetDataSet(L_SQLQuery, X_Error, "", True)
            End If
            If X_Error.Trim = "" Then
                If L_DATASET.Tables(0).Rows.Count > 1 Then
                Else
                End If
            End If
        Catch ex As Exception
            ' Any exception after the company row was read ends up here, including a missing
            ' required column or fewer than four mode rows. The message and the last query are
            ' shown first.
            MsgBox("Module : Set_Variables_from_FI_Company_MASTER , Error : " & ex.Message)
            ' The second box shows L_SQLQuery as it stood when the exception was thrown. With only
            ' three mode rows, for example, it shows the MODE_MASTER query, which names the
            ' failing step.
            MsgBox(L_SQLQuery, MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Dim M_MsgBoxThinkSoft_1 As MsgBoxThinkSoft
            ' The dialog is built with "YesNo" so the user can decline the update. Its answer is
            ' read from X_Return_Value after ShowDialog returns.
            M_MsgBoxThinkSoft_1 = New MsgBoxThinkSoft(M_MsgBox_Title, "Do you want to update......?", "YesNo", True, 0, True)
            M_MsgBoxThinkSoft_1.ShowDialog()
            ' A return value of "1" means the user chose Yes; any other answer skips the updates
            ' but still reaches the stamp and End below.
            If M_MsgBoxThinkSoft_1.X_Return_Value = "1" Then
                ' This path runs two steps that the email-table path does not: Startup_Update and
                ' M_Proc_Update_Database_001, on an instance given M_SQL_Password. The same local
                ' StartUp_Update and second instance used there then follow.
                Dim M_PrisaTroTrans As New PrisaTro.PrisaTroTrans(True, "", "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, M_SQL_Password)
                M_PrisaTroTrans.Startup_Update()
                M_PrisaTroTrans.M_Proc_Update_Database_001()
                StartUp_Update()
                Dim M_PrisaTroTrans_2 As New PrisaTro.PrisaTroTrans(True, "", "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
                M_PrisaTroTrans_2.Update_Database()
                M_PrisaTroTrans_2.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)
            End If
            ' Dispose comes after X_Return_Value has been read, so the answer is taken while the
            ' dialog object is still usable.
            M_MsgBoxThinkSoft_1.Dispose()
            ' This runs whether or not the update was accepted. With no WHERE clause, it changes
            ' every station row before the process ends.
            L_SQLQuery = "update FI_StationMaster  set POS_Updated_Version_DateTime='01-January-2010'"
            ' The error text that ExecuteSQL writes into X_Error is not looked at, since End
            ' follows directly.
            ExecuteSQL(L_SQLQuery, X_Error)
            End
        End Try
        ' This is reached only on success. Every failure path above either returns False or ends
        ' the process first.
        M_Processing_Bill_Date_dd_MMM_yyyy = Format(M_Proc_Get_Server_Date_Time_FROM_DB(), "dd-MMM-yyyy")
        Return True
    End Function

End Module
