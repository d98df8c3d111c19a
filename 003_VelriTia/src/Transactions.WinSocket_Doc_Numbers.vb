' Answers named action requests that carry a device id and an XML payload, and finds unused
' document reference numbers, by building SQL text and running it through the class's GetDataSet
' and ExecuteSQL helpers. M_Proc_WinSocket_Action first confirms the action is registered. It then
' builds a lookup query whose rows go back as dataset XML, answers a login with a one-row
' Result/Message dataset, or turns an uploaded order into SALE_HEADER/SALE_DETAIL rows for
' M_Proc_Transactions_Sale. M_Proc_Transaction_FI_Itmmast_Location_ONLY inserts or updates item
' price and status per location from XML. The two numbering functions start from
' RefNoRecord.Last_No and step through GenerateNewRefNo until a reference is neither in giishead
' nor recorded as deleted.
Imports Newtonsoft.Json
Imports System.Math
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient

Partial Public Class Transactions

    ''' <summary>
    ''' Builds a quoted SQL string literal. Input already wrapped in single quotes is unwrapped and
    ''' its doubled quotes collapsed first, so the result is the same whether or not the caller
    ''' quoted it: " 'O''Brien' " and "O'Brien" both give 'O''Brien'. A lone "'" is too short to
    ''' unwrap and becomes ''''. An empty string gives two quotes, and Nothing makes Trim throw.
    ''' </summary>
    Private Function M_Proc_Sql_Text_Literal(ByVal X_Value As String) As String
        Dim mValue As String = X_Value.Trim
        If mValue.Length >= 2 AndAlso mValue.StartsWith("'") AndAlso mValue.EndsWith("'") Then
            mValue = mValue.Substring(1, mValue.Length - 2).Replace("''", "'")
        End If
        ' Every remaining quote is doubled so the value cannot close the literal early; feeding
        ' the function its own output returns the same text.
        Return "'" & Replace(mValue, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Inserts or updates FI_Itmmast_location from the first table of the XML, one row per item and
    ''' location. It returns True with a success message only when every row succeeds. On the first
    ''' failing write it returns False with the error text in X_Result, and rows already written
    ''' stay written because no transaction is opened here.
    ''' </summary>
    Public Function M_Proc_Transaction_FI_Itmmast_Location_ONLY(ByVal P_XML As String, ByRef X_Result As String) As Boolean

        Dim mDataset_From_XML As New DataSet
        Dim mDataSet_Temp As New DataSet
        Dim mSqlStr As String = ""
        Dim mSqlStrCmd As String = ""

        mDataset_From_XML = M_Proc_XML_TO_DataSet(P_XML)

        ' An empty table means nothing to write, and the caller gets False rather than the success
        ' message.
        If mDataset_From_XML.Tables(0).Rows.Count = 0 Then
            X_Result = "Record not found to update.........!"
            Return False
        End If

        ' The counter is Int16, so the loop covers at most 32,768 rows before an overflow
        ' exception.
        For mRow_No As Int16 = 0 To mDataset_From_XML.Tables(0).Rows.Count - 1

            ' Existence is keyed on the item and location pair. This query's error text lands in
            ' mSqlStr, which is cleared before each write so only write errors are reported.
            mDataSet_Temp = GetDataSet("select item_cd from FI_Itmmast_location where item_cd='" & Replace(mDataset_From_XML.Tables(0).Rows(mRow_No).Item("ITEM_CD").ToString.Trim, "'", "''") & "' AND LOC_CODE ='" & Replace(mDataset_From_XML.Tables(0).Rows(mRow_No).Item("LOC_CODE").ToString.Trim, "'", "''") & "' ", mSqlStr)

            If mDataSet_Temp.Tables(0).Rows.Count = 0 Then

                mSqlStrCmd = "insert into FI_Itmmast_location(ITEM_CD"
                mSqlStrCmd = mSqlStrCmd & ",LOC_CODE,SALE_PRICE"
                mSqlStrCmd = mSqlStrCmd & ",ACTIVE_INACTIVE)"
                mSqlStrCmd = mSqlStrCmd & " values("

                mSqlStrCmd = mSqlStrCmd & "'" & Replace(mDataset_From_XML.Tables(0).Rows(mRow_No).Item("ITEM_CD").ToString.Trim, "'", "''") & "'"
                mSqlStrCmd = mSqlStrCmd & ",'" & Replace(mDataset_From_XML.Tables(0).Rows(mRow_No).Item("LOC_CODE").ToString.Trim, "'", "''") & "'"
                ' On insert SALE_PRICE is sent as quoted text exactly as received after trimming,
                ' while the update path converts it with Val first.
                mSqlStrCmd = mSqlStrCmd & ",'" & Replace(mDataset_From_XML.Tables(0).Rows(mRow_No).Item("SALE_PRICE").ToString.Trim, "'", "''") & "'"

                ' Only the exact text "False" after trimming marks the row inactive ('0');
                ' "false", "0", an empty value or anything else stores '1'.
                If mDataset_From_XML.Tables(0).Rows(mRow_No).Item("ACTIVE_INACTIVE").ToString.Trim = "False" Then
                    mSqlStrCmd = mSqlStrCmd & ",'0'"
                Else
                    mSqlStrCmd = mSqlStrCmd & ",'1'"
                End If

                mSqlStrCmd = mSqlStrCmd & ")"


                mSqlStr = ""
                ExecuteSQL(mSqlStrCmd, mSqlStr)
                ' A non-empty error from ExecuteSQL stops the whole batch at this row.
                If mSqlStr.Trim <> "" Then
                    X_Result = mSqlStr
                    Return False
                End If

            Else

                mSqlStrCmd = " UPDATE FI_Itmmast_location SET "
                ' Val reads the leading number and ignores the rest, and invariant formatting
                ' keeps a dot as the decimal separator in the SQL: "12.50" becomes 12.5, "12,5"
                ' becomes 12, and non-numeric text becomes 0.
                mSqlStrCmd = mSqlStrCmd & " SALE_PRICE =" & Val(mDataset_From_XML.Tables(0).Rows(mRow_No).Item("SALE_PRICE")).ToString(System.Globalization.CultureInfo.InvariantCulture)

                If mDataset_From_XML.Tables(0).Rows(mRow_No).Item("ACTIVE_INACTIVE").ToString.Trim = "False" Then
                    mSqlStrCmd = mSqlStrCmd & ",ACTIVE_INACTIVE ='0'"
                Else
                    mSqlStrCmd = mSqlStrCmd & ",ACTIVE_INACTIVE ='1'"
                End If

                mSqlStrCmd = mSqlStrCmd & " WHERE ITEM_cD  = '" & Replace(mDataset_From_XML.Tables(0).Rows(mRow_No).Item("ITEM_CD").ToString.Trim, "'", "''") & "'"
                mSqlStrCmd = mSqlStrCmd & " AND   LOC_CODE = '" & Replace(mDataset_From_XML.Tables(0).Rows(mRow_No).Item("LOC_CODE").ToString.Trim, "'", "''") & "'"

                mSqlStr = ""
                ExecuteSQL(mSqlStrCmd, mSqlStr)
                If mSqlStr.Trim <> "" Then
                    X_Result = mSqlStr
                    Return False
                End If

            End If

        Next

        X_Result = "SuccessFully Updated...........!"
        Return True

    End Function


    ''' <summary>
    ''' Dispatches one device request by action name. Lookup actions only set mSqlStr, and one
    ''' shared block then runs it and returns the rows in X_Result_DS and as XML in X_Result_String.
    ''' RQ_LOGIN and RQ_UPLOAD_ORDER build their own one-row Result/Message replies, and
    ''' prefix-matched actions fill only X_Result_DS. An action that sets no query and matches no
    ''' later branch reaches the final Return True with both ByRef results untouched.
    ''' </summary>
    Public Function M_Proc_WinSocket_Action(ByVal X_Action As String,
                                                       ByVal X_User_Name As String,
                                                       ByVal X_Device_Type As String,
                                                       ByVal X_Device_ID As String,
                                                       ByRef X_Result_String As String,
                                                       ByRef X_Result_DS As DataSet, ByVal pXML As String) As Boolean

        Dim mSqlStr As String = ""
        Dim mErrorString As String = ""
        Dim mSplitCommand() As String
        Dim mDataSet_Temp As New DataSet

        Dim mDataset_From_XML As New DataSet


        'Action code for allowing only registered action request 
        mSqlStr = "select Request from SockRequestMaster where Request ='" & Replace(X_Action, "'", "''") & "'"
        ' Any action not stored in SockRequestMaster is refused before other queries run. A lookup
        ' error is returned as the result text.
        mDataSet_Temp = GetDataSet(mSqlStr, mErrorString)
        If mErrorString.Trim <> "" Then
            X_Result_String = mErrorString
            Return False

        End If

        If mDataSet_Temp.Tables(0).Rows.Count = 0 Then
            X_Result_String = "Request : " & X_Action & " Not registered in Table : SockRequestMaster "
            Return False
        End If

        mSqlStr = ""

        '        Start Action REQUEST SQL COMMAND

        If X_Action = "RQ_LKP_SQL_COMMAND" Then

            mDataset_From_XML = M_Proc_XML_TO_DataSet(pXML)
            ' The SQL_COMMAND text of the first SOCK_DATA row holds a keyword plus its argument.
            ' Removing the keyword leaves the item code, e.g. "SockGetItemSOHDetail A100" gives
            ' A100.
            If InStr(mDataset_From_XML.Tables("SOCK_DATA").Rows(0).Item("SQL_COMMAND").ToString.Trim, "SockGetItemSOHDetail") > 0 Then
                Dim mItemCode As String = Replace(mDataset_From_XML.Tables("SOCK_DATA").Rows(0).Item("SQL_COMMAND").ToString.Trim, "SockGetItemSOHDetail", "").Trim
                ' Stock per location comes from tbl_stkitems joined to LOC_MASTER. CL_STK fills
                ' both AQty and CQty, and RQty is a constant 0.
                mSqlStr = " Select LOC_sname as Locn "
                mSqlStr = mSqlStr & ",SELL_PR1 as Price"
                mSqlStr = mSqlStr & ",CL_STK  As AQty"
                mSqlStr = mSqlStr & ",CL_STK  As CQty"
                mSqlStr = mSqlStr & ",0 as RQty "
                mSqlStr = mSqlStr & " from tbl_stkitems a "
                mSqlStr = mSqlStr & " ,LOC_MASTER b "
                mSqlStr = mSqlStr & " where a.loc_code = b.loc_code"
                mSqlStr = mSqlStr & " and Item_cd=" & M_Proc_Sql_Text_Literal(mItemCode)
            End If

            ' If both keywords appear, this second query replaces the first because it overwrites
            ' mSqlStr.
            If InStr(mDataset_From_XML.Tables("SOCK_DATA").Rows(0).Item("SQL_COMMAND").ToString.Trim, "SP_GET_LAST_PRICE_FOR_PDT") > 0 Then

                Dim mTemp_String As String = Replace(mDataset_From_XML.Tables("SOCK_DATA").Rows(0).Item("SQL_COMMAND").ToString.Trim, "SP_GET_LAST_PRICE_FOR_PDT", "").Trim
                ' Arguments after the keyword are comma-separated, and the item code is the second
                ' one. "SP_GET_LAST_PRICE_FOR_PDT C01,A100" leaves "C01,A100", so mParameter(1) is
                ' A100; with no comma mParameter(1) is out of range and an exception is thrown.
                Dim mParameter() As String = mTemp_String.Split(",")
                mSqlStr = "select SALE_PRICE,SALE_PRICE2,SALE_PRICE3 from itmmast where item_cd=" & M_Proc_Sql_Text_Literal(mParameter(1))
            End If


        End If

        'End Action REQUEST SQL COMMAND

        '''''''''''''''''''Action 
        If X_Action = "RQ_DWN_ITEM_MASTER" Then

            ' On SQL Server the code and description are trimmed in the query and keep their
            ' column names through the aliases; other databases get the raw columns.
            If M_MS_Sql_Database Then
                mSqlStr = " SELECT   ltrim(rtrim(item_cd)) as [item_cd]"
                mSqlStr = mSqlStr & ",ltrim(rtrim(ITEM_DESC)) as [ITEM_DESC] "

            Else
                mSqlStr = " SELECT   item_cd"
                mSqlStr = mSqlStr & ",ITEM_DESC  "

            End If
            mSqlStr = mSqlStr & " FROM  ITMMAST"

            mSqlStr = mSqlStr & " Where Active_Inactive = 'A'"


        End If

        ' Only active debtor parties are returned, sorted by name and renamed to PARTY_NAME and
        ' PARTY_CODE.
        If X_Action = "RQ_DWN_PARTY_MASTER" Then

            mSqlStr = "select party_nm as [PARTY_NAME],PARTY_CD as PARTY_CODE "
            mSqlStr = mSqlStr & " from ptmast  where acc_type='DEBITOR' "
            mSqlStr = mSqlStr & " and Active_Inactive='A' "
            mSqlStr = mSqlStr & " order by PARTY_NM "
        End If

        If X_Action = "RQ_DWN_SLS_EXEC" Then

            mSqlStr = "select SalePer_Id AS [EXE_CODE],SalePer_Name AS [EXE_NAME] from SalesExecutavieMast "
            mSqlStr = mSqlStr & " order by SalePer_Name "
        End If

        If X_Action = "RQ_DWN_USER_MASTER" Then

            mSqlStr = " select USER_NAME as UserName,PASS_WORD as [Password] "
            mSqlStr = mSqlStr & "  from USERMAST"

        End If

        If X_Action = "RQ_DWN_GIIS_HEADER" Then
            'Currently for Testing Purpos, Returns Dummy Records

            mSqlStr = " select DOC_NO as GIIS_DOC_NO"
            mSqlStr = mSqlStr & ",REF_dATE as GIIS_DOC_DATE"
            mSqlStr = mSqlStr & ",'Test' CASH_ACC_NAME"
            mSqlStr = mSqlStr & ",1 as ACC_CODE"
            mSqlStr = mSqlStr & ",1 as EXE_CODE"
            mSqlStr = mSqlStr & ",1 as DISCOUNT_AMT"
            mSqlStr = mSqlStr & ",10 as TOTAL_VALUE"
            mSqlStr = mSqlStr & ",'Dummy' as REMARK"
            mSqlStr = mSqlStr & ",'N' as Status"

        End If

        If X_Action = "RQ_DWN_GIIS_DETAIL" Then

        End If

        ' Shared execution for every action that set mSqlStr above. A query error, or zero rows in
        ' the first table, returns False with a message; otherwise the whole dataset is serialised
        ' with GetXml.
        If mSqlStr.Trim <> "" Then
            X_Result_DS = GetDataSet(mSqlStr, mErrorString)
            If mErrorString.Trim <> "" Then
                X_Result_String = mErrorString
                Return False
            End If

            If X_Result_DS.Tables(0).Rows.Count = 0 Then
                X_Result_String = "Record not available for Request : " & X_Action & "  .......!"
                Return False
            End If

            X_Result_String = X_Result_DS.GetXml

            Return True

        End If


        '''''''''''''''''''Action Login
        If X_Action = "RQ_LOGIN" Then

            ' Login reads USER_NAME and PASSWORD from the first SOCK_DATA row, and the stored
            ' password is compared with the supplied one after trimming both.
            mDataset_From_XML = M_Proc_XML_TO_DataSet(pXML)
            mSqlStr = "select user_name,pass_word from usermast "
            mSqlStr = mSqlStr & " where user_name = '" & Replace(mDataset_From_XML.Tables("SOCK_DATA").Rows(0).Item("USER_NAME").ToString.Trim, "'", "''") & "'"

            mDataSet_Temp = GetDataSet(mSqlStr, mErrorString)
            If mErrorString.Trim <> "" Then
                ' Each outcome becomes a constant one-row select, so the reply has the same
                ' Result/Message dataset shape as the upload replies. The error text has its
                ' quotes doubled to fit inside the literal.
                mSqlStr = "select 0 as Result,'" & Replace(mErrorString, "'", "''") & "' as Message"
            ElseIf mDataSet_Temp.Tables(0).Rows.Count = 0 Then
                mSqlStr = "select 0 as Result,'User Not Available........' as Message"
            Else
                If mDataSet_Temp.Tables(0).Rows(0).Item("PASS_WORD").ToString.Trim = mDataset_From_XML.Tables("SOCK_DATA").Rows(0).Item("PASSWORD").ToString.Trim Then
                    mSqlStr = "select 1 as Result,'Successfully login........' as Message"
                Else
                    mSqlStr = "select 0 as Result,'Sorry invalid password........' as Message"
                End If
            End If

            X_Result_DS = GetDataSet(mSqlStr, mErrorString)
            X_Result_String = X_Result_DS.GetXml

            ' Returns True for every login outcome, failures included; success is read from the
            ' Result column.
            Return True

        End If


        If X_Action = "RQ_UPLOAD_ORDER" Then

            Dim mDataSet As New DataSet
            Dim mRowNo As Int16



            Try

                Dim mXMLTemplate As String
                ' The code below adds rows to mDataSet.Tables("SALE_HEADER") and ("SALE_DETAIL"),
                ' so this call must leave both tables in mDataSet.
                mXMLTemplate = M_Proc_Sale_Transaction_XML_Template("11a", "11b", False, "11c", "11d", mDataSet, "SALE")

                mDataset_From_XML = M_Proc_XML_TO_DataSet(pXML)

                Dim mDataSet_PDTSetting As New DataSet
                ' The device's PDT_TO_PC_SETTING row supplies the cost centre, transaction type,
                ' debit/credit party, currency, branch and stock location used below. Only the
                ' first matching row is read.
                mDataSet_PDTSetting = GetDataSet("select * from PDT_TO_PC_SETTING where DEVICE_ID= '" & Replace(mDataset_From_XML.Tables("SOCK_DATA").Rows(0).Item("DEVICE_ID").ToString.Trim, "'", "''") & "'", mErrorString)

                ' A missing device setting, an empty header or empty details each produce a Result
                ' 0 reply and a False return.
                If mDataSet_PDTSetting.Tables(0).Rows.Count = 0 Then
                    X_Result_DS = GetDataSet("select 0 as [Result], 'Device Id : " & Replace(mDataset_From_XML.Tables("SOCK_DATA").Rows(0).Item("DEVICE_ID").ToString.Trim, "'", "''") & " not define at Table : PDT_TO_PC_SETTING' as [Message]", mErrorString)
                    X_Result_String = X_Result_DS.GetXml
                    Return False
                End If


                ' If the XML has no ORDER_HEADER or ORDER_DETAIL table at all, Tables returns
                ' Nothing. The resulting exception is answered by the Catch block with Result 0.
                If mDataset_From_XML.Tables("ORDER_HEADER").Rows.Count = 0 Then
                    mSqlStr = "select 0 as [Result],'Header Information not found...!'  as [Message]"

                    X_Result_DS = GetDataSet(mSqlStr, mErrorString)
                    X_Result_String = X_Result_DS.GetXml

                    Return False

                End If



                If mDataset_From_XML.Tables("ORDER_DETAIL").Rows.Count = 0 Then
                    mSqlStr = "select 0 as [Result],'Detail Information not found...!'  as [Message]"

                    X_Result_DS = GetDataSet(mSqlStr, mErrorString)
                    X_Result_String = X_Result_DS.GetXml

                    Return False

                End If

                Dim mNewRow As DataRow

                ' One SALE_HEADER row is built from the first ORDER_HEADER row only; any further
                ' header rows are ignored.
                mNewRow = mDataSet.Tables("SALE_HEADER").NewRow

                mNewRow.Item("DEVICE_ID") = mDataset_From_XML.Tables("ORDER_HEADER").Rows(0).Item("DEVICE_ID").ToString
                ' Codes from the device and the settings row are turned into names through the
                ' master lookup helpers before being stored.
                mNewRow.Item("COST_SNAME") = M_Proc_COSTCENTER_MASTER(mDataSet_PDTSetting.Tables(0).Rows(0).Item("Cost_Center_Code").ToString.Trim, "", False)
                mNewRow.Item("TTYPE_CD") = mDataSet_PDTSetting.Tables(0).Rows(0).Item("TTYPE_CD").ToString.Trim
                mNewRow.Item("TYPE") = "S"
                mNewRow.Item("REF_NO") = ""
                ' GIIS_DOC_DATE may arrive as XML date-time text. Only the part before "T" is
                ' parsed with CDate and reformatted as dd-MMM-yyyy, and an unparseable value
                ' throws into the Catch. DUE_DATE gets the same date, matching DUE_PERIOD_DAYS of
                ' 0.
                mNewRow.Item("REF_DATE") = Format(CDate(mDataset_From_XML.Tables("ORDER_HEADER").Rows(0).Item("GIIS_DOC_DATE").ToString.Trim.Split("T")(0)), "dd-MMM-yyyy")
                mNewRow.Item("DUE_DATE") = Format(CDate(mDataset_From_XML.Tables("ORDER_HEADER").Rows(0).Item("GIIS_DOC_DATE").ToString.Trim.Split("T")(0)), "dd-MMM-yyyy")
                mNewRow.Item("PARTY_NM") = M_Proc_PTMAST("", mDataset_From_XML.Tables("ORDER_HEADER").Rows(0).Item("ACC_CODE").ToString.Trim, False).Trim
                mNewRow.Item("DEBIT_CREDIT_NAME") = M_Proc_PTMAST("", mDataSet_PDTSetting.Tables(0).Rows(0).Item("DEBIT_CREDIT_TO").ToString.Trim, False)
                mNewRow.Item("CURRENCY_SHORT_NAME") = mDataSet_PDTSetting.Tables(0).Rows(0).Item("Currency_Short_Name").ToString.Trim
                mNewRow.Item("PAY_CASH_BANK_AMOUNT") = 0
                mNewRow.Item("OPTICAL_REGULAR") = "Regular"
                mNewRow.Item("CURR_CONV_FAC") = mDataSet_PDTSetting.Tables(0).Rows(0).Item("Curr_Conv_Fac").ToString.Trim
                mNewRow.Item("DISCOUNT") = 0
                ' Val turns a non-numeric discount into 0.
                mNewRow.Item("DISCOUNT_AMOUNT") = Val(mDataset_From_XML.Tables("ORDER_HEADER").Rows(0).Item("DISCOUNT_AMT").ToString())
                mNewRow.Item("REMARK") = ""
                mNewRow.Item("EXTR_RATE_MULTIPAL") = 1
                mNewRow.Item("TOTAL_VALUE") = 0
                mNewRow.Item("CLEARED_AMOUNT") = 0
                mNewRow.Item("DUE_PERIOD_DAYS") = 0
                mNewRow.Item("SALEPER_NAME") = M_Proc_SalesExecutavieMast(mDataset_From_XML.Tables("ORDER_HEADER").Rows(0).Item("EXE_CODE").ToString, "", False)
                mNewRow.Item("SALE_EXE_COMM_PER") = 0
                mNewRow.Item("OTHER_REF") = ""
                mNewRow.Item("VESSEL_FLLIGHT_NO") = ""
                mNewRow.Item("PORT_OF_LOADING") = ""
                mNewRow.Item("PORT_OF_DISCHARGE") = ""
                mNewRow.Item("FINAL_DESTINATION") = ""
                mNewRow.Item("COUNTRY_ORIGIN_GOODS") = ""
                mNewRow.Item("OTHER_CHARGE") = 0
                mNewRow.Item("BUYERPO_AND_DATE") = "01-Dec-2013"
                mNewRow.Item("SALE_EXE_CREDIT_CD") = ""
                mNewRow.Item("SALE_EXE_DEBIT_CD") = ""
                mNewRow.Item("USER_NAME") = mDataset_From_XML.Tables("SOCK_DATA").Rows(0).Item("USER_NAME").ToString.Trim
                mNewRow.Item("PAY_TYPE") = "Credit"
                mNewRow.Item("CASH_PARTY_NM") = mDataset_From_XML.Tables("ORDER_HEADER").Rows(0).Item("CASH_ACC_NAME").ToString.Trim
                mNewRow.Item("POST") = "N"
                mNewRow.Item("PAY_CASH_BANK") = "None"

                mNewRow.Item("BRANCH_SNAME") = M_Proc_TBL_BRANCH_MASTER(mDataSet_PDTSetting.Tables(0).Rows(0).Item("BRANCH_CODE").ToString, "", False)
                mNewRow.Item("TOTAL_VALUE_BASIC_CURRENCY") = 0
                mNewRow.Item("SALE_EXE_COMM_AMT") = 0
                mNewRow.Item("EXPORTER_REF") = ""
                mNewRow.Item("TERMS_OF_PAYMENT") = ""
                mNewRow.Item("BUYERPO_DATE") = "01-Dec-2000"
                mNewRow.Item("COURIER_CODE") = "None"
                mNewRow.Item("COURIER_CONSIGNEE_NO") = ""

                mNewRow.Item("W_R") = "R"
                mNewRow.Item("COUNTRY_FINAL_DESTINATION") = ""
                mNewRow.Item("BILL_OF_LAD_NO") = "R"
                mNewRow.Item("GST_AMT") = 0
                mNewRow.Item("GST_AMT_SETTLE") = 0
                mNewRow.Item("PRINT_DISCOUNT_Y_N") = "Y"

                mDataSet.Tables("SALE_HEADER").Rows.Add(mNewRow)

                '''''''''''''''' Detail Part Start here'''''''''''''''

                For mRowNo = 0 To mDataset_From_XML.Tables("ORDER_DETAIL").Rows.Count - 1

                    Dim mNewRowDetail As DataRow

                    mNewRowDetail = mDataSet.Tables("SALE_DETAIL").NewRow

                    mNewRowDetail.Item("ITEM_CD") = mDataset_From_XML.Tables("ORDER_DETAIL").Rows(mRowNo).Item("ITEM_CD").ToString.Trim
                    ' RECORD_NO carries the SYS_ID sent by the device for that line.
                    mNewRowDetail.Item("RECORD_NO") = mDataset_From_XML.Tables("ORDER_DETAIL").Rows(mRowNo).Item("SYS_ID").ToString.Trim

                    mNewRowDetail.Item("LOC_SNAME") = M_Proc_LOC_MASTER(mDataSet_PDTSetting.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim, "", False).Trim
                    mNewRowDetail.Item("ENTERED_QTY") = mDataset_From_XML.Tables("ORDER_DETAIL").Rows(mRowNo).Item("ENTERED_QTY")
                    mNewRowDetail.Item("ENTERED_RATE") = mDataset_From_XML.Tables("ORDER_DETAIL").Rows(mRowNo).Item("ENTERED_PRICE")
                    mNewRowDetail.Item("UNIT_CONV_FAC") = 1
                    ' The unit comes from the item master with a conversion factor of 1, so
                    ' ENTERED_QTY is taken as already being in that unit.
                    mNewRowDetail.Item("UNIT") = M_Proc_ITMMAST_GET_UNIT_FROM_CODE(mNewRowDetail.Item("ITEM_CD").ToString.Trim, False)
                    mNewRowDetail.Item("CURRENCY_RATE") = 1
                    mNewRowDetail.Item("ITEM_DESC") = mDataset_From_XML.Tables("ORDER_DETAIL").Rows(mRowNo).Item("ITEM_DESC").ToString.Trim
                    mNewRowDetail.Item("REMARK_MEMO_GIISFTR") = mDataset_From_XML.Tables("ORDER_DETAIL").Rows(mRowNo).Item("ITEM_DESC").ToString.Trim

                    mDataSet.Tables("SALE_DETAIL").Rows.Add(mNewRowDetail)

                Next

                ' The assembled dataset is passed on as XML. mErrorString is reset so it holds
                ' only what M_Proc_Transactions_Sale reports.
                mSqlStr = mDataSet.GetXml
                mErrorString = ""

                Dim mVoucher_No As String = ""

                ' Posting uses mode "ADD", and the text the call leaves in mErrorString becomes
                ' the Message on both success (Result 1) and failure (Result 0). The select text
                ' is built before GetDataSet runs, so reusing mErrorString as its error output
                ' does not change the message.
                If M_Proc_Transactions_Sale("ADD", mSqlStr, mDataset_From_XML.Tables("SOCK_DATA").Rows(0).Item("DEVICE_ID").ToString.Trim, "PDT", "PDT", "SA", mVoucher_No, mErrorString) Then
                    X_Result_DS = GetDataSet("select 1 as [Result] ,'" & Replace(mErrorString, "'", "''") & "' as [Message]", mErrorString)
                    X_Result_String = X_Result_DS.GetXml
                Else
                    X_Result_DS = GetDataSet("select 0 as [Result] ,'" & Replace(mErrorString, "'", "''") & "' as [Message]", mErrorString)
                    X_Result_String = X_Result_DS.GetXml
                    Return False
                End If

                Return True


            Catch ex As Exception
                ' Any exception in the upload path becomes a Result 0 reply carrying the exception
                ' message with its quotes doubled. This includes a missing table, a bad date or a
                ' bad index.
                mSqlStr = Replace(ex.Message, "'", "''")
                mSqlStr = "select 0 as [Result],'" & mSqlStr & "' as [Message]"

                X_Result_DS = GetDataSet(mSqlStr, mErrorString)
                X_Result_String = X_Result_DS.GetXml

                Return False
            End Try


        End If

        ' The action is matched on its upper-cased, trimmed prefix, but it must still have passed
        ' the SockRequestMaster check. Only X_Result_DS is filled, and success ends at the final
        ' Return True.
        If Mid(X_Action.Trim.ToUpper, 1, 14) = "DOWNLOAD ITEMS" Then

            ' TOP limits the reply to the first 50 items in item-code order.
            mSqlStr = "select TOP 50 item_cd,item_desc from itmmast order by item_cd"

            X_Result_DS = GetDataSet(mSqlStr, mErrorString)
            If mErrorString.Trim <> "" Then
                X_Result_String = mErrorString
                Return False
            End If

        End If

        If Mid(X_Action.Trim.ToUpper, 1, 10) = "VIEW STOCK" Then

            ' The item code is the text after the first "|": "VIEW STOCK|A100" gives A100. Without
            ' a "|", mSplitCommand(1) is out of range, and with no Try here the exception reaches
            ' the caller.
            mSplitCommand = X_Action.Split("|")
            mSqlStr = "select a.item_cd,a.item_desc,c.loc_sname,b.cl_stk from  itmmast a"
            mSqlStr = mSqlStr & " ,tbl_stkitems b"
            mSqlStr = mSqlStr & " ,loc_master c "
            mSqlStr = mSqlStr & " where a.item_cd=b.item_Cd "
            mSqlStr = mSqlStr & " and b.loc_code = c.loc_code "
            mSqlStr = mSqlStr & " and a.item_cd = '" & Replace(mSplitCommand(1).Trim, "'", "''") & "'"
            X_Result_DS = GetDataSet(mSqlStr, mErrorString)
            If mErrorString.Trim <> "" Then
                X_Result_String = mErrorString
                Return False
            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns in X_New_Ref_no a reference for type X_Ttype_Cd that is not in giishead and has no
    ''' deletion record in GIISHEAD_HS. With an empty X_Ref_No the first candidate is
    ''' GenerateNewRefNo applied to RefNoRecord.Last_No; otherwise X_Ref_No itself is checked first.
    ''' </summary>
    Public Function GET_NEW_DOC_NO_FROM_REFNORECORD(ByVal X_Ttype_Cd As String, ByVal X_Ref_No As String, ByRef X_New_Ref_no As String) As Boolean

        Dim mDs_REFNO As New DataSet
        Dim mSLStr As String
        Dim mmar2301 As String = ""

        ' The result starts False, so every Exit Function path below reports failure.
        GET_NEW_DOC_NO_FROM_REFNORECORD = False

        'get New Voucher No
        If X_Ref_No = "" Then

            mSLStr = "select Last_No from RefNoRecord where type='" & Replace(X_Ttype_Cd, "'", "''") & "'"
            mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION_NEW(mSLStr, mmar2301)

            ' No RefNoRecord row, or a blank Last_No, means numbering for this type is not set up.
            ' The message goes out through X_New_Ref_no and False is returned.
            If mDs_REFNO.Tables(0).Rows.Count = 0 Then
                X_New_Ref_no = "Error while creating new document no.......!"
                X_New_Ref_no = X_New_Ref_no & "Please go to Define Transaction Template and Define Document No........!"
                GET_NEW_DOC_NO_FROM_REFNORECORD = False
                Exit Function
            Else
                If mDs_REFNO.Tables(0).Rows(0).Item(0).ToString.Trim = "" Then
                    X_New_Ref_no = "Error while creating new document no.......!"
                    X_New_Ref_no = X_New_Ref_no & "Please go to Define Transaction Template and Define Document No........!"
                    GET_NEW_DOC_NO_FROM_REFNORECORD = False
                    Exit Function
                Else
                    X_Ref_No = GenerateNewRefNo(mDs_REFNO.Tables(0).Rows(0).Item(0).ToString.Trim)
                End If
            End If
        End If

NEXTREFNO:
        ' giishead is searched on ref_no alone, across all transaction types, while the
        ' GIISHEAD_HS checks below also filter on ttype_Cd.
        mSLStr = "select ref_no from giishead where ref_no = '" & Replace(Trim(X_Ref_No), "'", "''") & "'"
        mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION_NEW(mSLStr, mmar2301)

        If mDs_REFNO.Tables(0).Rows.Count > 0 Then

            ' When the candidate is taken, a new one is generated from the stored Last_No (first
            ' 40 characters). If the new one is free and has no deletion record, the code jumps
            ' back to NEXTREFNO, which finishes through the Else branch. If it is taken or
            ' recorded as deleted, it is written to Last_No so the next pass generates from it.
            Do While True
                If M_MS_Access_Database Then
                    mSLStr = "select  mid(Last_No,1,40) from RefNoRecord where type = '" & Replace(X_Ttype_Cd, "'", "''") & "'"
                ElseIf M_MS_Sql_Database Then

                    mSLStr = "select  LEFT(Last_No,40) from RefNoRecord where type = '" & Replace(X_Ttype_Cd, "'", "''") & "'"

                End If
                mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION_NEW(mSLStr, mmar2301)


                ' A NULL Last_No exits with False and X_New_Ref_no unchanged. Rows(0) requires a
                ' RefNoRecord row for this type, which was only checked when X_Ref_No started
                ' empty.
                If Not IsDBNull(mDs_REFNO.Tables(0).Rows(0).Item(0)) Then

                    X_Ref_No = GenerateNewRefNo(mDs_REFNO.Tables(0).Rows(0).Item(0).ToString.Trim)


                    mSLStr = "select ref_no from GIISHEAD_HS where ttype_Cd='" & Replace(X_Ttype_Cd, "'", "''") & "' and ref_no ='" & Replace(Trim(X_Ref_No), "'", "''") & "' and HS_Action_Mode='DELETION'"
                    mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION_NEW(mSLStr, mmar2301)
                    If mDs_REFNO.Tables(0).Rows.Count = 0 Then

                        mSLStr = "select ref_no from giishead where ref_no = '" & Replace(Trim(X_Ref_No), "'", "''") & "'"
                        mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION_NEW(mSLStr, mmar2301)
                        If mDs_REFNO.Tables(0).Rows.Count = 0 Then
                            GoTo NEXTREFNO
                        Else
                            ' Advancing Last_No past a used number lets later calls start from it
                            ' instead of walking the same numbers again.
                            mSLStr = "update RefNoRecord  set Last_No = '" & Replace(Trim(X_Ref_No), "'", "''") & "' where  type ='" & Replace(X_Ttype_Cd, "'", "''") & "'"

                            ExecuteSQL_Current_Session_NEW(mSLStr, mmar2301)

                        End If
                    Else
                        mSLStr = "update RefNoRecord  set Last_No = '" & Replace(Trim(X_Ref_No), "'", "''") & "' where  type ='" & Replace(X_Ttype_Cd, "'", "''") & "'"

                        ExecuteSQL_Current_Session_NEW(mSLStr, mmar2301)

                    End If
                Else
                    Exit Function
                End If
            Loop


        Else
            ' A candidate absent from giishead but recorded as deleted is not returned. The next
            ' candidate is generated from the deleted ref_no and rechecked from NEXTREFNO.
            ' Example: R is free but has a DELETION row, so GenerateNewRefNo(R) is tried next.
            mSLStr = "select ref_no from GIISHEAD_HS where ttype_Cd='" & Replace(X_Ttype_Cd, "'", "''") & "' and ref_no ='" & Replace(Trim(X_Ref_No), "'", "''") & "' and HS_Action_Mode='DELETION'"
            mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION_NEW(mSLStr, mmar2301)
            If mDs_REFNO.Tables(0).Rows.Count > 0 Then

                X_Ref_No = GenerateNewRefNo(mDs_REFNO.Tables(0).Rows(0).Item(0).ToString.Trim)

                GoTo NEXTREFNO
            End If
            GoTo OUTREFNO
        End If

OUTREFNO:
        ' The number returned here is not written to RefNoRecord; Last_No only moves while taken
        ' or deleted numbers are being skipped.
        X_New_Ref_no = X_Ref_No
        GET_NEW_DOC_NO_FROM_REFNORECORD = True

    End Function

    ''' <summary>
    ''' Runs the same search as GET_NEW_DOC_NO_FROM_REFNORECORD, with three differences. A
    ''' regenerated number already in giishead has its Last_No UPDATE run through ExecuteSQL and
    ''' again through the class-level mOleDBCommand. A number with a deletion record is written only
    ''' through mOleDBCommand. The deleted-history check after a free candidate uses
    ''' GetDataSet_FROM_CURRENT_SESSION.
    ''' </summary>
    Public Function GET_NEW_DOC_NO_FROM_REFNORECORD_Backup_31_July_21(ByVal X_Ttype_Cd As String, ByVal X_Ref_No As String, ByRef X_New_Ref_no As String) As Boolean

        Dim mDs_REFNO As New DataSet
        Dim mSLStr As String
        Dim mmar2301 As String = ""

        GET_NEW_DOC_NO_FROM_REFNORECORD_Backup_31_July_21 = False

        'get New Voucher No
        If X_Ref_No = "" Then

            mSLStr = "select Last_No from RefNoRecord where type='" & Replace(X_Ttype_Cd, "'", "''") & "'"
            mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION_NEW(mSLStr, mmar2301)

            If mDs_REFNO.Tables(0).Rows.Count = 0 Then
                X_New_Ref_no = "Error while creating new document no.......!"
                X_New_Ref_no = X_New_Ref_no & "Please go to Define Transaction Template and Define Document No........!"
                GET_NEW_DOC_NO_FROM_REFNORECORD_Backup_31_July_21 = False
                Exit Function
            Else
                If mDs_REFNO.Tables(0).Rows(0).Item(0).ToString.Trim = "" Then
                    X_New_Ref_no = "Error while creating new document no.......!"
                    X_New_Ref_no = X_New_Ref_no & "Please go to Define Transaction Template and Define Document No........!"
                    GET_NEW_DOC_NO_FROM_REFNORECORD_Backup_31_July_21 = False
                    Exit Function
                Else
                    X_Ref_No = GenerateNewRefNo(mDs_REFNO.Tables(0).Rows(0).Item(0).ToString.Trim)
                End If
            End If
        End If

