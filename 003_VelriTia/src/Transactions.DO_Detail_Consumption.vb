' Writes DO detail lines to D_GIISFTR and supports the related POS stock bookkeeping in the
' partial Transactions class. M_Proc_Transactions_Insert_DO_Detail reads the DO_HEADER and
' DO_DETAIL tables of a DataSet and checks each item against the item master and item-location
' stock. It converts the entered unit and can move the stock location through restaurant
' department links, then inserts one row per line and calls ADDGIFTR for Regular orders. All SQL
' is built as text: Sql_Text doubles single quotes and Sql_Number_Text decides whether a cell goes
' in bare or quoted. Other helpers tag POS lines with the generated DO number, record raw-material
' consumption, build a work-table definition, look up receipt accounts and load login settings
' from POS.ini.
Imports Think.Xceed.Words.NET
Imports SqlClientutility
Imports System.IO
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Think.Xceed.Words.NET.InsertOption
Imports VelriTia.GalriNexVariables
Imports System.Text


Partial Public Class Transactions

    ''' <summary>
    ''' Inserts every DO_DETAIL row under X_Ref_No, using the first DO_HEADER row for values shared
    ''' by all lines. Validation failures return False with a message in X_Result_String, while
    ''' insert failures raise an error. Either way, rows already inserted for earlier lines are not
    ''' removed here.
    ''' </summary>
    Private Function M_Proc_Transactions_Insert_DO_Detail(ByVal X_Dt As DataTable, ByVal X_Ref_No As String, ByVal X_ds As DataSet, ByVal X_Request_From As String, ByRef X_Result_String As String) As Boolean
        Dim SQL As String = ""
        Dim SQL1 As String = ""
        Dim SQL2 As String = ""
        Dim X_CURR_CONV_FAC As Double

        Dim Type_Of_Trans As String = ""
        Dim Type_Name As String = ""
        Dim X_record_no As Int16 = 0
        Dim DTTEST As New DataSet
        Dim Rec_Found As Boolean = False
        Dim ERR_STRING As String = ""
        Dim ERR_STRING1 As String = ""
        Dim ERR_STRING2 As String = ""
        Dim X_Ftr_Ref_No As String
        Dim X_Avg_Cost As Double = 0
        Dim X_CATG_CD As String = ""
        Dim X_ITEM_CD As String = ""
        Dim x_ItmMast_ActiveInactive As String = ""
        Dim X_ITEM_DESC As String = ""
        Dim X_Sub_Ctg_Cd As String = ""
        Dim X_Type_Of_Sale As String = ""
        Dim X_Loc_sname As String = ""
        Dim X_Loc_Code As String = ""
        Dim X_Entered_Qty As Double = 0
        Dim X_qty As Double = 0
        Dim X_LANDED_COST As Double = 0
        Dim x_Entered_Item_Unit As String = ""
        Dim x_Rate As Double = 0
        Dim X_UNIT_CONV_FAC As Double
        Dim X_ref_date As String = ""
        Dim X_DISCOUNT_AMOUNT As Double
        Dim X_OPTICAL_REGULAR As String = ""
        ' Header values are read once from row 0 and copied onto every line. The numeric ones
        ' reach Double fields through VB's implicit conversion of the trimmed text, so that text
        ' must be numeric.
        Type_Of_Trans = X_ds.Tables("DO_HEADER").Rows(0)("TTYPE_CD").ToString.Trim
        Type_Name = X_ds.Tables("DO_HEADER").Rows(0)("TYPE").ToString.Trim
        X_CURR_CONV_FAC = X_ds.Tables("DO_HEADER").Rows(0)("CURR_CONV_FAC").ToString.Trim
        X_DISCOUNT_AMOUNT = X_ds.Tables("DO_HEADER").Rows(0)("DISCOUNT_AMOUNT").ToString.Trim
        ' ref_date is normalised to day, abbreviated month name and four-digit year before it is
        ' quoted into the INSERT as ftr_ref_date.
        X_ref_date = Format(CDate(X_ds.Tables("DO_HEADER").Rows(0)("ref_date").ToString.Trim), "dd-MMM-yyyy")
        X_OPTICAL_REGULAR = X_ds.Tables("DO_HEADER").Rows(0)("OPTICAL_REGULAR").ToString.Trim
        ' The loop counter is Int16, so the detail table can hold at most 32767 rows. An empty
        ' table inserts nothing and goes straight to the Regular check after the loop.
        For I As Int16 = 0 To X_ds.Tables("DO_DETAIL").Rows.Count - 1
            X_record_no = X_ds.Tables("DO_DETAIL").Rows(I)("RECORD_NO").ToString.Trim
            X_Loc_sname = X_ds.Tables("DO_DETAIL").Rows(I)("LOC_SNAME").ToString.Trim
            ' The location short name from the row becomes a location code. This code is the
            ' default stock location, and the restaurant mapping further down may replace it.
            X_Loc_Code = M_Proc_LOC_SNAME_TO_LOC_CODE_CURRENT_SESSION(X_Loc_sname)
            X_ITEM_CD = X_ds.Tables("DO_DETAIL").Rows(I)("ITEM_CD").ToString.Trim
            x_Entered_Item_Unit = X_ds.Tables("DO_DETAIL").Rows(I)("UNIT").ToString.Trim
            X_Entered_Qty = X_ds.Tables("DO_DETAIL").Rows(I)("Entered_Qty").ToString.Trim
            x_Rate = X_ds.Tables("DO_DETAIL").Rows(I)("Entered_Rate").ToString.Trim
            X_ITEM_DESC = X_ds.Tables("DO_DETAIL").Rows(I)("ITEM_DESC").ToString.Trim
            ' The item-master lookup fills average cost, active flag, category, sub-category and
            ' type of sale through ByRef arguments. Its error text is appended to whatever
            ' X_Result_String already holds.
            If X_Proc_Get_Field_Ag_Item_Cd_From_ITMMAST(X_ITEM_CD, X_Avg_Cost, x_ItmMast_ActiveInactive, X_CATG_CD, X_Sub_Ctg_Cd, X_Type_Of_Sale, ERR_STRING) = False Then
                X_Result_String = X_Result_String & ERR_STRING
                Return False
            End If
            ' Requests from POSRESTAURANT skip the active-item check, so inactive items can still
            ' be booked from that source.
            If X_Request_From = "POSRESTAURANT" Then
                ' do not check inactive item as gone from MENU TABLE
            Else
                ' Any status other than exactly "A" counts as inactive. The message replaces
                ' X_Result_String rather than appending to it.
                If x_ItmMast_ActiveInactive <> "A" Then
                    X_Result_String = "Sorry Item : " & X_ITEM_CD & " In-Active........!"
                    Return False
                End If
            End If
            ' The item must already exist for the resolved location in the item-location stock
            ' table, otherwise the whole call stops at this line.
            If M_Proc_Check_Item_Cd_Loc_Code_tbl_stkitems_CURRENT_SESSION(X_ITEM_CD, X_Loc_Code, "") = False Then
                X_Result_String = X_Result_String & "Item Code : " & X_ITEM_CD & " and location name : " & X_Loc_sname & " not available at item+location master ..............!" & vbCrLf
                Return False
            End If
            ERR_STRING = ""
            ' Unit conversion turns the entered unit, quantity and rate into the stock quantity,
            ' the unit conversion factor and the landed cost. Its error text replaces
            ' X_Result_String.
            If X_Proc_Get_Unit_Code_From_Item_Unit_Conversion(X_ITEM_CD, x_Entered_Item_Unit, X_Entered_Qty, X_qty, X_UNIT_CONV_FAC, x_Rate, X_LANDED_COST, ERR_STRING1) = False Then
                X_Result_String = ERR_STRING1
                Return False
            End If

            ' The restaurant remapping runs only when DO_DETAIL carries all three columns:
            ' Pos_Location_Name, Food_Dept_Code and For_Item_Cd.
            If X_ds.Tables("DO_DETAIL").Columns.IndexOf("Pos_Location_Name") >= 0 And X_ds.Tables("DO_DETAIL").Columns.IndexOf("Food_Dept_Code") >= 0 And X_ds.Tables("DO_DETAIL").Columns.IndexOf("For_Item_Cd") >= 0 Then


                Dim X_Pos_Loc_Name As String = X_ds.Tables("DO_DETAIL").Rows(I)("Pos_Location_Name").ToString.Trim

                Dim X_Rest_Loc_Code As String = ""


                ' Food_Dept_Code is converted implicitly to Integer and later written unquoted
                ' into SQL, so the cell must hold a whole number.
                Dim Y_Food_Dept_Code As Integer = X_ds.Tables("DO_DETAIL").Rows(I)("Food_Dept_Code").ToString.Trim

                Dim Y_For_Item_Cd As String = X_ds.Tables("DO_DETAIL").Rows(I)("For_Item_Cd").ToString.Trim


                Dim Y_Item_itemID As Integer = 0
                Dim Y_loc_code As String = ""

                ' The chain maps the POS location name to a restaurant location code, then
                ' For_Item_Cd to its itemId. That pair plus the food department is then looked up
                ' in FI_Location_Department_Inventory_Handle to find the location to draw stock
                ' from.
                SQL2 = "select loc_code from fi_loc_master where loc_sname ='" & Sql_Text(X_Pos_Loc_Name) & "'"
                DTTEST = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL2, ERR_STRING)
                If ERR_STRING.Trim = "" Then
                    If DTTEST.Tables(0).Rows.Count > 0 Then
                        X_Rest_Loc_Code = DTTEST.Tables(0).Rows(0)(0).ToString.Trim
                        SQL2 = "select itemId from fi_itmmast where item_cd='" & Sql_Text(Y_For_Item_Cd) & "'"

                        DTTEST = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL2, ERR_STRING)
                        If ERR_STRING.Trim = "" Then
                            If DTTEST.Tables(0).Rows.Count > 0 Then
                                ' If no itemId row is found, Y_Item_itemID stays 0 and the
                                ' department lookup runs with itemID=0.
                                Y_Item_itemID = DTTEST.Tables(0).Rows(0)(0).ToString.Trim

                            End If
                        End If
                        SQL2 = "select Ixbevo_Loc_code from FI_Location_Department_Inventory_Handle where Rest_Loc_code='" & Sql_Text(X_Rest_Loc_Code) & "' and  Food_Dept_Code=" & Y_Food_Dept_Code & " and itemID=" & Y_Item_itemID

                        DTTEST = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL2, ERR_STRING)
                        If ERR_STRING.Trim = "" Then
                            If DTTEST.Tables(0).Rows.Count > 0 Then
                                Y_loc_code = DTTEST.Tables(0).Rows(0)(0).ToString.Trim
                            End If


                        End If

                    End If
                    ' A query error or a missing row at any step leaves Y_loc_code empty, and the
                    ' row keeps its own location. The mapped location is used only when the item
                    ' also has a stock row there.
                    If Y_loc_code <> "" Then

                        SQL2 = "SELECT item_cd from tbl_stkitems where item_cd='" & Sql_Text(X_ITEM_CD) & "' and loc_code='" & Sql_Text(Y_loc_code) & "'"
                        DTTEST = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL2, ERR_STRING)
                        If ERR_STRING.Trim = "" Then
                            If DTTEST.Tables(0).Rows.Count > 0 Then
                                X_Loc_Code = Y_loc_code
                            End If


                        End If

                    End If
                End If

            End If
            ' The column list in SQL and the value list in SQL1 are built in step. Each column
            ' added must get its value at the same position, or values shift into the wrong
            ' columns.
            SQL = " insert into D_GIISFTR "
            SQL1 = " values("
            SQL = SQL & " (TTYPE_CD"
            SQL1 = SQL1 & "'" & Sql_Text(Type_Of_Trans.Trim) & "'"
            SQL = SQL & ",ref_no"
            SQL1 = SQL1 & ",'" & Sql_Text(X_Ref_No.Trim) & "'"
            SQL = SQL & ",PARTY_CD"
            SQL1 = SQL1 & ",'" & Sql_Text(m_Party_cd.Trim) & "'"
            SQL = SQL & ",ftr_ref_date"
            SQL1 = SQL1 & ",'" & Sql_Text(X_ref_date) & "'"
            SQL = SQL & ",Branch_Code"
            SQL1 = SQL1 & ",'" & Sql_Text(m_BRANCH_CODE.Trim) & "'"
            SQL = SQL & ",item_cd"
            SQL1 = SQL1 & ",'" & Sql_Text(X_ITEM_CD.Trim) & "'"
            SQL = SQL & ",ENTERED_QTY"
            ' Numbers are written with the invariant culture so the decimal separator is always a
            ' period. For example 2.5 becomes 2.5, never 2,5.
            SQL1 = SQL1 & "," & X_Entered_Qty.ToString(System.Globalization.CultureInfo.InvariantCulture)
            SQL = SQL & ",qty"
            SQL1 = SQL1 & "," & X_qty.ToString(System.Globalization.CultureInfo.InvariantCulture)
            SQL = SQL & ",ENTERED_RATE"
            SQL1 = SQL1 & "," & x_Rate.ToString(System.Globalization.CultureInfo.InvariantCulture)
            SQL = SQL & ",currency_rate"
            SQL1 = SQL1 & "," & X_CURR_CONV_FAC.ToString(System.Globalization.CultureInfo.InvariantCulture)
            SQL = SQL & ",rate"
            ' rate and LANDED_COST both take the landed cost returned by the unit conversion, not
            ' the entered rate.
            SQL1 = SQL1 & "," & X_LANDED_COST.ToString(System.Globalization.CultureInfo.InvariantCulture)
            SQL = SQL & ",Record_no"
            SQL1 = SQL1 & "," & X_record_no
            ' location and Loc_Code both receive X_Loc_Code, which is the restaurant-mapped
            ' location when the remap above succeeded.
            SQL = SQL & ",location"
            SQL1 = SQL1 & ",'" & Sql_Text(X_Loc_Code.Trim) & "'"
            SQL = SQL & ",type"
            SQL1 = SQL1 & ",'" & Sql_Text(Type_Name.Trim) & "'"
            SQL = SQL & ",unit"
            SQL1 = SQL1 & ",'" & Sql_Text(x_Entered_Item_Unit.Trim) & "'"
            SQL = SQL & ",UNIT_CONV_FAC"
            SQL1 = SQL1 & "," & X_UNIT_CONV_FAC.ToString(System.Globalization.CultureInfo.InvariantCulture)
            SQL = SQL & ",OVERHEAD_COST_FACTOR"
            SQL1 = SQL1 & ",1"
            SQL = SQL & ",ITEM_DESC"
            SQL1 = SQL1 & ",'" & Sql_Text(X_ITEM_DESC.Trim) & "'"
            SQL = SQL & ",LANDED_COST"
            SQL1 = SQL1 & "," & X_LANDED_COST.ToString(System.Globalization.CultureInfo.InvariantCulture)
            SQL = SQL & ",AVG_COST"
            SQL1 = SQL1 & "," & X_Avg_Cost.ToString(System.Globalization.CultureInfo.InvariantCulture)
            SQL = SQL & ",Loc_Code"
            SQL1 = SQL1 & ",'" & Sql_Text(X_Loc_Code.Trim) & "'"
            SQL = SQL & ",OPTICAL_REGULAR"
            SQL1 = SQL1 & ",'" & Sql_Text(X_OPTICAL_REGULAR.Trim) & "'"

            SQL = SQL & ",QUOTATION_REF_NO"
            ' QUOTATION_REF_NO is written as a single space, and Ret_Record_No below as 0.
            SQL1 = SQL1 & ",' '"

            SQL = SQL & ",Ret_Record_No"
            SQL1 = SQL1 & ",0"


            SQL = SQL & ",Remark_Memo_Giisftr"
            SQL1 = SQL1 & ",'" & Sql_Text(X_ITEM_DESC.Trim) & "'"

            SQL = SQL & ",Disc_Per"
            SQL1 = SQL1 & ",0"
            SQL = SQL & ",Disc_Amt"
            ' Disc_Amt takes the header's DISCOUNT_AMOUNT and repeats it unchanged on every line.
            SQL1 = SQL1 & "," & X_DISCOUNT_AMOUNT.ToString(System.Globalization.CultureInfo.InvariantCulture)


            SQL = SQL & ",Profit_Margin_Per"
            SQL1 = SQL1 & ",0"
            SQL = SQL & ",SALE_PRICE_WITHOUT_VAT"
            ' The price, VAT, loyalty and tax columns are copied from the detail row as they
            ' stand. Numeric text goes in unquoted, and anything else goes in as a quoted string.
            ' Each of these columns must exist in DO_DETAIL, or the row access throws.
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("SALE_PRICE_WITHOUT_VAT"))
            SQL = SQL & ",VAT_PERCENTAGE"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("VAT_PERCENTAGE"))

            SQL = SQL & ",VAT_RATE"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("VAT_RATE"))


            SQL = SQL & ",SP_INCLUSIVE_VAT"
            SQL1 = SQL1 & ",'" & Sql_Text(X_ds.Tables("DO_DETAIL").Rows(I)("SP_INCLUSIVE_VAT").ToString.Trim) & "'"

            SQL = SQL & ",Type_Of_Item"
            SQL1 = SQL1 & ",'" & Sql_Text(X_ds.Tables("DO_DETAIL").Rows(I)("Type_Of_Item").ToString.Trim) & "'"

            SQL = SQL & ",Loyalty_Points_F"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("Loyalty_Points_F"))

            SQL = SQL & ",TAX02_PER"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX02_PER"))

            SQL = SQL & ",TAX02_AMT"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX02_AMT"))


            SQL = SQL & ",TAX03_PER"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX03_PER"))

            SQL = SQL & ",TAX03_AMT"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX03_AMT"))

            SQL = SQL & ",TAX04_PER"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX04_PER"))

            SQL = SQL & ",TAX04_AMT"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX04_AMT"))

            SQL = SQL & ",TAX05_PER"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX05_PER"))

            SQL = SQL & ",TAX05_AMT"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX05_AMT"))


            SQL = SQL & ",TAX06_PER"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX06_PER"))

            SQL = SQL & ",TAX06_AMT"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX06_AMT"))

            SQL = SQL & ",TAX07_PER"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX07_PER"))

            SQL = SQL & ",TAX07_AMT"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX07_AMT"))


            SQL = SQL & ",TAX08_PER"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX08_PER"))

            SQL = SQL & ",TAX08_AMT"
            SQL1 = SQL1 & "," & Sql_Number_Text(X_ds.Tables("DO_DETAIL").Rows(I)("TAX08_AMT"))


            SQL = SQL & ") "
            ' SQL2 is reused here to hold the complete statement: column list, then value list,
            ' then the closing parenthesis.
            SQL2 = SQL & SQL1 & ")"
            ExecuteSQL_Current_Session_NEW(SQL2, ERR_STRING)
            If ERR_STRING.Trim = "" Then
                ' do nothing
            Else
                ' A failed insert raises error 999 with the database message instead of returning
                ' False, so the caller receives an exception.
                Err.Raise(999, 999, ERR_STRING)
            End If
        Next
        ' ADDGIFTR is called only for orders whose OPTICAL_REGULAR is exactly "Regular", after all
        ' lines are inserted. A failure there is raised as an error with its message.
        If X_OPTICAL_REGULAR = "Regular" Then
            If ADDGIFTR(X_Ref_No.Trim, Type_Of_Trans.Trim, Type_Name, X_Result_String) = False Then
                Err.Raise(999, 999, X_Result_String)
            End If

        End If
        Return True
    End Function
    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal. For example
    ''' O'Brien becomes O''Brien. The argument must not be Nothing.
    ''' </summary>
    Private Function Sql_Text(ByVal X_Value As String) As String
        Return X_Value.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Decides how a cell is written into SQL. Text that parses as an invariant-culture float is
    ''' returned bare, for example "12.5" gives 12.5. Anything else comes back quoted: "1,234" fails
    ''' the parse because thousands separators are not allowed and becomes '1,234'. A DBNull or
    ''' empty cell becomes ''.
    ''' </summary>
    Private Function Sql_Number_Text(ByVal X_Value As Object) As String
        Dim S As String = X_Value.ToString.Trim
        Dim D As Double
        If Double.TryParse(S, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, D) Then
            Return S
        End If
        Return "'" & Sql_Text(S) & "'"
    End Function
    ''' <summary>
    ''' Tags each POS stock line, matched by LOCATION and REFNO, with the generated DO number. Lines
    ''' already carrying a IXBEVO_REF_NO are left alone, so a rerun keeps the first tag. It stops at
    ''' the first failure, and earlier updates stay.
    ''' </summary>
    Private Function Proc_Update_Fi_GIISHEAD_IXBEVO(ByVal X_Genrrated_DO_No As String, ByVal X_Table As DataTable, ByRef X_Return_String As String) As Boolean
        Dim SQL As String = ""
        Dim result As String = ""

        For R As Int16 = 0 To X_Table.Rows.Count - 1
            SQL = "update FI_GIISFTR set IXBEVO_REF_NO='" & Sql_Text(X_Genrrated_DO_No) & "'"
            SQL = SQL & " where LOC_CODE='" & Sql_Text(X_Table.Rows(R)("LOCATION").ToString.Trim) & "'"
            ' REFNO goes through Sql_Number_Text, so a numeric reference is compared unquoted and
            ' any other value is compared as a quoted string.
            SQL = SQL & " AND   REF_NO=" & Sql_Number_Text(X_Table.Rows(R)("REFNO"))
            SQL = SQL & " AND (IXBEVO_REF_NO IS NULL OR IXBEVO_REF_NO ='')"

            ExecuteSQL_Current_Session_NEW(SQL, result)
            If result.Trim <> "" Then
                X_Return_String = result
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Inserts one FI_GIISFTR_RM_CONSUMPTION row per table row, stamped with the generated DO
    ''' number and the reference date. It stops at the first failed insert and returns its message,
    ''' and rows inserted before that stay.
    ''' </summary>
    Private Function PROC_FI_GIISFTR_RM_CONSUMPTION(ByVal X_Genrrated_DO_No As String, ByVal X_Table As DataTable, ByVal X_Ref_Date_DDMMMYYYY As String, ByRef X_Return_String As String) As Boolean
        Dim SQL As String = ""
        Dim RESULT As String = ""

        For R As Int16 = 0 To X_Table.Rows.Count - 1
            SQL = "insert into FI_GIISFTR_RM_CONSUMPTION("
            SQL = SQL & " POS_LOC_CODE"
            SQL = SQL & ",POS_REF_NO"
            SQL = SQL & ",POS_RECORD_NO"
            SQL = SQL & ",POS_ITEM_CD"
            SQL = SQL & ",POS_QTY"
            SQL = SQL & ",ITEM_CD"
            SQL = SQL & ",QTY"
            SQL = SQL & ",IXBEVO_REF_NO"
            SQL = SQL & ",REF_DATE"
            ' Values are matched to the column list by position only, so this value order decides
            ' which column each cell lands in.
            SQL = SQL & ") values("
            SQL = SQL & "'" & Sql_Text(X_Table.Rows(R)("POS_LOC_CODE").ToString.Trim) & "'"
            SQL = SQL & ",'" & Sql_Text(X_Table.Rows(R)("POS_REF_NO").ToString.Trim) & "'"
            SQL = SQL & "," & Sql_Number_Text(X_Table.Rows(R)("POS_RECORD_NO"))
            SQL = SQL & ",'" & Sql_Text(X_Table.Rows(R)("ITEM_CD").ToString.Trim) & "'"
            SQL = SQL & "," & Sql_Number_Text(X_Table.Rows(R)("QTY"))
            SQL = SQL & ",'" & Sql_Text(X_Table.Rows(R)("POS_ITEM_CD").ToString.Trim) & "'"
            SQL = SQL & "," & Sql_Number_Text(X_Table.Rows(R)("POS_QTY"))
            SQL = SQL & ",'" & Sql_Text(X_Genrrated_DO_No.Trim) & "'"
            ' The date string is quoted as it was passed, so the caller must supply it already in
            ' the day-month-year text form the name indicates.
            SQL = SQL & ",'" & Sql_Text(X_Ref_Date_DDMMMYYYY) & "'"
            SQL = SQL & ")"
            ExecuteSQL_Current_Session_NEW(SQL, RESULT)
            If RESULT.Trim <> "" Then
                X_Return_String = RESULT
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Returns, without running it, the CREATE TABLE text for a work table with the given name. The
    ''' name is inserted unescaped. The ref_Date type depends on M_MS_Access_Database: date when it
    ''' is True, datetime otherwise.
    ''' </summary>
    Public Function Create_String_For_Consumption_Table(ByVal Temp_RMItems As String) As String
        Dim SQLStr As String = ""

        SQLStr = "CREATE TABLE " & Temp_RMItems & "("
        SQLStr = SQLStr & " ref_no varchar(50)"
        If M_MS_Access_Database Then
            SQLStr = SQLStr & ",ref_Date date"
        Else
            SQLStr = SQLStr & ",ref_Date datetime"
        End If
        SQLStr = SQLStr & ",Record_No int"
        SQLStr = SQLStr & ",item_cd VARCHAR(50)"
        SQLStr = SQLStr & ",Qty decimal(18,4) "
        SQLStr = SQLStr & ",For_Item_Cd VARCHAR(50)"
        SQLStr = SQLStr & ",Menu_Qty decimal(18,4) "
        SQLStr = SQLStr & ",Main_Menu_Item VARCHAR(50)"
        SQLStr = SQLStr & ",Food_Dept_Code int"
        SQLStr = SQLStr & ")"
        Return SQLStr
    End Function
    ''' <summary>
    ''' Returns in X_Result either an error message or the receipt account configured for one
    ''' payment method at a POS location. The method selects one of the columns PAY01 to PAY15 in
    ''' FI_POS_LOC_TO_IXBEVO_LOC_LINK.
    ''' </summary>
    Private Function Check_POS_Ixbevo_Receipt_Account(ByVal X_Payment_ID As Int16, ByVal X_LocCode As String, ByRef X_Result As String) As Boolean
        Dim SQL As String = ""
        Dim Colname As String = ""
        Dim Result As String = ""
        Dim DT1 As New DataSet
        ' Payment IDs 1 to 15 map to PAY01 to PAY15. Any other ID leaves Colname empty, and the
        ' SELECT is then built with no column name.
        If X_Payment_ID = 1 Then
            Colname = "PAY01"
        ElseIf X_Payment_ID = 2 Then
            Colname = "PAY02"
        ElseIf X_Payment_ID = 3 Then
            Colname = "PAY03"
        ElseIf X_Payment_ID = 4 Then
            Colname = "PAY04"
        ElseIf X_Payment_ID = 5 Then
            Colname = "PAY05"
        ElseIf X_Payment_ID = 6 Then
            Colname = "PAY06"
        ElseIf X_Payment_ID = 7 Then
            Colname = "PAY07"
        ElseIf X_Payment_ID = 8 Then
            Colname = "PAY08"
        ElseIf X_Payment_ID = 9 Then
            Colname = "PAY09"
        ElseIf X_Payment_ID = 10 Then
            Colname = "PAY10"
        ElseIf X_Payment_ID = 11 Then
            Colname = "PAY11"
        ElseIf X_Payment_ID = 12 Then
            Colname = "PAY12"
        ElseIf X_Payment_ID = 13 Then
            Colname = "PAY13"
        ElseIf X_Payment_ID = 14 Then
            Colname = "PAY14"
        ElseIf X_Payment_ID = 15 Then
            Colname = "PAY15"
        End If
        SQL = "SELECT " & Colname & " FROM FI_POS_LOC_TO_IXBEVO_LOC_LINK WHERE Pos_Loc_Code='" & Sql_Text(X_LocCode.Trim) & "'"
        DT1 = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL, Result)
        If Result.Trim <> "" Then
            X_Result = Result
            Return False
        End If
        ' A missing row, a DBNull value and a blank value all count as not configured. Only a
        ' non-blank value is returned with True.
        If DT1.Tables(0).Rows.Count = 0 Then
            X_Result = "Payment Code Not Configured.........!"
            Return False
        End If
        If IsDBNull(DT1.Tables(0).Rows(0)(0)) Then
            X_Result = "Payment Code Not Configured (Null Value).........!"
            Return False
        End If
        If DT1.Tables(0).Rows(0)(0).ToString.Trim = "" Then
            X_Result = "Payment Code Not Configured (Null Value).........!"
            Return False
        End If
        X_Result = DT1.Tables(0).Rows(0)(0).ToString.Trim
        Return True
    End Function
    ''' <summary>
    ''' Same contract as Check_POS_Ixbevo_Receipt_Account, but the account is IXBEVO_PARTY_CD from
    ''' the payment method master, keyed by Code alone. X_LocCode plays no part in the query, and
    ''' this lookup uses GetDataSet_FROM_CURRENT_SESSION rather than the _NEW variant.
    ''' </summary>
    Private Function Check_POS_Ixbevo_Receipt_Account_FOR_POS_RETAIL(ByVal X_Payment_ID As Int16, ByVal X_LocCode As String, ByRef X_Result As String) As Boolean
        Dim SQL As String = ""
        Dim Colname As String = ""
        Dim Result As String = ""
        Dim DT1 As New DataSet
        SQL = "SELECT IXBEVO_PARTY_CD FROM FI_Payment_Method_Master_SERVER WHERE Code =" & X_Payment_ID
        DT1 = GetDataSet_FROM_CURRENT_SESSION(SQL, Result)
        If Result.Trim <> "" Then
            X_Result = Result
            Return False
        End If
        If DT1.Tables(0).Rows.Count = 0 Then
            X_Result = "Payment Code Not Configured.........!"
            Return False
        End If
        If IsDBNull(DT1.Tables(0).Rows(0)(0)) Then
            X_Result = "Payment Code Not Configured (Null Value).........!"
            Return False
        End If
        If DT1.Tables(0).Rows(0)(0).ToString.Trim = "" Then
            X_Result = "Payment Code Not Configured (Null Value).........!"
            Return False
        End If
        X_Result = DT1.Tables(0).Rows(0)(0).ToString.Trim
        Return True
    End Function
    ''' <summary>
    ''' Loads the SQL user and password settings from POS.ini in the application folder. When the
    ''' file is missing it shows the message and returns without changing any setting.
    ''' </summary>
    Public Sub SystemCfg_FromPOSINI()
        Dim SQL As String = ""
        Dim PosINIPath As String = ""
        Dim SingleLine As String = ""
        Dim AR1() As String
        Dim ReadIniData As String = ""
        PosINIPath = My.Application.Info.DirectoryPath & "\POS.ini"
        If System.IO.File.Exists(PosINIPath) = False Then
            MsgBox("Sorry could not find Entry file : " & PosINIPath & " Application terminating  ..........", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim YY As IO.FileStream = System.IO.File.Open(PosINIPath, FileMode.Open, IO.FileAccess.Read)
            ' B(1024) declares 1025 bytes. The file is read in chunks of that size, and each chunk
            ' is decoded as UTF-8 and appended until Read returns 0.
            Dim B(1024) As Byte
            Dim temp As Integer
            Dim enc As New UTF8Encoding(True)
            Dim BytesRead As Integer = YY.Read(B, 0, B.Length)
            While (BytesRead > 0)
                ReadIniData = ReadIniData + enc.GetString(B, 0, BytesRead)
                BytesRead = YY.Read(B, 0, B.Length)
            End While
            YY.Close()
            ' Lines are split on CR+LF, then each one is trimmed and upper-cased. The values are
            ' therefore upper-cased along with the keys.
            AR1 = Split(ReadIniData, vbCrLf)
            For temp = 0 To AR1.Count - 1
                SingleLine = AR1(temp).Trim.ToUpper
                If Len(Trim(SingleLine)) > 0 Then
                    ' Blank lines and lines starting with an apostrophe are treated as comments
                    ' and ignored.
                    If Mid(SingleLine, 1, 1) <> "'" Then
                        If Left(UCase(SingleLine), Len("SQL USER")) = "SQL USER" Then
                            ' The key text, every "=" and every ";" are stripped from the line.
                            ' For example Sql User = abc; yields ABC. A value therefore cannot
                            ' keep those characters, and a later matching line overwrites an
                            ' earlier one.
                            SingleLine = Replace(UCase(SingleLine), "SQL USER", "")
                            SingleLine = Replace(SingleLine, "=", "")
                            SingleLine = Replace(SingleLine, ";", "")
                            SingleLine = Trim(SingleLine)
                            If SingleLine.Trim <> "" Then
                                M_SQL_User = SingleLine.Trim
                            End If
                        End If
                        If Left(UCase(SingleLine), Len("SQL PASSWORD")) = "SQL PASSWORD" Then
                            SingleLine = Replace(UCase(SingleLine), "SQL PASSWORD", "")
                            SingleLine = Replace(SingleLine, "=", "")
                            SingleLine = Replace(SingleLine, ";", "")
                            SingleLine = Trim(SingleLine)
                            ' An empty value leaves the current M_SQL_Password unchanged. A
                            ' non-empty one is passed through PassWord_Against_Policy before it is
                            ' stored.
                            If SingleLine.Trim <> "" Then
                                M_SQL_Password = PassWord_Against_Policy(SingleLine.Trim)
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub
End Class
