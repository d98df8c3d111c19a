' Builds a sale data set template, writes it out as XML, and inserts one sale header into
' d_giishead by assembling an INSERT statement as text. M_Proc_Sale_Transaction_XML_Template
' defines the SALE_HEADER and SALE_DETAIL tables. It can fill them with sample rows, writes the
' data and schema files, and returns the XML. M_Proc_Transactions_Insert_Sale_Header takes the
' totals from the data set's header row and the other values from the given table's rows. It also
' reads codes held in GalriNexVariables, so those must be set for the current sale before it is
' called. SqlText and SqlNumber shape each value before it is spliced into the statement.
Imports System.Data.SqlClient
Imports System.Globalization
Partial Public Class Transactions


    Public Function M_Proc_Sale_Transaction_XML_Template(ByRef X_Schema As String, ByRef Xpmldata As String, ByVal X_Add_data As Boolean, ByVal xml_data_name As String, ByVal xml_schema_name As String, ByRef X_Sale_Invoice_DS As DataSet, ByVal x_DataSetName As String) As String
        Dim xmlfilename As String = xml_data_name
        Dim xmlFilePath As String = xml_schema_name
        Dim X_Ds_Name As String = ""

        ' A blank or whitespace-only name falls back to "SALE"; the data set name becomes the root
        ' element of the XML that WriteXml and GetXml produce.
        If x_DataSetName.Trim() = "" Then

            X_Ds_Name = "SALE"
        Else

            X_Ds_Name = x_DataSetName
        End If
        Dim ds As New DataSet(X_Ds_Name)
        ' The column names here become the XML element names and are looked up by name in the
        ' insert method, so renaming one breaks both the file layout and the insert.
        Dim dt_Header As New DataTable("SALE_HEADER")

        Dim dc As New DataColumn("DEVICE_ID", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("REQUEST", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("COST_SNAME", GetType(System.String))
        dt_Header.Columns.Add(dc)


        dc = New DataColumn("TTYPE_CD", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("TYPE", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("REF_NO", GetType(System.String))
        dt_Header.Columns.Add(dc)

        ' REF_DATE and DUE_DATE are DateTime columns, so the text assigned in the sample row is
        ' converted on assignment, and the insert method can read them back with CDate.
        dc = New DataColumn("REF_DATE", GetType(System.DateTime))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("DUE_DATE", GetType(System.DateTime))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("PARTY_NM", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("DEBIT_CREDIT_NAME", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("CURRENCY_SHORT_NAME", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("CURR_CONV_FAC", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("DISCOUNT", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("DISCOUNT_AMOUNT", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("REMARK", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("EXTR_RATE_MULTIPAL", GetType(System.Int32))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("TOTAL_VALUE", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("PAY_CASH_BANK_AMOUNT", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("CLEARED_AMOUNT", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("DUE_PERIOD_DAYS", GetType(System.Int32))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("SALEPER_NAME", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("SALE_EXE_COMM_PER", GetType(System.Int32))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("OTHER_REF", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("VESSEL_FLLIGHT_NO", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("PORT_OF_LOADING", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("PORT_OF_DISCHARGE", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("FINAL_DESTINATION", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("COUNTRY_ORIGIN_GOODS", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("OTHER_CHARGE", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("BUYERPO_AND_DATE", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("SALE_EXE_CREDIT_CD", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("SALE_EXE_DEBIT_CD", GetType(System.String))
        dt_Header.Columns.Add(dc)


        dc = New DataColumn("USER_NAME", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("PAY_TYPE", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("CASH_PARTY_NM", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("POST", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("PAY_CASH_BANK", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("BRANCH_SNAME", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("OPTICAL_REGULAR", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("TOTAL_VALUE_BASIC_CURRENCY", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("SALE_EXE_COMM_AMT", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("EXPORTER_REF", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("TERMS_OF_PAYMENT", GetType(System.String))
        dt_Header.Columns.Add(dc)

        ' BUYERPO_DATE and PARTY_REF_DATE are plain String columns, unlike REF_DATE, so they hold
        ' whatever text is copied into them.
        dc = New DataColumn("BUYERPO_DATE", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("COURIER_CODE", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("COURIER_CONSIGNEE_NO", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("PARTY_REF_DATE", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("W_R", GetType(System.String))
        dt_Header.Columns.Add(dc)
        dc = New DataColumn("COUNTRY_FINAL_DESTINATION", GetType(System.String))
        dt_Header.Columns.Add(dc)
        dc = New DataColumn("BILL_OF_LAD_NO", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("GST_AMT", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)
        dc = New DataColumn("GST_AMT_SETTLE", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("PRINT_DISCOUNT_Y_N", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("GST_AMT2", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("VAT_OPTION", GetType(System.String))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("Loyalty_Points_H", GetType(System.Decimal))
        dt_Header.Columns.Add(dc)

        dc = New DataColumn("Party_Ref_no", GetType(System.String))
        dt_Header.Columns.Add(dc)

        ' When X_Add_data is False both tables stay empty, so the data file holds only the root
        ' element, while the schema file still describes every column.
        If X_Add_data = True Then
            Dim dr_Header As DataRow
            dr_Header = dt_Header.NewRow
            dr_Header("DEVICE_ID") = "TEST"
            dr_Header("TTYPE_CD") = "S"
            dr_Header("COST_SNAME") = "MAIN"
            dr_Header("REQUEST") = "SALE"
            dr_Header("TYPE") = "S"
            dr_Header("REF_NO") = ""
            dr_Header("REF_DATE") = "01-Jan-2015"
            dr_Header("DUE_DATE") = "01-Jan-2015"
            dr_Header("PARTY_NM") = "Sample Trading Co."
            dr_Header("DEBIT_CREDIT_NAME") = "Cash Sales"
            dr_Header("CURRENCY_SHORT_NAME") = "DHS"
            dr_Header("CURR_CONV_FAC") = 1
            dr_Header("DISCOUNT") = 0

            ' The sample header uses TOTAL_VALUE 500 with CURR_CONV_FAC 1, so the insert method's
            ' basic-currency figure for this data comes out as 500 × 1 = 500.
            dr_Header("DISCOUNT_AMOUNT") = 5.6
            dr_Header("REMARK") = " "
            dr_Header("EXTR_RATE_MULTIPAL") = 1
            dr_Header("DUE_PERIOD_DAYS") = 0
            dr_Header("TOTAL_VALUE") = 500
            ' TOTAL_VALUE_BASIC_CURRENCY is assigned again further down as 500, and the later
            ' assignment is the one the row keeps; OTHER_REF is likewise set twice to the same
            ' value.
            dr_Header("TOTAL_VALUE_BASIC_CURRENCY") = 0
            dr_Header("CLEARED_AMOUNT") = 0
            dr_Header("PAY_CASH_BANK_AMOUNT") = 5

            dr_Header("SALEPER_NAME") = "Default"
            dr_Header("SALE_EXE_COMM_PER") = 0
            dr_Header("SALE_EXE_COMM_AMT") = 0
            dr_Header("SALE_EXE_CREDIT_CD") = ""
            dr_Header("SALE_EXE_DEBIT_CD") = ""
            dr_Header("USER_NAME") = "SA"
            dr_Header("PAY_TYPE") = "Cash"
            dr_Header("CASH_PARTY_NM") = "test party"
            dr_Header("POST") = "N"
            dr_Header("PAY_CASH_BANK") = "Cash in hand"
            dr_Header("BRANCH_SNAME") = "COMMON"

            dr_Header("OPTICAL_REGULAR") = "Regular"
            dr_Header("TOTAL_VALUE_BASIC_CURRENCY") = 500
            dr_Header("EXPORTER_REF") = ""
            dr_Header("OTHER_REF") = ""
            dr_Header("VESSEL_FLLIGHT_NO") = "."
            dr_Header("PORT_OF_LOADING") = ""
            dr_Header("PORT_OF_DISCHARGE") = ""
            dr_Header("FINAL_DESTINATION") = ""
            dr_Header("COUNTRY_ORIGIN_GOODS") = ""
            dr_Header("OTHER_CHARGE") = 0
            dr_Header("OTHER_REF") = ""
            dr_Header("BUYERPO_AND_DATE") = ""
            dr_Header("TERMS_OF_PAYMENT") = ""
            ' ToString on the stored DateTime gives the current culture's full date-and-time text,
            ' not the string assigned to REF_DATE, so these two text columns follow the machine's
            ' culture.
            dr_Header("BUYERPO_DATE") = dr_Header("REF_DATE").ToString.Trim()
            dr_Header("COURIER_CODE") = "None"
            dr_Header("COURIER_CONSIGNEE_NO") = ""
            dr_Header("PARTY_REF_DATE") = dr_Header("REF_DATE").ToString.Trim()
            dr_Header("W_R") = "R"
            dr_Header("GST_AMT") = 0
            dr_Header("GST_AMT_SETTLE") = 0
            dr_Header("GST_AMT2") = 0
            dr_Header("COUNTRY_FINAL_DESTINATION") = ""
            dr_Header("BILL_OF_LAD_NO") = ""
            dr_Header("PRINT_DISCOUNT_Y_N") = "Y"
            dr_Header("VAT_OPTION") = "ZERO VAT"
            dr_Header("Loyalty_Points_H") = 0
            dr_Header("Party_Ref_no") = ""
            ' The row must be added before the table joins the data set, or the header would be
            ' written with no data.
            dt_Header.Rows.Add(dr_Header)
        End If
        ds.Tables.Add(dt_Header)


        ' Detail lines are a separate table with no relation to the header, so the XML lists
        ' header and detail elements side by side under the root.
        Dim dt_Detail As New DataTable("SALE_DETAIL")

        Dim dc_Detail As New DataColumn("ITEM_CD", GetType(System.String))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("RECORD_NO", GetType(System.Int32))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("LOC_SNAME", GetType(System.String))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("ENTERED_QTY", GetType(System.Decimal))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("UNIT_CONV_FAC", GetType(System.Decimal))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("UNIT", GetType(System.String))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("CURRENCY_RATE", GetType(System.Decimal))
        dt_Detail.Columns.Add(dc_Detail)


        ' ENTERED_RATE and SALE_PRICE_WITHOUT_VAT are Double while the other amounts are Decimal,
        ' so values such as 5.1 are stored in binary floating point here.
        dc_Detail = New DataColumn("ENTERED_RATE", GetType(System.Double))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("ITEM_DESC", GetType(System.String))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("REMARK_MEMO_GIISFTR", GetType(System.String))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("SALE_PRICE_WITHOUT_VAT", GetType(System.Double))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("VAT_PERCENTAGE", GetType(System.Decimal))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("VAT_RATE", GetType(System.Decimal))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("TAX02_PER", GetType(System.Decimal))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("TAX02_AMT", GetType(System.Decimal))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("SP_INCLUSIVE_VAT", GetType(System.String))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("Type_Of_Item", GetType(System.String))
        dt_Detail.Columns.Add(dc_Detail)

        dc_Detail = New DataColumn("Loyalty_Points_F", GetType(System.Decimal))
        dt_Detail.Columns.Add(dc_Detail)
        dc_Detail = New DataColumn("Disc_Per", GetType(System.Decimal))
        dt_Detail.Columns.Add(dc_Detail)
        dc_Detail = New DataColumn("Disc_Amt", GetType(System.Decimal))
        dt_Detail.Columns.Add(dc_Detail)

        If X_Add_data = True Then
            ' The loop builds six sample lines. For I = 0 it gives ITEM_CD "Z000000001", RECORD_NO
            ' 1 and ITEM_DESC "ITEM DESC 0": codes and record numbers count from 1, descriptions
            ' from 0.
            For I As Integer = 0 To 5
                Dim dr_Detail As DataRow
                dr_Detail = dt_Detail.NewRow
                dr_Detail("ITEM_CD") = "Z00000000" & (I + 1).ToString.Trim()
                dr_Detail("RECORD_NO") = (I + 1)
                dr_Detail("LOC_SNAME") = "SHOP"
                dr_Detail("ENTERED_QTY") = 1
                dr_Detail("UNIT_CONV_FAC") = 1
                dr_Detail("UNIT") = "Pkt"
                dr_Detail("CURRENCY_RATE") = 1
                dr_Detail("ENTERED_RATE") = 5.1
                dr_Detail("ITEM_DESC") = "ITEM DESC " & I.ToString.Trim()
                dr_Detail("REMARK_MEMO_GIISFTR") = "DETAIL ITEM DESC " & I.ToString.Trim()
                dr_Detail("SALE_PRICE_WITHOUT_VAT") = 0
                dr_Detail("VAT_PERCENTAGE") = 0
                dr_Detail("VAT_RATE") = 0
                dr_Detail("TAX02_PER") = 0
                dr_Detail("TAX02_AMT") = 0
                ' Type_Of_Item and Loyalty_Points_F are never assigned, so they stay DBNull and
                ' are left out of the written XML.
                dr_Detail("SP_INCLUSIVE_VAT") = "No"
                dr_Detail("Disc_Per") = 0
                dr_Detail("Disc_Amt") = 0

                dt_Detail.Rows.Add(dr_Detail)
            Next
        End If
        ds.Tables.Add(dt_Detail)

        ' The ByRef data set is handed back before the files are written, so the caller receives
        ' it even if a write throws.
        X_Sale_Invoice_DS = ds
        ' WriteXml writes the data without an inline schema, and the schema goes to its own file
        ' on the next line; both paths come straight from the caller's arguments.
        ds.WriteXml(xmlfilename)
        ds.WriteXmlSchema(xmlFilePath)
        Return ds.GetXml()
    End Function



    ''' <summary>
    ''' Returns True only after both the d_giishead insert and ADDGIHEADER succeed. Any failure
    ''' inside the Try leaves its message in X_Result and returns False.
    ''' </summary>
    Private Function M_Proc_Transactions_Insert_Sale_Header(ByVal X_Dt As DataTable, ByVal X_Ref_No As String, ByRef X_Result As String, ByVal X_ds As DataSet) As Boolean
        Dim StrCom As String = ""
        Dim StrVal As String = ""
        Dim strsql As String
        Dim strerr As String = ""
        Dim X_DataSet As New DataSet
        Dim X_Tot_Value As Double
        Dim x_total_value_basic_currency As Double
        ' An empty header table is rejected before any total is read or any SQL is built.
        If X_Dt.Rows.Count = 0 Then
            X_Result = "Header Data not found..........!"
            Return False
        End If

        ' Whichever branch below runs, it assigns both X_Tot_Value and
        ' x_total_value_basic_currency, so the totals written to the table come from the header
        ' row's TOTAL_VALUE and CURR_CONV_FAC.
        M_Proc_Sale_CalcTotalValue(X_ds, X_Tot_Value, x_total_value_basic_currency, "SALE_HEADER", "SALE_DETAIL")

        ' These reads sit outside the Try, so a data set with no tables, or a first table with no
        ' rows or no TOTAL_VALUE or CURR_CONV_FAC column, throws to the caller instead of filling
        ' X_Result. Either branch reads row 0. When SALE_HEADER is table 0, the Else branch reads
        ' that same table.
        If X_ds.Tables.IndexOf("SALE_HEADER") > 0 Then
            ' A shared variable is updated here, before the insert, so it keeps this sale's total
            ' even if the insert later fails.
            GalriNexVariables.M_Total_With_Other_Exp = X_ds.Tables("SALE_HEADER").Rows(0)("TOTAL_VALUE").ToString.Trim()
            ' The header's TOTAL_VALUE text goes through implicit conversion to Double, and
            ' Total_Value_Basic_Currency is that figure times the header's CURR_CONV_FAC.
            X_Tot_Value = X_ds.Tables("SALE_HEADER").Rows(0)("TOTAL_VALUE").ToString.Trim()
            x_total_value_basic_currency = X_Tot_Value * X_ds.Tables("SALE_HEADER").Rows(0)("CURR_CONV_FAC").ToString.Trim()

        Else
            GalriNexVariables.M_Total_With_Other_Exp = X_ds.Tables(0).Rows(0)("TOTAL_VALUE").ToString.Trim()
            X_Tot_Value = X_ds.Tables(0).Rows(0)("TOTAL_VALUE").ToString.Trim()
            x_total_value_basic_currency = X_Tot_Value * X_ds.Tables(0).Rows(0)("CURR_CONV_FAC").ToString.Trim()
        End If

        ' Each value is appended to StrVal at the same moment its column is appended to StrCom.
        ' Keeping the two lists in step is what makes the positional VALUES list line up.
        Try
            StrCom = "insert into d_giishead ("
            StrVal = ") values("
            For IHead_Renamed As Integer = 0 To X_Dt.Rows.Count - 1
                StrCom = StrCom & "ref_no"
                ' ref_no comes from the X_Ref_No argument, not the row's REF_NO column, which the
                ' sample template leaves empty.
                StrVal = StrVal & "'" & SqlText(X_Ref_No.Trim()) & "'"
                StrCom = StrCom & ",Branch_Code"
                ' Branch, party, debit/credit, salesperson, cash/bank and cost-centre codes come
                ' from GalriNexVariables at call time, not from the row's name columns such as
                ' BRANCH_SNAME or PARTY_NM.
                StrVal = StrVal & ",'" & SqlText(GalriNexVariables.m_BRANCH_CODE) & "'"

                StrCom = StrCom & ",ref_date"
                ' Column lookups by name are case-insensitive, so "ref_date" finds the template's
                ' REF_DATE column. With the template's 01 Jan 2015 this writes '01-Jan-2015',
                ' using the invariant culture's month abbreviation.
                StrVal = StrVal & ",'" & CDate(X_Dt.Rows(IHead_Renamed)("ref_date")).ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture) & "'"

                StrCom = StrCom & ",party_cd"
                StrVal = StrVal & ",'" & SqlText(GalriNexVariables.m_Party_cd) & "'"

                StrCom = StrCom & ",type"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("type").ToString.Trim) & "'"


                StrCom = StrCom & ",remark"
                ' A blank remark is stored as a single space rather than an empty string.
                If X_Dt.Rows(IHead_Renamed)("remark").ToString.Trim = "" Then
                    StrVal = StrVal & ",' '"
                Else
                    StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("remark").ToString.Trim) & "'"
                End If

                StrCom = StrCom & ",total_value"
                ' Formatting with the invariant culture always uses "." as the decimal separator,
                ' so 500 is written as 500 and 5.6 as 5.6 whatever the machine's culture.
                StrVal = StrVal & "," & X_Tot_Value.ToString(CultureInfo.InvariantCulture)

                StrCom = StrCom & ",PAY_CASH_BANK_AMOUNT"
                ' SqlNumber returns an empty string for DBNull or blank values, which leaves this
                ' slot empty in the VALUES list. A non-numeric value throws a FormatException, and
                ' the Catch turns it into X_Result.
                StrVal = StrVal & "," & SqlNumber(X_Dt.Rows(IHead_Renamed)("PAY_CASH_BANK_AMOUNT"))
                StrCom = StrCom & ",Total_Value_Basic_Currency"
                StrVal = StrVal & "," & x_total_value_basic_currency.ToString(CultureInfo.InvariantCulture)


                StrCom = StrCom & ",cleared_amount"
                ' cleared_amount is always written as 0, whatever the row's CLEARED_AMOUNT holds.
                StrVal = StrVal & ",0"
                StrCom = StrCom & ",debit_credit_to"
                StrVal = StrVal & ",'" & SqlText(GalriNexVariables.m_DEBIT_CREDIT_TO) & "'"

                StrCom = StrCom & ",user_name"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("user_name").ToString.Trim) & "'"
                StrCom = StrCom & ",Currency_Short_Name"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Currency_Short_Name").ToString.Trim) & "'"
                StrCom = StrCom & ",Curr_Conv_Fac"
                StrVal = StrVal & "," & SqlNumber(X_Dt.Rows(IHead_Renamed)("Curr_Conv_Fac"))

                StrCom = StrCom & ",EXTR_RATE_MULTIPAL"
                StrVal = StrVal & "," & SqlNumber(X_Dt.Rows(IHead_Renamed)("EXTR_RATE_MULTIPAL"))
                StrCom = StrCom & ",Discount"
                StrVal = StrVal & "," & SqlNumber(X_Dt.Rows(IHead_Renamed)("Discount"))
                StrCom = StrCom & ",Due_Period_Days"
                StrVal = StrVal & "," & SqlNumber(X_Dt.Rows(IHead_Renamed)("Due_Period_Days"))
                StrCom = StrCom & ",Due_Date"
                ' A DBNull Due_Date makes CDate throw, which the Catch reports through X_Result,
                ' so the header row needs both dates filled.
                StrVal = StrVal & ",'" & CDate(X_Dt.Rows(IHead_Renamed)("Due_Date")).ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture) & "'"
                StrCom = StrCom & ",Exporter_Ref"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Exporter_Ref").ToString.Trim) & "'"
                StrCom = StrCom & ",BuyerPo_And_Date"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("BuyerPo_And_Date").ToString.Trim) & "'"
                StrCom = StrCom & ",Other_Ref"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Other_Ref").ToString.Trim) & "'"
                StrCom = StrCom & ",VESSEL_FLLIGHT_NO"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("VESSEL_FLLIGHT_NO").ToString.Trim) & "'"
                StrCom = StrCom & ",Port_Of_Loading"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Port_Of_Loading").ToString.Trim) & "'"
                StrCom = StrCom & ",Port_Of_Discharge"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Port_Of_Discharge").ToString.Trim) & "'"
                StrCom = StrCom & ",Final_Destination"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Final_Destination").ToString.Trim) & "'"
                StrCom = StrCom & ",Country_Origin_Goods"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Country_Origin_Goods").ToString.Trim) & "'"
                StrCom = StrCom & ",Other_Charge"
                ' Other_Charge is quoted as text, unlike the other amounts, so the database
                ' receives it as a string literal.
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Other_Charge").ToString.Trim) & "'"

                StrCom = StrCom & ",SalePer_Id"
                ' The salesperson id is spliced in unquoted and unformatted, as a bare numeric
                ' literal.
                StrVal = StrVal & "," & GalriNexVariables.m_SalePer_Id
                StrCom = StrCom & ",Discount_Amount"

                StrVal = StrVal & "," & SqlNumber(X_Dt.Rows(IHead_Renamed)("Discount_Amount"))
                StrCom = StrCom & ",TERMS_OF_PAYMENT"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("TERMS_OF_PAYMENT").ToString.Trim) & "'"
                StrCom = StrCom & ",cash_party_nm"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("cash_party_nm").ToString.Trim()) & "'"
                StrCom = StrCom & ",PAY_TYPE"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("PAY_TYPE").ToString.Trim()) & "'"
                StrCom = StrCom & ",Pay_Cash_Bank"
                StrVal = StrVal & ",'" & SqlText(GalriNexVariables.m_Pay_Cash_Bank_Code) & "'"
                StrCom = StrCom & ",TTYPE_CD"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("TTYPE_CD").ToString.Trim) & "'"
                StrCom = StrCom & ",OPTICAL_REGULAR"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("OPTICAL_REGULAR").ToString.Trim) & "'"
                StrCom = StrCom & ",Cost_Center_Code"
                StrVal = StrVal & ",'" & SqlText(GalriNexVariables.m_COST_CODE) & "'"
                StrCom = StrCom & ",Sale_Exe_Comm_Amt"
                StrVal = StrVal & "," & SqlNumber(X_Dt.Rows(IHead_Renamed)("Sale_Exe_Comm_Amt"))
                StrCom = StrCom & ",Sale_Exe_Debit_Cd"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Sale_Exe_Debit_Cd").ToString.Trim) & "'"

                StrCom = StrCom & ",PRINT_DISCOUNT_Y_N"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("PRINT_DISCOUNT_Y_N").ToString.Trim) & "'"
                StrCom = StrCom & ",BuyerPo_Date"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("BuyerPo_Date").ToString.Trim) & "'"
                StrCom = StrCom & ",Courier_code"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Courier_code").ToString.Trim) & "'"
                StrCom = StrCom & ",Courier_Consignee_No"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Courier_Consignee_No").ToString.Trim) & "'"
                StrCom = StrCom & ",GST_AMT"
                StrVal = StrVal & "," & SqlNumber(X_Dt.Rows(IHead_Renamed)("GST_AMT"))
                StrCom = StrCom & ",GST_AMT_SETTLE"
                ' GST_AMT_SETTLE is built from GST_AMT, not from the row's GST_AMT_SETTLE. Val
                ' reads the leading number and gives 0 for empty text, so a blank GST_AMT yields 0
                ' here.
                StrVal = StrVal & "," & Val(X_Dt.Rows(IHead_Renamed)("GST_AMT").ToString.Trim)

                StrCom = StrCom & ",GST_AMT2"
                StrVal = StrVal & "," & SqlNumber(X_Dt.Rows(IHead_Renamed)("GST_AMT2"))
                StrCom = StrCom & ",W_R"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("W_R").ToString.Trim) & "'"
                StrCom = StrCom & ",VAT_OPTION"
                StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("VAT_OPTION").ToString.Trim) & "'"
                StrCom = StrCom & ",POST"
                ' POST is always written as 'N', whatever the row's POST column holds.
                StrVal = StrVal & ",'N'"

                StrCom = StrCom & ",Loyalty_Points_H"
                Dim loyaltyPoints As String = SqlNumber(X_Dt.Rows(IHead_Renamed)("Loyalty_Points_H"))
                ' An empty loyalty value becomes 0. The template's 0 passes through as "0", and a
                ' DBNull value also ends up as "0".
                StrVal = StrVal & "," & If(loyaltyPoints = "", "0", loyaltyPoints)

                ' Party_Ref_no is added as a column only when it has text, so the column list
                ' varies in length. The column and its value are appended together to keep both
                ' lists aligned.
                If X_Dt.Rows(IHead_Renamed)("Party_Ref_no").ToString.Trim <> "" Then

                    StrCom = StrCom & ",Party_Ref_no"
                    StrVal = StrVal & ",'" & SqlText(X_Dt.Rows(IHead_Renamed)("Party_Ref_no").ToString.Trim) & "'"
                End If

            Next
            ' StrVal begins with ") values(", so the join gives "insert into d_giishead (cols)
            ' values(vals)" once the final parenthesis is added.
            strsql = StrCom & StrVal & ")"
            ' Errors from the statement come back through strerr rather than as an exception.
            ' Err.Raise turns a non-empty message into one, so it reaches X_Result through the
            ' Catch.
            ExecuteSQL_Current_Session_NEW(strsql, strerr)
            If strerr.Trim <> "" Then
                Err.Raise(999, 999, strerr)
            End If

            ' ADDGIHEADER runs only after the header insert reports no error, and it gets the same
            ' reference number and the first row's TTYPE_CD.
            If ADDGIHEADER(X_Ref_No, X_Dt.Rows(0)("TTYPE_CD").ToString.Trim, strerr) = False Then
                Err.Raise(999, "111", strerr)
            End If
        Catch ex As Exception
            X_Result = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string, and each apostrophe is doubled so the text stays inside its
    ''' quotes: "it's" becomes "it''s".
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Parses with the current culture and prints with the invariant one. Under a culture that uses
    ''' a comma decimal, "5,6" becomes "5.6", and blank input is returned unchanged for the caller
    ''' to handle.
    ''' </summary>
    Private Shared Function SqlNumber(ByVal value As Object) As String
        Dim text As String = value.ToString.Trim()
        If text = "" Then Return text
        Dim number As Decimal
        If Not Decimal.TryParse(text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, number) Then
            Throw New FormatException("Invalid numeric value: " & text)
        End If
        Return number.ToString(CultureInfo.InvariantCulture)
    End Function

End Class