NEXTREFNO:
        mSLStr = "select ref_no from giishead where ref_no = '" & Replace(Trim(X_Ref_No), "'", "''") & "'"
        mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION_NEW(mSLStr, mmar2301)
        If mDs_REFNO.Tables(0).Rows.Count > 0 Then

            Do While True
                If M_MS_Access_Database Then
                    mSLStr = "select  mid(Last_No,1,40) from RefNoRecord where type = '" & Replace(X_Ttype_Cd, "'", "''") & "'"
                ElseIf M_MS_Sql_Database Then

                    mSLStr = "select  LEFT(Last_No,40) from RefNoRecord where type = '" & Replace(X_Ttype_Cd, "'", "''") & "'"

                End If
                mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION_NEW(mSLStr, mmar2301)
                If Not IsDBNull(mDs_REFNO.Tables(0).Rows(0).Item(0)) Then

                    X_Ref_No = GenerateNewRefNo(mDs_REFNO.Tables(0).Rows(0).Item(0).ToString.Trim)


                    mSLStr = "select ref_no from GIISHEAD_HS where ttype_Cd='" & Replace(X_Ttype_Cd, "'", "''") & "' and ref_no ='" & Replace(Trim(X_Ref_No), "'", "''") & "' and HS_Action_Mode='DELETION'"
                    mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION_NEW(mSLStr, mmar2301)
                    If mDs_REFNO.Tables(0).Rows.Count = 0 Then

                        mSLStr = "select ref_no from giishead where ref_no = '" & Replace(Trim(X_Ref_No), "'", "''") & "'"
                        mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION_NEW(mSLStr, mmar2301)
                        If mDs_REFNO.Tables(0).Rows.Count = 0 Then
                            GoTo NEXTREFNO
                        Else
                            mSLStr = "update RefNoRecord  set Last_No = '" & Replace(Trim(X_Ref_No), "'", "''") & "' where  type ='" & Replace(X_Ttype_Cd, "'", "''") & "'"

                            ExecuteSQL(mSLStr, mmar2301)


                            ' Both executions set Last_No to the same value. ExecuteNonQuery needs
                            ' mOleDBCommand to have an open connection here, and an exception from
                            ' it is not caught in this function.
                            mOleDBCommand.CommandText = mSLStr
                            mOleDBCommand.ExecuteNonQuery()

                        End If
                    Else
                        mSLStr = "update RefNoRecord  set Last_No = '" & Replace(Trim(X_Ref_No), "'", "''") & "' where  type ='" & Replace(X_Ttype_Cd, "'", "''") & "'"

                        mOleDBCommand.CommandText = mSLStr
                        mOleDBCommand.ExecuteNonQuery()

                    End If
                Else
                    Exit Function
                End If
            Loop


        Else
            mSLStr = "select ref_no from GIISHEAD_HS where ttype_Cd='" & Replace(X_Ttype_Cd, "'", "''") & "' and ref_no ='" & Replace(Trim(X_Ref_No), "'", "''") & "' and HS_Action_Mode='DELETION'"
            ' This lookup uses GetDataSet_FROM_CURRENT_SESSION, while every other query in this
            ' function uses the _NEW helper.
            mDs_REFNO = GetDataSet_FROM_CURRENT_SESSION(mSLStr, mmar2301)
            If mDs_REFNO.Tables(0).Rows.Count > 0 Then

                X_Ref_No = GenerateNewRefNo(mDs_REFNO.Tables(0).Rows(0).Item(0).ToString.Trim)

                GoTo NEXTREFNO
            End If
            GoTo OUTREFNO
        End If

OUTREFNO:
        X_New_Ref_no = X_Ref_No
        GET_NEW_DOC_NO_FROM_REFNORECORD_Backup_31_July_21 = True

    End Function


End Class
