' Generates party account codes, describes the party-master record layout, fetches a sale/purchase
' document as header and line tables (optionally as JSON), and adds, modifies or deletes group
' master records. Party codes and group lookups are read through GetDataSet_FROM_CURRENT_SESSION,
' and the code raises an error whenever the message it fills in comes back non-empty. The group
' method checks the XML input before any connection is opened. It then runs its writes through the
' class-level mOleDBCnn, mOleDBTransaction and mOleDBCommand, committing after all steps succeed
' and rolling back on the first raised error. All SQL is built by string concatenation, with
' single quotes doubled in the text values placed inside literals.
Imports System
Imports System.Data
Imports System.Math
Imports System.Data.OleDb
Imports System.Convert
Imports System.Object
Imports System.Globalization
Imports VelriTia.GalriNexVariables
Imports Newtonsoft.Json

Partial Public Class Transactions

    ''' <summary>
    ''' Builds the next party code from the first character of XPartyNm: a letter followed by a
    ''' zero-padded four-digit number, e.g. a name "Acme" gives "A0001" when no "A" code exists yet.
    ''' </summary>
    Private Function M_Proc_PtMast_AccCodeMast_GenPartyCD(ByVal XPartyNm As String) As String
        Dim mSql = ""
        Dim mCodeDs As New DataSet
        Dim mPtCDDs As New DataSet

        Dim mErrormsg = ""
        Dim mPtCD = ""

        mSql = "SELECT ACC_CODE From ACCCODEMAST "
        ' The LIKE prefix is only the first character of the name, so codes of every length
        ' starting with that character compete for the maximum; an empty name gives the pattern
        ' '%' and so matches every code.
        mSql = mSql & " Where ACC_CODE Like '" & Strings.Replace(Mid(XPartyNm, 1, 1), "'", "''") & "%'"
        mSql = mSql & " and ORIGINAL_SYSTEM_AC is null "
        ' Descending text order puts the highest code first, so only row 0 is read below; the
        ' order is by string, not by number.
        mSql = mSql & " ORDER BY ACC_CODE DESC   "

        mCodeDs = GetDataSet_FROM_CURRENT_SESSION(mSql, mErrormsg)
        ' A non-empty message from the query is turned into a raised error, which ends the method
        ' without a code.
        If Trim(mErrormsg).ToUpper <> "" Then
            Err.Raise(999, -111, mErrormsg)
        End If

        If mCodeDs.Tables(0).Rows.Count = 0 Then
            ' No code yet for this letter, so numbering starts at 0001, e.g. "Acme" gives "A0001".
            mPtCD = Mid(XPartyNm, 1, 1) & "0001"
        Else
            Dim mMaxPtCd = ""
            Dim mAlpha = ""
            Dim mValue = ""
            Dim mStr = ""
            Dim mNumber As Int16

            mMaxPtCd = mCodeDs.Tables(0).Rows(0)(0).ToString.Trim
            ' The code is split as one letter plus up to four following characters; any characters
            ' past the fifth are ignored.
            mAlpha = Mid(mMaxPtCd, 1, 1)
            mValue = Mid(mMaxPtCd, 2, 4)


            ' Val reads leading digits only, e.g. "A0123" gives mValue "0123" and mNumber 123.
            mNumber = Val(mValue)
            Dim mCode = ""

            mNumber = mNumber + 1
            ' 123 + 1 = 124 is padded to "0124" and prefixed to give "A0124"; "A9999" steps to
            ' 10000 and gives the five-digit "A10000", because Padding never truncates.
            Padding(mNumber, mCode)
            mCode = mAlpha & mCode

            ' The first query skipped codes with ORIGINAL_SYSTEM_AC set, so the candidate is
            ' checked against every ACCCODEMAST code before it is used, and a taken one steps on to
            ' the next code. The loop runs at most once per code found for this letter; a code
            ' stepped to on the last pass is not checked here, and ADD refuses it if it is taken.
            For i As Int16 = 0 To (mCodeDs.Tables(0).Rows.Count - 1)
                mSql = "select acc_code from acccodemast where acc_code = '" & Strings.Replace(mCode, "'", "''") & "'"
                mPtCDDs = GetDataSet_FROM_CURRENT_SESSION(mSql, mErrormsg)
                If Trim(mErrormsg).ToUpper <> "" Then
                    Err.Raise(999, 111, mErrormsg)
                    Return ""
                End If
                If mPtCDDs.Tables(0).Rows.Count > 0 Then
                    mCode = GenerateNewRefNo(mCode)
                    mPtCD = mCode
                Else
                    mPtCD = mCode
                    Exit For
                End If
            Next
        End If

        ' Returns the first candidate found free, or the last stepped-to code if every checked
        ' candidate was taken.
        Return mPtCD
    End Function

    ''' <summary>
    ''' Left-pads Num with zeros to four digits and both writes the result into RetString and
    ''' returns it, e.g. 7 gives "0007" and 42 gives "0042".
    ''' </summary>
    Function Padding(ByVal Num As Integer, ByRef RetString As String)
        If Num < 10 Then
            ' Str puts a leading space before a non-negative number, so Trim is needed before the
            ' zeros are added.
            RetString = "000" & Trim(Str(Num))
        Else
            If Num < 100 Then
                RetString = "00" & Trim(Str(Num))
            Else
                If Num < 1000 Then
                    RetString = "0" & Trim(Str(Num))
                Else
                    ' Numbers of 1000 and more are used as they stand, so 12345 stays "12345".
                    RetString = Trim(Str(Num))
                End If
            End If
        End If

        Return RetString
    End Function

    ''' <summary>
    ''' Builds an empty PtMast DataSet whose single table, also named PtMast, lists every
    ''' party-master field with its .NET type. It hands the set back through X_PtMast_DS, writes the
    ''' data and the schema to the two given file paths, and returns the data as an XML string.
    ''' </summary>
    Function M_Proc_PtMast_DataSet(ByRef X_Schema As String, ByRef Xpmldata As String, ByVal X_Add_data As Boolean, ByVal xml_data_name As String, ByVal xml_schema_name As String, _
                                   ByRef X_PtMast_DS As DataSet) As String
        Dim mXMLDataName As String
        Dim mXMLSchemaName As String
        mXMLDataName = xml_data_name
        mXMLSchemaName = xml_schema_name

        ' The DataSet and table names become the root and row element names in the written XML, so
        ' readers of these files depend on them.
        Dim mPtMast_DS As New DataSet("PtMast")
        Dim mPtMast_Tbl As New DataTable("PtMast")
        Dim mPtMast_Col As DataColumn

        'Create the Column inside the table 
        mPtMast_Col = New DataColumn("DEVICE_ID", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("REQUEST", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("party_cd", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("FOR_ACC_CODE", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("party_nm", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("Alias_Name", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("po_box_no", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("addl1", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("addl2", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("addl3", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("city", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("state", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("country", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("contact_person", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("Cust_Grp_Name", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("res_phone", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("off_phone", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("fax_no", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("email_no", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("mobile_no", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("Ref_Code_Given_By_Cust", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("ACC_TYPE", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("excise_no", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("cst_no", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("payterm_cd", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("CODE_GEN_BY", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        ' Most columns are String. The numeric and date types set here (op_val Double;
        ' Due_Period_Days, Credit_Limit and Sale_Executive_ID Integer; DOB and C_Date Date) are
        ' recorded in the schema file, and values for these columns must convert to those types.
        mPtMast_Col = New DataColumn("op_val", GetType(Double))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("USER_NAME", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)


        mPtMast_Col = New DataColumn("Due_Period_Days", GetType(Integer))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("Credit_Limit", GetType(Integer))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)


        mPtMast_Col = New DataColumn("Active_InActive", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("common", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("Branch_Code", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("Sale_Executive_ID", GetType(Integer))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("Credit_Days_Lock", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("GST_NO", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        mPtMast_Col = New DataColumn("Nationality", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("DOB", GetType(Date))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("C_Date", GetType(Date))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("Gender", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("POS_Branch_Name", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)
        mPtMast_Col = New DataColumn("POS_Sales_Executive", GetType(String))
        mPtMast_Tbl.Columns.Add(mPtMast_Col)

        ' With X_Add_data set, one sample row with only DEVICE_ID filled is added, so the XML
        ' files show a row element and not just the empty set.
        If X_Add_data = True Then
            Dim mPtMast_row As DataRow
            mPtMast_row = mPtMast_Tbl.NewRow
            mPtMast_row("DEVICE_ID") = "TEST"
            mPtMast_Tbl.Rows.Add(mPtMast_row)
        End If
        ' The table must be added before writing, otherwise WriteXml and WriteXmlSchema would emit
        ' an empty DataSet.
        mPtMast_DS.Tables.Add(mPtMast_Tbl)

        X_PtMast_DS = mPtMast_DS
        ' WriteXml and WriteXmlSchema create or overwrite the files at the given paths on every
        ' call.
        mPtMast_DS.WriteXml(mXMLDataName)
        mPtMast_DS.WriteXmlSchema(mXMLSchemaName)

        ' GetXml returns the data without the schema; without the sample row it holds little more
        ' than the empty PtMast element.
        M_Proc_PtMast_DataSet = mPtMast_DS.GetXml
    End Function

    ''' <summary>
    ''' Serialises each table as a JSON property named after the table whose value is an array of
    ''' rows, each row being a plain array of values in column order with no column names. The
    ''' result is the JSON string.
    ''' </summary>
    Function DataSetToJSON(ByVal ds As DataSet) As Object
        Dim dict As New Dictionary(Of String, Object)()
        For Each dt As DataTable In ds.Tables
            ' For an empty table the upper bound is -1, which creates a zero-length array, so the
            ' table still appears as [].
            Dim arr(dt.Rows.Count - 1) As Object
            For i As Integer = 0 To dt.Rows.Count - 1
                arr(i) = dt.Rows(i).ItemArray
            Next
            ' Table names become dictionary keys, so two tables with the same TableName would make
            ' Add throw.
            dict.Add(dt.TableName, arr)
        Next
        Return Jsonconvert.SerializeObject(dict)
    End Function
    ''' <summary>
    ''' Returns the same header and line data as the DataSet method below, serialised with
    ''' DataSetToJSON into {"GIISHEAD":[...],"GIISFTR":[...]}.
    ''' </summary>
    Function Get_Data_Sale_SaleRet_Pur_PurRet_JSON(ByVal x_GiRefNo As String, ByVal X_Type As String, ByVal X_TType As String) As Object

        Dim mSql As String = ""
        Dim mDataSet As DataSet

        mDataSet = Get_Data_Sale_SaleRet_Pur_PurRet_Dataset(x_GiRefNo, X_Type, X_TType)

        Return DataSetToJSON(mDataSet)
    End Function
    ''' <summary>
    ''' Reads one document by reference number, type and TTYPE_CD into a new DataSet with table 0
    ''' named GIISHEAD (header columns) and table 1 named GIISFTR (line items). M_MS_Access_Database
    ''' and M_MS_Sql_Database choose the SQL dialect.
    ''' </summary>
    Public Function Get_Data_Sale_SaleRet_Pur_PurRet_Dataset(ByVal x_GiRefNo As String, ByVal X_Type As String, ByVal X_TType As String) As DataSet
        Dim mSql As String = ""

        Dim mDs As New DataSet
        Dim mDs2 As New DataSet


        Dim mErrormsg = ""
        Dim mRefcode = ""

        ' The two dialect branches select the same columns; only the date formatting and the null
        ' replacement for KOT_NO differ.
        If M_MS_Access_Database = True Then
            mSql = "select ref_no"
            mSql = mSql & ",ref_date"
            mSql = mSql & ",a.party_cd"
            mSql = mSql & ",a.remark"
            mSql = mSql & ",acc_code_desc"
            mSql = mSql & ",table_no"
            mSql = mSql & ",NOS_PERSON"
            mSql = mSql & ",Currency_Short_Name"
            mSql = mSql & ",Curr_Conv_Fac"
            mSql = mSql & ",EXTR_RATE_MULTIPAL"
            mSql = mSql & ",Discount"
            mSql = mSql & ",Party_Ref_No"
            ' Access formats Party_Ref_Date as dd/mm/yyyy, while the SQL Server branch uses
            ' CONVERT style 105 (dd-mm-yyyy), so PartyRefDate text differs by database.
            mSql = mSql & ",format(Party_Ref_Date,'dd/mm/yyyy') as PartyRefDate"
            mSql = mSql & ",Discount_Amount"
            mSql = mSql & ",pay_type"
            mSql = mSql & ",post"
            mSql = mSql & ",DUE_DATE"
            mSql = mSql & ",a.Due_Period_Days"
            mSql = mSql & ",BuyerPo_And_Date"
            mSql = mSql & ",Other_Ref"
            mSql = mSql & ",c.active_inactive"
            mSql = mSql & ",a.cash_party_nm"
            mSql = mSql & ",OPTICAL_REGULAR"
            mSql = mSql & ",Cost_Center_Code"
            mSql = mSql & ",Pay_Cash_Bank"
            mSql = mSql & ",gst_amt "
            mSql = mSql & ",VAT_OPTION"
            mSql = mSql & ",gst_amt2 "
            mSql = mSql & ",TRN"
            mSql = mSql & ",TOTAL_VALUE"
            mSql = mSql & ",TOTAL_VALUE_BASIC_CURRENCY"
            ' Correlated subqueries look up the party name for both party_cd and DEBIT_CREDIT_TO;
            ' each gives NULL when ptmast has no matching party.
            mSql = mSql & ",(select party_nm from ptmast where party_cd = a.party_cd) as [PartyName]"
            mSql = mSql & ",(select party_nm from ptmast where party_cd = a.DEBIT_CREDIT_TO) as [DebitCreditTo]"
            mSql = mSql & " from D_giishead a"
            mSql = mSql & " ,acccodemast b"
            mSql = mSql & " ,ptmast c  "
            ' These are inner joins, so a header row is returned only when DEBIT_CREDIT_TO exists
            ' in acccodemast and party_cd exists in ptmast; otherwise GIISHEAD is empty.
            mSql = mSql & " where a.debit_credit_to = b.acc_code "
            mSql = mSql & " and a.party_cd = c.party_cd "
            mSql = mSql & " and ref_no ='" & Strings.Replace(Trim(x_GiRefNo), "'", "''") & "'"
            mSql = mSql & " and type='" & Strings.Replace(Trim(X_Type), "'", "''") & "' "
            mSql = mSql & " and TTYPE_CD='" & Strings.Replace(Trim(X_TType), "'", "''") & "'"
        ElseIf M_MS_Sql_Database = True Then
            mSql = "select ref_no"
            mSql = mSql & ",ref_date "
            mSql = mSql & ",a.party_cd"
            mSql = mSql & ",a.remark"
            mSql = mSql & ",acc_code_desc"
            mSql = mSql & ",table_no"
            mSql = mSql & ",NOS_PERSON"
            mSql = mSql & ",Currency_Short_Name"
            mSql = mSql & ",Curr_Conv_Fac"
            mSql = mSql & ",EXTR_RATE_MULTIPAL"
            mSql = mSql & ",Discount"
            mSql = mSql & ",Party_Ref_No"
            mSql = mSql & ",CONVERT(char(15),Party_Ref_Date,105) as PartyRefDate"
            mSql = mSql & ",Discount_Amount"
            mSql = mSql & ",pay_type"
            mSql = mSql & ",post"
            mSql = mSql & ",DUE_DATE"
            mSql = mSql & ",a.Due_Period_Days"
            mSql = mSql & ",BuyerPo_And_Date"
            mSql = mSql & ",Other_Ref"
            mSql = mSql & ",c.active_inactive"
            mSql = mSql & ",a.cash_party_nm"
            mSql = mSql & ",OPTICAL_REGULAR"
            mSql = mSql & ",Cost_Center_Code"
            mSql = mSql & ",Pay_Cash_Bank"
            mSql = mSql & ",gst_amt "
            mSql = mSql & ",VAT_OPTION"
            mSql = mSql & ",gst_amt2 "
            mSql = mSql & ",TRN"
            mSql = mSql & ",TOTAL_VALUE"
            mSql = mSql & ",TOTAL_VALUE_BASIC_CURRENCY"
            mSql = mSql & ",(select party_nm from ptmast where party_cd = a.party_cd) as [PartyName]"
            mSql = mSql & ",(select party_nm from ptmast where party_cd = a.DEBIT_CREDIT_TO) as [DebitCreditTo]"
            mSql = mSql & " from D_giishead a"
            mSql = mSql & " ,acccodemast b"
            mSql = mSql & " ,ptmast c  "
            mSql = mSql & " where a.debit_credit_to = b.acc_code "
            mSql = mSql & " and a.party_cd = c.party_cd "
            mSql = mSql & " and ref_no ='" & Strings.Replace(Trim(x_GiRefNo), "'", "''") & "'"
            mSql = mSql & " and type='" & Strings.Replace(Trim(X_Type), "'", "''") & "'"
            mSql = mSql & " and TTYPE_CD='" & Strings.Replace(Trim(X_TType), "'", "''") & "'"
        End If

        ' The error message filled in by GetDataSet is not checked here, so Tables(0) is read
        ' straight after the call.
        mDs2 = GetDataSet(mSql, mErrormsg)

        mDs2.Tables(0).Namespace = "GIISHEAD"

        ' A DataTable can belong to only one DataSet, so a copy is added instead of the table from
        ' mDs2.
        mDs.Tables.Add(mDs2.Tables(0).Copy)
        ' Fixed table names let consumers, including the JSON keys, find the header and lines by
        ' name instead of by the query's default name.
        mDs.Tables(0).TableName = "GIISHEAD"

        If M_MS_Access_Database = True Then
            mSql = "select a.item_cd"
            mSql = mSql & ",b.item_desc"
            mSql = mSql & ",a.ENTERED_QTY"
            mSql = mSql & ",a.ENTERED_RATE"
            mSql = mSql & ",a.unit,(b.cl_stk)"
            mSql = mSql & ",a.location"
            ' Null KOT_NO values become a single space; this expression column has no alias, so
            ' its name comes from the provider.
            mSql = mSql & ",IIF(ISNULL(KOT_NO),' ',KOT_NO)"
            mSql = mSql & ",a.AVG_COST"
            mSql = mSql & ",b.Inv_NonInv"
            mSql = mSql & ",LANDED_COST"
            mSql = mSql & ",OVERHEAD_COST_FACTOR"
            mSql = mSql & ",A.ITEM_DESC AS SECDESC"
            mSql = mSql & ",A.Loc_Code"
            mSql = mSql & ",QUOTATION_REF_NO"
            mSql = mSql & ",Ret_Record_No"
            mSql = mSql & ",Batch_No"
            mSql = mSql & ",Mfg_Date"
            mSql = mSql & ",Exp_Date "
            mSql = mSql & ",SALE_PRICE_WITHOUT_VAT"
            mSql = mSql & ",VAT_PERCENTAGE"
            mSql = mSql & ",VAT_RATE"
            mSql = mSql & ",SP_INCLUSIVE_VAT"
            mSql = mSql & ",TAX02_PER"
            mSql = mSql & ",TAX02_AMT"
            mSql = mSql & ",(select LOC_SNAME from loc_master where loc_code = a.loc_code) as [Location_Name]"
            mSql = mSql & ",b.Type_Of_Item"
            mSql = mSql & " from D_giisftr a,itmmast b "
            ' Lines join itmmast as an inner join, so a line whose item_cd is missing from itmmast
            ' is left out of GIISFTR.
            mSql = mSql & " where a.item_cd = b.item_cd "
            mSql = mSql & " and TTYPE_CD='" & Strings.Replace(X_TType, "'", "''") & "'"
            mSql = mSql & " and a.ref_no ='" & Strings.Replace(x_GiRefNo, "'", "''") & "'  "
            mSql = mSql & " and type='" & Strings.Replace(Trim(X_Type), "'", "''") & "'"
            ' Ordering by Record_no keeps the lines in entry order, which is also the row order in
            ' the JSON.
            mSql = mSql & " Order by Record_no "
        ElseIf M_MS_Sql_Database = True Then

            mSql = "select a.item_cd"
            mSql = mSql & ",b.item_desc"
            mSql = mSql & ",a.ENTERED_QTY"
            mSql = mSql & ",a.ENTERED_RATE"
            mSql = mSql & ",a.unit,(b.cl_stk)"
            mSql = mSql & ",a.location"
            mSql = mSql & ",ISNULL(KOT_NO,' ')"
            mSql = mSql & ",a.AVG_COST"
            mSql = mSql & ",b.Inv_NonInv"
            mSql = mSql & ",LANDED_COST"
            mSql = mSql & ",OVERHEAD_COST_FACTOR"
            mSql = mSql & ",A.ITEM_DESC AS SECDESC"
            mSql = mSql & ",A.Loc_Code"
            mSql = mSql & ",QUOTATION_REF_NO"
            mSql = mSql & ",Ret_Record_No"
            mSql = mSql & ",Batch_No"
            mSql = mSql & ",Mfg_Date"
            mSql = mSql & ",Exp_Date "
            mSql = mSql & ",SALE_PRICE_WITHOUT_VAT"
            mSql = mSql & ",VAT_PERCENTAGE"
            mSql = mSql & ",VAT_RATE"
            mSql = mSql & ",SP_INCLUSIVE_VAT"
            mSql = mSql & ",TAX02_PER"
            mSql = mSql & ",TAX02_AMT"
            mSql = mSql & ",(select LOC_SNAME from loc_master where loc_code = a.loc_code) as [Location_Name]"
            mSql = mSql & ",b.Type_Of_Item"
            mSql = mSql & " from D_giisftr a,itmmast b "
            mSql = mSql & " where a.item_cd = b.item_cd "
            mSql = mSql & " and TTYPE_CD='" & Strings.Replace(X_TType, "'", "''") & "'"
            mSql = mSql & " and a.ref_no ='" & Strings.Replace(x_GiRefNo, "'", "''") & "'  "
            mSql = mSql & " and type='" & Strings.Replace(Trim(X_Type), "'", "''") & "'"
            mSql = mSql & " Order by Record_no "
        End If


        mDs2 = GetDataSet(mSql, mErrormsg)

        mDs2.Tables(0).Namespace = "GIISFTR"

        mDs.Tables.Add(mDs2.Tables(0).Copy)
        ' Tables(1) is the lines table only because it was added second, after the header.
        mDs.Tables(1).TableName = "GIISFTR"

        Return mDs

    End Function

    ''' <summary>
    ''' Adds, modifies or deletes one GRP_MASTER record described by the first row of the XML,
    ''' returning True on success. X_Result holds the success or error text in every case.
    ''' </summary>
    Public Function M_Proc_Transaction_Grp_Master(ByVal P_XML As String, _
                                                 ByVal pAction As String, _
                                                 ByRef X_Result As String) As Boolean


        Dim mCodeDs As New DataSet
        Dim mSql As String = ""
        Dim mI As Integer = 0
        Dim mErrormsg As String = ""


        Dim mSqlStr As String = ""
        Dim mCodeSqlStr As String = ""
        Dim mSaleGrp_CodeStr As String = ""
        Dim mItmMast_CodeStr As String = ""
        Dim mGrp_Sname As String = ""
        Dim mGrp1 As String = ""

        ' Input checks return before any connection is opened, so nothing needs rolling back on
        ' these early exits.
        If P_XML.Trim = "" Then
            X_Result = "XML String not provided............!"
            Return False
        End If

        ' Only the exact upper-case words ADD, MODIFY and DELETE, after trimming, pass this check.
        If pAction.Trim <> "ADD" And pAction.Trim <> "MODIFY" And pAction.Trim <> "DELETE" Then
            X_Result = "Action : " & pAction.Trim & " Not Valid   ...........!" & vbCrLf & "Valid : ADD/MODIFY/DELETE"
            Return False
        End If


        Dim mSaleGrp_DS As New DataSet

        ' Only row 0 of table 0 is used; any further rows in the XML are ignored.
        mSaleGrp_DS = M_Proc_XML_TO_DataSet(P_XML)

        If mSaleGrp_DS.Tables(0).Rows.Count = 0 Then
            X_Result = "No Item Found.......!"
            Return False
        End If


        ' A required column that is missing from the XML makes the row indexer throw here, outside
        ' the Try, so that error reaches the caller instead of X_Result.
        If mSaleGrp_DS.Tables(0).Rows(0)("GRP_SNAME").ToString.Trim = "" Then
            X_Result = "Please provide Group Short Name.......!"
            Return False
        End If

        If mSaleGrp_DS.Tables(0).Rows(0)("GRP_NAME").ToString.Trim = "" Then
            X_Result = "Please provide Group Name.......!"
            Return False
        End If

        If mSaleGrp_DS.Tables(0).Rows(0)("FOR_GRP_CD").ToString.Trim = "" Then
            X_Result = "Please provide Under Group Code .......!"
            Return False
        End If
        If mSaleGrp_DS.Tables(0).Rows(0)("GROUP_YN").ToString.Trim = "" Then
            X_Result = "Please provide Group (Y) / Account (N) .......!"
            Return False
        End If
        ' A blank export flag defaults to "N" before it is written by ADD or MODIFY.
        If mSaleGrp_DS.Tables(0).Rows(0)("Export_To_Zen_Cart").ToString.Trim = "" Then
            mSaleGrp_DS.Tables(0).Rows(0)("Export_To_Zen_Cart") = "N"

        End If

        ''''''''''''''''''''''''''''''''''''''''''' OPEN CONNECTION '''''''''''''''''''''''''''''''''''''''''''
        Dim mConStr = BuildSQLConnectionString()
        mOleDBCnn = New OleDbConnection(mConStr)
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        ' The connection, transaction and command are class-level fields shared with other
        ' members, so the command is bound to this connection and transaction before any write.
        mOleDBTransaction = mOleDBCnn.BeginTransaction

        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            Dim mSaleItem_DS As New DataSet
            Dim mSaleGrp_DS1 As New DataSet

            If pAction = "ADD" Then
                ' A new code is GenerateNewRefNo applied to the current maximum GRP_CD in text
                ' order.
                mCodeSqlStr = "SELECT max(GRP_CD) from GRP_MASTER "
                mSaleGrp_DS1 = GetDataSet_FROM_CURRENT_SESSION(mCodeSqlStr, mErrormsg)
                If Trim(mErrormsg).ToUpper <> "" Then
                    Err.Raise(999, "999", mErrormsg)
                End If
                ' On an empty GRP_MASTER, MAX returns one row holding NULL, so ADD raises "Error
                ' while creating Code" instead of creating a first group.
                If IsDBNull(mSaleGrp_DS1.Tables(0).Rows(0)(0)) Then
                    mErrormsg = "Error while creating Code.......!"
                    Err.Raise(999, "999", mErrormsg)
                End If

                mSaleGrp_CodeStr = GenerateNewRefNo(mSaleGrp_DS1.Tables(0).Rows(0)(0).ToString.Trim)
            Else
                ' MODIFY and DELETE act on the GRP_CD given in the XML, so it must not be blank.
                If mSaleGrp_DS.Tables(0).Rows(0)("GRP_CD").ToString.Trim = "" Then
                    mErrormsg = "Please provide Group Code.......!"
                    Err.Raise(999, "999", mErrormsg)
                End If

                mSaleGrp_CodeStr = mSaleGrp_DS.Tables(0).Rows(0)("GRP_CD").ToString.Trim
            End If

            ' The parent group's LEVEL_TEXT is looked up for every action, so even DELETE needs a
            ' FOR_GRP_CD that exists and has a non-blank LEVEL_TEXT.
            mCodeSqlStr = "SELECT LEVEL_TEXT FROM GRP_MASTER WHERE GRP_CD='" & mSaleGrp_DS.Tables(0).Rows(0)("FOR_GRP_CD").ToString.Trim.Replace("'", "''") & "'"
            mSaleGrp_DS1 = GetDataSet_FROM_CURRENT_SESSION(mCodeSqlStr, mErrormsg)
            ' Any query error is reported as the level-text message, replacing the original text.
            If Trim(mErrormsg).ToUpper <> "" Then
                mErrormsg = "Sorry leveltext not found .......!"
                Err.Raise(999, "999", mErrormsg)
            End If

            If mSaleGrp_DS1.Tables(0).Rows.Count = 0 Then
                mErrormsg = "Sorry Uner Group Code not found .......!"
                Err.Raise(999, "999", mErrormsg)
            End If

            If mSaleGrp_DS1.Tables(0).Rows(0)("LEVEL_TEXT").ToString.Trim = "" Then
                mErrormsg = "Sorry leveltext not Blank .......!"
                Err.Raise(999, "999", mErrormsg)
            End If

            mGrp1 = mSaleGrp_DS1.Tables(0).Rows(0)(0).ToString.Trim

            ' A group's LEVEL_TEXT is its parent's LEVEL_TEXT followed by its own code, e.g.
            ' parent "G01" and code "G07" give "G01G07".
            mGrp1 = mGrp1.Trim & mSaleGrp_CodeStr

            If pAction = "DELETE" Then
                ' A group still used by any item in ITMMAST cannot be deleted; the message names
                ' the first item found.
                mCodeSqlStr = "select top 1 GRP_CD,item_cd from ITMMAST where grp_cd='" & mSaleGrp_DS.Tables(0).Rows(0)("GRP_CD").ToString.Trim.Replace("'", "''") & "'"
                mSaleGrp_DS1 = GetDataSet_FROM_CURRENT_SESSION(mCodeSqlStr, mErrormsg)
                If Trim(mErrormsg).ToUpper <> "" Then
                    Err.Raise(999, "999", mErrormsg)
                End If
                If mSaleGrp_DS1.Tables(0).Rows.Count > 0 Then
                    mErrormsg = "Sorry Group Code Found at item code : " & mSaleGrp_DS1.Tables(0).Rows(0)("item_cd").ToString.Trim
                    Err.Raise(999, "999", mErrormsg)
                End If
                mSqlStr = "DELETE FROM GRP_MASTER WHERE GRP_CD='" & mSaleGrp_CodeStr.ToString.Trim.Replace("'", "''") & "'"

                mOleDBCommand.CommandText = mSqlStr
                ' ExecuteNonQuery runs inside the open transaction, so the delete is undone if a
                ' later step raises.
                mOleDBCommand.ExecuteNonQuery()

            End If

            If pAction = "MODIFY" Then
                Dim mCodeStr As String = ""
                ' The short name must stay unique, so another group with the same GRP_SNAME under
                ' a different GRP_CD blocks the change.
                mCodeSqlStr = "SELECT GRP_SNAME FROM GRP_MASTER WHERE GRP_SNAME='" & mSaleGrp_DS.Tables(0).Rows(0)("GRP_SNAME").ToString.Trim.Replace("'", "''") & "' AND GRP_CD <> '" & mSaleGrp_DS.Tables(0).Rows(0)("GRP_CD").ToString.Trim.Replace("'", "''") & "'"
                mSaleGrp_DS1 = GetDataSet_FROM_CURRENT_SESSION(mCodeSqlStr, mErrormsg)
                If Trim(mErrormsg).ToUpper <> "" Then
                    Err.Raise(999, "999", mErrormsg)
                End If
                If mSaleGrp_DS1.Tables(0).Rows.Count > 0 Then
                    Err.Raise(999, "999", "Group Name : " & mSaleGrp_DS.Tables(0).Rows(0)("GRP_SNAME").ToString.Trim & " Already given.........!")
                End If

                mCodeSqlStr = "UPDATE GRP_MASTER SET "
                mCodeSqlStr = mCodeSqlStr & " GRP_SNAME ='" & mSaleGrp_DS.Tables(0).Rows(0)("GRP_SNAME").ToString.Trim.Replace("'", "''") & "'"
                mCodeSqlStr = mCodeSqlStr & ",GRP_NAME ='" & mSaleGrp_DS.Tables(0).Rows(0)("GRP_NAME").ToString.Trim.Replace("'", "''") & "'"
                mCodeSqlStr = mCodeSqlStr & ",GROUP_YN ='" & mSaleGrp_DS.Tables(0).Rows(0)("GROUP_YN").ToString.Trim.Replace("'", "''") & "'"
                ' Both percentages are parsed and printed with the invariant culture, so "12.5"
                ' reaches the SQL as 12.5 whatever the server locale. A blank or non-numeric value
                ' throws, which is caught below and rolls back.
                mCodeSqlStr = mCodeSqlStr & ",Customer_Profit_Percentage =" & Double.Parse(mSaleGrp_DS.Tables(0).Rows(0)("Customer_Profit_Percentage").ToString.Trim, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
                mCodeSqlStr = mCodeSqlStr & ",Delear_Profit_Percentage =" & Double.Parse(mSaleGrp_DS.Tables(0).Rows(0)("Delear_Profit_Percentage").ToString.Trim, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
                mCodeSqlStr = mCodeSqlStr & ",FOR_GRP_CD ='" & mSaleGrp_DS.Tables(0).Rows(0)("FOR_GRP_CD").ToString.Trim.Replace("'", "''") & "'"
                ' MODIFY rewrites LEVEL_TEXT from the current parent, so a change of FOR_GRP_CD
                ' also moves the level path.
                mCodeSqlStr = mCodeSqlStr & ",LEVEL_TEXT ='" & mGrp1.Replace("'", "''") & "'"
                mCodeSqlStr = mCodeSqlStr & ",Export_To_Zen_Cart ='" & mSaleGrp_DS.Tables(0).Rows(0)("Export_To_Zen_Cart").ToString.Trim.Replace("'", "''") & "'"

                mCodeSqlStr = mCodeSqlStr & " WHERE GRP_CD ='" & mSaleGrp_CodeStr.ToString.Trim.Replace("'", "''") & "'"

                mOleDBCommand.CommandText = mCodeSqlStr
                mOleDBCommand.ExecuteNonQuery()

            End If

            If pAction = "ADD" Then
                ' ADD refuses when the GRP_CD given in the XML already exists or when the short
                ' name is already used by any group.
                mCodeSqlStr = "SELECT GRP_CD FROM GRP_MASTER WHERE GRP_CD='" & mSaleGrp_DS.Tables(0).Rows(0)("GRP_CD").ToString.Trim.Replace("'", "''") & "'"
                mSaleGrp_DS1 = GetDataSet_FROM_CURRENT_SESSION(mCodeSqlStr, mErrormsg)
                If Trim(mErrormsg).ToUpper <> "" Then
                    Err.Raise(999, "999", mErrormsg)
                End If
                If mSaleGrp_DS1.Tables(0).Rows.Count > 0 Then
                    Err.Raise(999, "999", "Sorry Group Code already exist....!")
                End If

                mCodeSqlStr = "SELECT GRP_SNAME FROM GRP_MASTER WHERE GRP_SNAME='" & mSaleGrp_DS.Tables(0).Rows(0)("GRP_SNAME").ToString.Trim.Replace("'", "''") & "'"
                mSaleGrp_DS1 = GetDataSet_FROM_CURRENT_SESSION(mCodeSqlStr, mErrormsg)
                If Trim(mErrormsg).ToUpper <> "" Then
                    Err.Raise(999, "999", mErrormsg)
                End If
                If mSaleGrp_DS1.Tables(0).Rows.Count > 0 Then
                    Err.Raise(999, "999", "Sorry Group Name : " & mSaleGrp_DS.Tables(0).Rows(0)("GRP_SNAME").ToString.Trim & "  already exist....!")
                End If


                mCodeSqlStr = "INSERT INTO GRP_MASTER("
                mCodeSqlStr = mCodeSqlStr & " GRP_CD"
                mCodeSqlStr = mCodeSqlStr & ",GRP_SNAME"
                mCodeSqlStr = mCodeSqlStr & ",GRP_NAME"
                mCodeSqlStr = mCodeSqlStr & ",GROUP_YN"
                mCodeSqlStr = mCodeSqlStr & ",FOR_GRP_CD"
                mCodeSqlStr = mCodeSqlStr & ",LEVEL_TEXT"
                mCodeSqlStr = mCodeSqlStr & ",Export_To_Zen_Cart"
                mCodeSqlStr = mCodeSqlStr & ",Customer_Profit_Percentage"
                mCodeSqlStr = mCodeSqlStr & ",Delear_Profit_Percentage"
                mCodeSqlStr = mCodeSqlStr & ") VALUES( "

                ' The inserted code is the generated mSaleGrp_CodeStr, not a GRP_CD from the XML.
                mCodeSqlStr = mCodeSqlStr & "'" & mSaleGrp_CodeStr.Trim.Replace("'", "''") & "'"
                mCodeSqlStr = mCodeSqlStr & ",'" & mSaleGrp_DS.Tables(0).Rows(0)("GRP_SNAME").ToString.Trim.Replace("'", "''") & "'"
                mCodeSqlStr = mCodeSqlStr & ",'" & mSaleGrp_DS.Tables(0).Rows(0)("GRP_NAME").ToString.Trim.Replace("'", "''") & "'"
                mCodeSqlStr = mCodeSqlStr & ",'" & mSaleGrp_DS.Tables(0).Rows(0)("GROUP_YN").ToString.Trim.Replace("'", "''") & "'"

                mCodeSqlStr = mCodeSqlStr & ",'" & mSaleGrp_DS.Tables(0).Rows(0)("FOR_GRP_CD").ToString.Trim.Replace("'", "''") & "'"

                mCodeSqlStr = mCodeSqlStr & ",'" & mGrp1.Replace("'", "''") & "'"
                mCodeSqlStr = mCodeSqlStr & ",'" & mSaleGrp_DS.Tables(0).Rows(0)("Export_To_Zen_Cart").ToString.Trim.Replace("'", "''") & "'"
                mCodeSqlStr = mCodeSqlStr & "," & Double.Parse(mSaleGrp_DS.Tables(0).Rows(0)("Customer_Profit_Percentage").ToString.Trim, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
                mCodeSqlStr = mCodeSqlStr & "," & Double.Parse(mSaleGrp_DS.Tables(0).Rows(0)("Delear_Profit_Percentage").ToString.Trim, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
                mCodeSqlStr = mCodeSqlStr & ")"

                mOleDBCommand.CommandText = mCodeSqlStr
                mOleDBCommand.ExecuteNonQuery()

            End If

        Catch ex As Exception
            ' Every Err.Raise above throws an exception, so all failures inside the Try roll back
            ' the transaction and release the shared command and connection before returning False
            ' with the message.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Dispose()
            X_Result = ex.Message
            Return False
        End Try


        ' The success text is set before Commit, so it is in X_Result even if the commit itself
        ' throws.
        If pAction.Trim = "ADD" Then
            X_Result = "SuccessFully Inserted Data...........!"
        End If
        If pAction.Trim = "MODIFY" Then
            X_Result = "SuccessFully Modified Data...........!"
        End If
        If pAction.Trim = "DELETE" Then
            X_Result = "SuccessFully Deleted Data...........!"
        End If

        ' Commit is reached only after the chosen action's statements have all run without error.
        mOleDBTransaction.Commit()
        mOleDBCommand.Dispose()
        mOleDBCnn.Dispose()

        Return True

    End Function

End Class
