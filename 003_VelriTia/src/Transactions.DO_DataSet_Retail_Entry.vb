' Builds the XML for a delivery order (DO) raised from a POS sale, and posts the paired receipt
' rows for a POS retail sale into account_transactions. Generate_DataSet_DO opens the shared
' connection for the active backend and resolves the POS location through a link table and master
' lookups. It then builds a one-row DO_HEADER and one DO_DETAIL row per input item, attaches
' copies of two input tables, and returns the whole set as XML through a ByRef string. Each lookup
' failure ends the call early, with the message in that same string, after Close_DO_Connection
' releases the connection. The receipt method first turns the paid amount into an invariant SQL
' literal with Amount_To_Sql_Literal, then writes a credit row and a matching debit row for that
' amount.
Imports VelriTia.DormeFenUtils
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class Transactions

    '*****Used both in MS Access & SQL
    '******End Used both in MS Access & SQL

    '*******Used Only in MS Access
    '*******End Used Only in MS Access


    '************************* Food Centre Pos Trans. ***************************
    Public Function Generate_DataSet_DO(ByVal X_POS_Loc_Code As String, ByVal X_Ref_Date_ddMMMyyyy As Date, ByVal X_Table As DataSet, ByRef X_Result_XML As String, ByVal XX_Invoice_For As Long, ByVal M_Company_Data_MCB As String) As Boolean
        ' Returns True with X_Result_XML holding the DO dataset as XML, or False with X_Result_XML
        ' holding an error message, so callers must check the Boolean before treating the string
        ' as XML. X_Table must hold the tables DO_DETAIL, FI_GIISHEAD (with at least one row and a
        ' Location column) and FI_GIISFTR_RM_CONSUMPTION. M_Company_Data_MCB is compared with
        ' "CLIENT", but both branches of every such test call the same lookup.
        Dim mTrn_Code_Item As String = ""
        Dim mTrn_Code_Acc As String = ""
        Dim mParty_Desc As String = ""
        Dim mLoc_Sname As String = ""
        ' The DataSet is named "DO", so the XML produced by GetXml has DO as its root element.
        Dim x_ds_DO As New DataSet("DO")
        Dim x_ds As New DataSet
        Dim Sql_Qry As String = ""
        Dim X_Result_String As String = ""

        Dim mItem_Desc As String = ""
        Dim mUnit As String = ""
        ' Declared Integer, so the Food_Dept_Code text read for each detail row is converted
        ' implicitly when it is assigned.
        Dim mFood_Dept_Code As Integer = 0
        Dim mFor_Item_Cd As String = ""
        Dim X_Market_Code_DS As New DataSet

        ' The backend flag chooses which shared connection is opened here. The same flag later
        ' chooses which one is closed, by Close_DO_Connection or by the success path, so it must
        ' not change during the call.
        If M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            ' A transaction is begun only on the Access path. The SQL path just attaches the
            ' shared command to the connection.
            mOleDBTransaction = mOleDBCnn.BeginTransaction()

        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()

            mSqlCommand.Connection = mSqlCnn
        End If

        ' Single quotes in the POS code are doubled before the code goes into the literal, so A'B
        ' becomes 'A''B' in the SQL text. Every later lookup in this file escapes its values the
        ' same way.
        Sql_Qry = "SELECT * FROM FI_POS_LOC_TO_IXBEVO_LOC_LINK WHERE Pos_Loc_Code='" & X_POS_Loc_Code.Trim.Replace("'", "''") & "'"
        ' For "CLIENT" the lookups run on this session too, which a CLIENT station opens on the
        ' back-office server of its company record.
        If M_Company_Data_MCB = "CLIENT" Then
            X_Market_Code_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(Sql_Qry, X_Result_String)
        Else
            X_Market_Code_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(Sql_Qry, X_Result_String)
        End If

        ' The lookup reports failure through X_Result_String rather than by throwing. Any
        ' non-blank text is passed back as the result and ends the call.
        If X_Result_String.Trim <> "" Then
            X_Result_XML = X_Result_String
            Close_DO_Connection()
            Return False
        End If

        ' Only the first link row is used. It supplies Ixbevo_Loc_Code, Sale_Template_Code,
        ' Party_Cd, curr_code and Conv_Fac.
        If X_Market_Code_DS.Tables(0).Rows.Count = 0 Then
            X_Result_XML = "For location Code : " & X_POS_Loc_Code.Trim & " Please check Trans. Template / Record not available at table POS_LOC_TO_IXBEVO_LOC_LINK For POS code: " & X_POS_Loc_Code
            Close_DO_Connection()
            Return False
        End If

        ' Only the first table of X_Table is checked for rows here. The detail loop below reads
        ' the DO_DETAIL table by name, and an empty DO_DETAIL just yields an output DO_DETAIL with
        ' no rows.
        If X_Table.Tables(0).Rows.Count = 0 Then
            X_Result_XML = "Record not available for Raw Material Items......!"
            Close_DO_Connection()
            Return False
        End If

        '*****Taking Location Short Name of item_cd based on Ixbevo_Location_Code
        Sql_Qry = "select LOC_SNAME from loc_master where loc_code='" & X_Market_Code_DS.Tables(0).Rows(0)("Ixbevo_Loc_Code").ToString.Trim.Replace("'", "''") & "'"
        If M_Company_Data_MCB = "CLIENT" Then
            x_ds = GetDataSet_FROM_CURRENT_SESSION_NEW(Sql_Qry, X_Result_String)
        Else
            x_ds = GetDataSet_FROM_CURRENT_SESSION_NEW(Sql_Qry, X_Result_String)
        End If
        If X_Result_String.Trim <> "" Then
            X_Result_XML = X_Result_String
            Close_DO_Connection()
            Return False
        End If
        ' An Ixbevo location code missing from loc_master stops the call with a message naming
        ' that code.
        If x_ds.Tables(0).Rows.Count = 0 Then
            X_Result_XML = "Ixbevo Loc Code : " & X_Market_Code_DS.Tables(0).Rows(0)("Ixbevo_Loc_Code").ToString.Trim & " not available......!"
            Close_DO_Connection()
            Return False
        End If
        ' This short name is copied into the LOC_SNAME of every detail row.
        mLoc_Sname = x_ds.Tables(0).Rows(0).Item(0).ToString.Trim

        '**************I am specifting the default columns
        'DO
        Dim W_Header_DO As New DataTable("DO_HEADER")
        ' One DataColumn variable is reused: each new column is added before W_Col is reassigned.
        ' The order of these Add calls is the element order inside each DO_HEADER record of the
        ' XML.
        Dim W_Col As DataColumn
        W_Col = New DataColumn("DEVICE_ID", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("REQUEST", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("COST_SNAME", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)


        W_Col = New DataColumn("TTYPE_CD", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TYPE", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("REF_NO", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("REF_DATE", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        ' DUE_DATE is the only DateTime column in the header. The formatted date string assigned
        ' to it below is converted back to a DateTime when the row stores it, while REF_DATE,
        ' BUYERPO_DATE and PARTY_REF_DATE keep the text.
        W_Col = New DataColumn("DUE_DATE", GetType(System.DateTime))
        W_Header_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("PARTY_NM", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("CURRENCY_SHORT_NAME", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("CURR_CONV_FAC", GetType(System.Decimal))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("DISCOUNT", GetType(System.Decimal))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("DISCOUNT_AMOUNT", GetType(System.Decimal))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("REMARK", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("EXTR_RATE_MULTIPAL", GetType(System.Int32))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TOTAL_VALUE", GetType(System.Decimal))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("SALEPER_NAME", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("SALE_EXE_COMM_PER", GetType(System.Int32))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("OTHER_REF", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("VESSEL_FLLIGHT_NO", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("PORT_OF_LOADING", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("PORT_OF_DISCHARGE", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("FINAL_DESTINATION", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("COUNTRY_ORIGIN_GOODS", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("OTHER_CHARGE", GetType(System.Decimal))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("BUYERPO_AND_DATE", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("USER_NAME", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("CASH_PARTY_NM", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("POST", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("BRANCH_SNAME", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("OPTICAL_REGULAR", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("TOTAL_VALUE_BASIC_CURRENCY", GetType(System.Decimal))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("SALE_EXE_COMM_AMT", GetType(System.Decimal))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("EXPORTER_REF", GetType(System.String))       'GIISHEAD.EXP_REF
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TERMS_OF_PAYMENT", GetType(System.String))   'GIISHEAD.TERM_OF_PAYMENT
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("BUYERPO_DATE", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("COURIER_CODE", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("COURIER_CONSIGNEE_NO", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("PARTY_REF_DATE", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("W_R", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("COUNTRY_FINAL_DESTINATION", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("BILL_OF_LAD_NO", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("GST_AMT", GetType(System.Decimal))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("GST_AMT_SETTLE", GetType(System.Decimal))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("PRINT_DISCOUNT_Y_N", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("VAT_OPTION", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("Pay_Cash_Bank", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("Do_Delivered_Y_N", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("FOOD_DEPT_CODE", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("GST_AMT2", GetType(System.Double))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TRN", GetType(System.String))
        W_Header_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("LOYALITY_POINTS", GetType(System.Double))
        W_Header_DO.Columns.Add(W_Col)
        ' One header row is built per call. Fields not taken from the link row or the lookups get
        ' fixed defaults, such as zero totals, discounts and taxes, POST "N" and Do_Delivered_Y_N
        ' "N".
        Dim W_Row_Header_DO As DataRow = W_Header_DO.NewRow()
        W_Row_Header_DO("DEVICE_ID") = "NA"
        ' Sale_Template_Code from the first link row becomes the transaction type code of the DO.
        W_Row_Header_DO("TTYPE_CD") = X_Market_Code_DS.Tables(0).Rows(0)("Sale_Template_Code").ToString.Trim
        W_Row_Header_DO("COST_SNAME") = "MAIN"
        W_Row_Header_DO("REQUEST") = "DO"
        W_Row_Header_DO("TYPE") = "DO"
        W_Row_Header_DO("REF_NO") = ""
        ' hh is the 12-hour clock, so 5 March 2024 at 14:30 is written as 05-Mar-2024 02:30 PM.
        ' The month abbreviation and the AM/PM text follow the current culture.
        W_Row_Header_DO("REF_DATE") = Format(X_Ref_Date_ddMMMyyyy, "dd-MMM-yyyy hh:mm tt")
        W_Row_Header_DO("DUE_DATE") = Format(X_Ref_Date_ddMMMyyyy, "dd-MMM-yyyy hh:mm tt")


        ' The party code from the link row must exist in ptmast. Its name fills both PARTY_NM and
        ' CASH_PARTY_NM.
        Sql_Qry = "select party_nm from ptmast where party_cd ='" & X_Market_Code_DS.Tables(0).Rows(0)("Party_Cd").ToString.Trim.Replace("'", "''") & "'"
        If M_Company_Data_MCB = "CLIENT" Then
            x_ds = GetDataSet_FROM_CURRENT_SESSION_NEW(Sql_Qry, X_Result_String)
        Else
            x_ds = GetDataSet_FROM_CURRENT_SESSION_NEW(Sql_Qry, X_Result_String)
        End If
        If X_Result_String.Trim <> "" Then
            X_Result_XML = X_Result_String
            Close_DO_Connection()
            Return False
        End If
        If x_ds.Tables(0).Rows.Count = 0 Then
            X_Result_XML = "Party Code : " & X_Market_Code_DS.Tables(0).Rows(0)("Party_Cd").ToString.Trim & " not available......!"
            Close_DO_Connection()
            Return False
        End If
        mParty_Desc = x_ds.Tables(0).Rows(0).Item(0).ToString.Trim
        W_Row_Header_DO("PARTY_NM") = mParty_Desc

        W_Row_Header_DO("CURRENCY_SHORT_NAME") = X_Market_Code_DS.Tables(0).Rows(0)("curr_code").ToString.Trim

        ' Val reads the leading number with '.' as the decimal point and stops at the first
        ' character it cannot use. So "3.67" gives 3.67, "12abc" gives 12, and a blank Conv_Fac
        ' gives 0.
        W_Row_Header_DO("CURR_CONV_FAC") = Val(X_Market_Code_DS.Tables(0).Rows(0)("Conv_Fac").ToString.Trim)

        W_Row_Header_DO("DISCOUNT") = 0
        W_Row_Header_DO("DISCOUNT_AMOUNT") = 0

        ' With XX_Invoice_For 1024 and location FC01, this reads: DO generated For Restaurant Inv.
        ' No. : 1024 and LocCode: FC01.
        W_Row_Header_DO("REMARK") = "DO generated For Restaurant Inv. No. : " & XX_Invoice_For & " and LocCode: " & X_POS_Loc_Code
        W_Row_Header_DO("EXTR_RATE_MULTIPAL") = 1

        W_Row_Header_DO("TOTAL_VALUE") = 0
        W_Row_Header_DO("TOTAL_VALUE_BASIC_CURRENCY") = 0
        W_Row_Header_DO("SALEPER_NAME") = "Default"
        W_Row_Header_DO("SALE_EXE_COMM_PER") = 0
        W_Row_Header_DO("SALE_EXE_COMM_AMT") = 0
        W_Row_Header_DO("USER_NAME") = M_User_Name
        W_Row_Header_DO("CASH_PARTY_NM") = mParty_Desc.Trim
        W_Row_Header_DO("POST") = "N"
        W_Row_Header_DO("BRANCH_SNAME") = "COMMON"
        W_Row_Header_DO("OPTICAL_REGULAR") = "Regular"

        W_Row_Header_DO("TOTAL_VALUE_BASIC_CURRENCY") = 0


        W_Row_Header_DO("EXPORTER_REF") = ""
        W_Row_Header_DO("OTHER_REF") = ""
        W_Row_Header_DO("VESSEL_FLLIGHT_NO") = "."
        W_Row_Header_DO("PORT_OF_LOADING") = ""
        W_Row_Header_DO("PORT_OF_DISCHARGE") = ""
        W_Row_Header_DO("FINAL_DESTINATION") = ""
        W_Row_Header_DO("COUNTRY_ORIGIN_GOODS") = ""

        W_Row_Header_DO("OTHER_CHARGE") = 0
        W_Row_Header_DO("OTHER_REF") = ""
        W_Row_Header_DO("BUYERPO_AND_DATE") = ""
        W_Row_Header_DO("TERMS_OF_PAYMENT") = ""
        W_Row_Header_DO("BUYERPO_DATE") = Format(X_Ref_Date_ddMMMyyyy, "dd-MMM-yyyy hh:mm tt")

        W_Row_Header_DO("COURIER_CODE") = "None"
        W_Row_Header_DO("COURIER_CONSIGNEE_NO") = ""
        W_Row_Header_DO("PARTY_REF_DATE") = Format(X_Ref_Date_ddMMMyyyy, "dd-MMM-yyyy hh:mm tt")
        W_Row_Header_DO("W_R") = "R"
        W_Row_Header_DO("GST_AMT") = 0
        W_Row_Header_DO("GST_AMT_SETTLE") = 0
        W_Row_Header_DO("COUNTRY_FINAL_DESTINATION") = ""
        W_Row_Header_DO("BILL_OF_LAD_NO") = ""
        W_Row_Header_DO("PRINT_DISCOUNT_Y_N") = "Y"
        W_Row_Header_DO("VAT_OPTION") = "ZERO VAT"
        W_Row_Header_DO("POST") = "N"

        W_Row_Header_DO("Pay_Cash_Bank") = "None"
        W_Row_Header_DO("Do_Delivered_Y_N") = "N"
        W_Row_Header_DO("FOOD_DEPT_CODE") = "1"
        W_Row_Header_DO("GST_AMT2") = 0

        W_Row_Header_DO("TRN") = ""
        W_Row_Header_DO("LOYALITY_POINTS") = 0
        ' NewRow only gives the row the table's schema. Adding it is what makes it part of
        ' DO_HEADER and of the XML.
        W_Header_DO.Rows.Add(W_Row_Header_DO)

        x_ds_DO.Tables.Add(W_Header_DO)


        ' This output table has the same name as the input table it is filled from, but it is a
        ' separate table with its own fixed columns.
        Dim W_DETAIL_DO As New DataTable("DO_DETAIL")
        W_Col = New DataColumn("ITEM_CD", GetType(System.String))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("RECORD_NO", GetType(System.Int32))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("LOC_SNAME", GetType(System.String))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("ENTERED_QTY", GetType(System.Decimal))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("UNIT_CONV_FAC", GetType(System.Decimal))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("UNIT", GetType(System.String))
        W_DETAIL_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("CURRENCY_RATE", GetType(System.Decimal))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("ENTERED_RATE", GetType(System.Decimal))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("ITEM_DESC", GetType(System.String))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("REMARK_MEMO_GIISFTR", GetType(System.String))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("SALE_PRICE_WITHOUT_VAT", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("VAT_PERCENTAGE", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("VAT_RATE", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("SP_INCLUSIVE_VAT", GetType(System.String))
        W_DETAIL_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("Type_Of_Item", GetType(System.String))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("Loyalty_Points_F", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("TAX02_PER", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX02_AMT", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX03_PER", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX03_AMT", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX04_PER", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX04_AMT", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX05_PER", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX05_AMT", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX06_PER", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX06_AMT", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX07_PER", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX07_AMT", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX08_PER", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("TAX08_AMT", GetType(System.Double))
        W_DETAIL_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("Food_Dept_Code", GetType(System.Int32))
        W_DETAIL_DO.Columns.Add(W_Col)
        W_Col = New DataColumn("For_Item_Cd", GetType(System.String))
        W_DETAIL_DO.Columns.Add(W_Col)

        W_Col = New DataColumn("POS_Location_Name", GetType(System.String))
        W_DETAIL_DO.Columns.Add(W_Col)
        ' Every detail row gets the Location of the first FI_GIISHEAD row. Reading it throws if
        ' that table is absent or has no rows.
        Dim mPOS_Location_Name As String = X_Table.Tables("FI_GIISHEAD").Rows(0)("Location").ToString.Trim

        ' The loop makes one output row per input DO_DETAIL row, in the same order. It queries
        ' itmmast once per row, so n items mean n round trips.
        For Ctr As Integer = 0 To X_Table.Tables("DO_DETAIL").Rows.Count - 1
            Dim dr As DataRow = W_DETAIL_DO.NewRow()
            dr("ITEM_CD") = X_Table.Tables("DO_DETAIL").Rows(Ctr)("item_cd").ToString.Trim
            ' RECORD_NO is 1-based: the third input row gets 3.
            dr("RECORD_NO") = Ctr + 1
            dr("LOC_SNAME") = mLoc_Sname
            ' tot_qty is passed as text and converted to Decimal by the column when it is stored.
            dr("ENTERED_QTY") = X_Table.Tables("DO_DETAIL").Rows(Ctr)("tot_qty").ToString
            Sql_Qry = "select item_desc,unit from itmmast where item_cd = '" & X_Table.Tables("DO_DETAIL").Rows(Ctr)("item_cd").ToString.Trim.Replace("'", "''") & "'"
            If M_Company_Data_MCB = "CLIENT" Then
                x_ds = GetDataSet_FROM_CURRENT_SESSION_NEW(Sql_Qry, X_Result_String)
            Else
                x_ds = GetDataSet_FROM_CURRENT_SESSION_NEW(Sql_Qry, X_Result_String)
            End If
            If X_Result_String.Trim <> "" Then
                X_Result_XML = X_Result_String
                Close_DO_Connection()
                Return False
            End If
            ' An item code missing from itmmast stops the whole DO, and the rows already built are
            ' dropped along with the unfinished dataset.
            If x_ds.Tables(0).Rows.Count = 0 Then
                X_Result_XML = "Item Code : " & X_Table.Tables("DO_DETAIL").Rows(Ctr)("item_cd").ToString.Trim & " not available......!"
                Close_DO_Connection()
                Return False
            End If

            mItem_Desc = x_ds.Tables(0).Rows(0)("item_desc").ToString.Trim
            mUnit = x_ds.Tables(0).Rows(0)("unit").ToString.Trim
            ' The Food_Dept_Code text is converted to Integer here, while For_Item_Cd is copied as
            ' text.
            mFood_Dept_Code = X_Table.Tables("DO_DETAIL").Rows(Ctr)("Food_Dept_Code").ToString.Trim
            mFor_Item_Cd = X_Table.Tables("DO_DETAIL").Rows(Ctr)("For_Item_Cd").ToString.Trim

            ' Each line carries an entered rate of zero and no VAT or other taxes, with unit and
            ' currency factors of 1.
            dr("UNIT_CONV_FAC") = 1
            dr("UNIT") = mUnit
            dr("CURRENCY_RATE") = 1
            dr("ENTERED_RATE") = 0

            dr("ITEM_DESC") = mItem_Desc
            ' The item description doubles as the line memo.
            dr("REMARK_MEMO_GIISFTR") = mItem_Desc

            dr("SALE_PRICE_WITHOUT_VAT") = 0
            dr("VAT_PERCENTAGE") = 0
            dr("VAT_RATE") = 0
            dr("SP_INCLUSIVE_VAT") = "No"

            dr("Type_Of_Item") = "F"
            dr("Loyalty_Points_F") = 0

            dr("TAX02_PER") = 0
            dr("TAX02_AMT") = 0
            dr("TAX03_PER") = 0
            dr("TAX03_AMT") = 0
            dr("TAX04_PER") = 0
            dr("TAX04_AMT") = 0
            dr("TAX05_PER") = 0
            dr("TAX05_AMT") = 0
            dr("TAX06_PER") = 0
            dr("TAX06_AMT") = 0
            dr("TAX07_PER") = 0
            dr("TAX07_AMT") = 0
            dr("TAX08_PER") = 0
            dr("TAX08_AMT") = 0

            dr("Food_Dept_Code") = mFood_Dept_Code
            dr("For_Item_Cd") = mFor_Item_Cd

            dr("POS_Location_Name") = mPOS_Location_Name

            W_DETAIL_DO.Rows.Add(dr)

        Next
        x_ds_DO.Tables.Add(W_DETAIL_DO)

        ' Copy is needed because a DataTable that already belongs to X_Table cannot be added to
        ' another DataSet. The copies carry both schema and rows and leave X_Table unchanged.
        x_ds_DO.Tables.Add(X_Table.Tables("FI_GIISHEAD").Copy)
        x_ds_DO.Tables.Add(X_Table.Tables("FI_GIISFTR_RM_CONSUMPTION").Copy)
        ' GetXml writes the data only, with no schema. A column holding DBNull is left out of its
        ' record.
        X_Result_XML = x_ds_DO.GetXml
        If M_MS_Access_Database = True Then
            x_ds_DO.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            x_ds_DO.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Shared early-exit cleanup for Generate_DataSet_DO: it closes and disposes whichever
    ''' connection the backend flag selects and leaves the shared command objects alone. Every False
    ''' return in that method passes through here first.
    ''' </summary>
    Private Sub Close_DO_Connection()
        ' Closing the connection also rolls back any pending transaction on it.
        If M_MS_Access_Database = True Then
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Maps a policy code to its fixed password text. The three codes are matched as whole strings,
    ''' and any other code, Nothing included, returns an empty string.
    ''' </summary>
    Public Function PassWord_Against_Policy(ByVal X_Policy As String) As String
        Dim mPass_Word As String = ""
        If X_Policy = "POLICY000" Then
            mPass_Word = "<POLICY000_PASSWORD>"
        End If
        If X_Policy = "POLICY001" Then
            mPass_Word = "<POLICY001_PASSWORD>"
        End If
        If X_Policy = "POLICY002" Then
            mPass_Word = "<POLICY002_PASSWORD>"
        End If
        Return mPass_Word

    End Function

    ''' <summary>
    ''' Posts a POS receipt as two account_transactions rows with the same amount. The first is a
    ''' credit to X_Party_Cd that refers to X_Cash_AC_Party_Cd; the second is a debit to
    ''' X_Cash_AC_Party_Cd that refers to X_Party_Cd. Both are of type RC with nothing allocated. It
    ''' returns False with X_Result_String set when the amount is invalid or either insert reports
    ''' an error; if the second insert fails, the first has already been sent.
    ''' </summary>
    Private Function Account_Transactions_Entry_POS_RECEIPT_FOR_POS_RETAIL_SALE(ByVal Trow As Int16, ByVal X_TTYPE_CD As String, ByVal X_Ref_No As String, _
                                       ByVal x_ds_header As DataSet, _
                                       ByVal X_Party_Cd As String, ByVal X_Cash_AC_Party_Cd As String, _
                                       ByVal X_Cost_Center_Code As String, ByRef X_Branch_code As String, ByVal X_Remark As String, ByRef X_Result_String As String) As Boolean
        Dim SqlString As String = ""
        Dim Sql1 As String = ""
        Dim Sql2 As String = ""
        Dim mResult_String As String = ""
        Dim mAmount_Literal As String = ""

        ' Trow selects the header row whose BC_AmountPaid is posted. The amount is validated once
        ' and the same literal is used in both inserts, so the credit and the debit always match.
        If Not Amount_To_Sql_Literal(x_ds_header.Tables(0).Rows(Trow)("BC_AmountPaid"), mAmount_Literal) Then
            X_Result_String = "Amount Paid : " & x_ds_header.Tables(0).Rows(Trow)("BC_AmountPaid").ToString.Trim & " is not a valid amount......!"
            Return False
        End If

        '************************* Entry For Cash  Party In Account Transaction *************************
        Sql1 = "insert into account_transactions ("
        ' Column names go into Sql1 and values into Sql2 in step, so the nth column pairs with the
        ' nth value. A new column must be added to both at the same point.
        Sql1 = Sql1 & "TTYPE_CD"
        Sql2 = "'" & X_TTYPE_CD.Trim.Replace("'", "''") & "'"


        Sql1 = Sql1 & ",ref_no"
        Sql2 = Sql2 & ",'" & X_Ref_No.Trim.Replace("'", "''") & "'"


        Sql1 = Sql1 & ",ref_date"
        ' The date comes from the first header row whatever Trow is, formatted like 07-Jan-2024. A
        ' DBNull Payment_Date makes the CType throw.
        Sql2 = Sql2 & ",'" & Format(CType(x_ds_header.Tables(0).Rows(0)("Payment_Date"), Date), "dd-MMM-yyyy") & "'"

        Sql1 = Sql1 & ",acc_code"
        Sql2 = Sql2 & ",'" & X_Party_Cd.Trim.Replace("'", "''") & "'"

        Sql1 = Sql1 & ",amount"
        ' The amount goes in unquoted because the literal is a plain invariant number such as
        ' 1250.50.
        Sql2 = Sql2 & "," & mAmount_Literal & ""

        Sql1 = Sql1 & ",Remark"
        ' The remark is only quote-escaped, not trimmed.
        Sql2 = Sql2 & ",'" & X_Remark.Replace("'", "''") & "'"

        Sql1 = Sql1 & ",debit_credit"
        Sql2 = Sql2 & ",'" & "C" & "'"

        Sql1 = Sql1 & ",type"
        Sql2 = Sql2 & ",'" & "RC" & "'"

        Sql1 = Sql1 & ",Ref_Acc_Code"
        Sql2 = Sql2 & ",'" & X_Cash_AC_Party_Cd.Trim.Replace("'", "''") & "'"

        Sql1 = Sql1 & ",Allocated_Amount"
        Sql2 = Sql2 & "," & 0 & ""

        Sql1 = Sql1 & ",Cost_Center_Code"
        Sql2 = Sql2 & ",'" & X_Cost_Center_Code.Trim.Replace("'", "''") & "'"


        Sql1 = Sql1 & ",Branch_Code"
        Sql2 = Sql2 & ",'" & X_Branch_code.Trim.Replace("'", "''") & "'"

        Sql1 = Sql1 & ") values( "
        Sql2 = Sql2 & ")"
        SqlString = Sql1 & Sql2

        ' A non-blank result here means the credit insert failed, and the debit insert is then not
        ' attempted.
        ExecuteSQL_Current_Session(SqlString, mResult_String)
        If mResult_String.Trim <> "" Then
            X_Result_String = mResult_String
            Return False
        End If

        '************************* End Entry For Cash Party In Account Transaction *************************

        '************************* Entry For Sales Party In Account Transaction *************************

        Sql1 = ""
        '******** For Master Account Code
        Sql1 = ""
        ' The second row mirrors the first with acc_code and Ref_Acc_Code swapped and debit_credit
        ' set to D, so the two rows balance.
        Sql1 = "insert into account_transactions ("
        Sql1 = Sql1 & "TTYPE_CD"
        Sql2 = "'" & X_TTYPE_CD.Replace("'", "''") & "'"


        Sql1 = Sql1 & ",ref_no"
        Sql2 = Sql2 & ",'" & X_Ref_No.Trim.Replace("'", "''") & "'"

        Sql1 = Sql1 & ",ref_date"
        Sql2 = Sql2 & ",'" & Format(CType(x_ds_header.Tables(0).Rows(0)("Payment_Date"), Date), "dd-MMM-yyyy") & "'"

        Sql1 = Sql1 & ",acc_code"
        Sql2 = Sql2 & ",'" & X_Cash_AC_Party_Cd.Trim.Replace("'", "''") & "'"

        Sql1 = Sql1 & ",amount"
        Sql2 = Sql2 & "," & mAmount_Literal & ""

        Sql1 = Sql1 & ",Remark"
        Sql2 = Sql2 & ",'" & X_Remark.Replace("'", "''") & "'"

        Sql1 = Sql1 & ",debit_credit"
        Sql2 = Sql2 & ",'" & "D" & "'"

        Sql1 = Sql1 & ",type"
        Sql2 = Sql2 & ",'" & "RC" & "'"

        Sql1 = Sql1 & ",Ref_Acc_Code"
        Sql2 = Sql2 & ",'" & X_Party_Cd.Trim.Replace("'", "''") & "'"

        Sql1 = Sql1 & ",Allocated_Amount"
        Sql2 = Sql2 & "," & 0 & ""

        Sql1 = Sql1 & ",Cost_Center_Code"
        Sql2 = Sql2 & ",'" & X_Cost_Center_Code.Trim.Replace("'", "''") & "'"


        Sql1 = Sql1 & ",Branch_Code"
        Sql2 = Sql2 & ",'" & X_Branch_code.Trim.Replace("'", "''") & "'"

        Sql1 = Sql1 & ") values( "
        Sql2 = Sql2 & ")"
        SqlString = Sql1 & Sql2

        ExecuteSQL_Current_Session(SqlString, mResult_String)
        If mResult_String.Trim <> "" Then
            X_Result_String = mResult_String
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Turns an amount into text that can be embedded unquoted in SQL. Nothing, DBNull, or text
    ''' that is not a number returns False and leaves X_Literal unchanged.
    ''' </summary>
    Private Function Amount_To_Sql_Literal(ByVal X_Value As Object, ByRef X_Literal As String) As Boolean
        Dim mAmount As Decimal
        If X_Value Is Nothing OrElse IsDBNull(X_Value) Then Return False
        ' The value's text is parsed with the invariant culture: '.' is the decimal point,
        ' surrounding spaces, a leading sign and an exponent are allowed, and thousands separators
        ' are not. So "1250.50" parses, "1e3" gives 1000, and both "1,250.50" and "1250,50" fail.
        If Not Decimal.TryParse(X_Value.ToString.Trim, NumberStyles.Float, CultureInfo.InvariantCulture, mAmount) Then Return False
        ' Invariant output keeps '.' as the decimal point and the parsed scale, so 1250.50 is
        ' written as 1250.50 whatever the current culture is.
        X_Literal = mAmount.ToString(CultureInfo.InvariantCulture)
        Return True
    End Function


End Class
