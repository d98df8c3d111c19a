' Handles DO documents sent as XML, in two parts: a save routine and a template builder. The save
' routine checks the caller and the XML, then opens an OleDb connection and one transaction on the
' shared mOleDBCnn, mOleDBTransaction and mOleDBCommand fields. For ADD it numbers the document
' and writes the header, detail, stock, history and linked FI rows in a fixed order, committing
' only if every step succeeds. Any raised error rolls it all back and returns the message. The
' template builder produces an empty or sample DataSet in the same DO_HEADER / DO_DETAIL shape, as
' XML text and files.
Imports System.Data.OleDb

Partial Public Class Transactions

#Region "DO Transactions"

#Region "Object Declaration"


#End Region

#Region "M_Proc_Transactions_DO_Backup_31_July_2021"
    ''' <summary>
    ''' Returns True only after a commit, and False on any check failure or rollback;
    ''' X_Return_String carries either the success text or the error. The checks before the
    ''' connection opens exit through PROC_CLOSE. Errors inside the Try are raised with Err.Raise,
    ''' so the raised description arrives as ex.Message and becomes X_Return_String.
    ''' </summary>
    Public Function M_Proc_Transactions_DO_Backup_31_July_2021(pAction As String, pXML As String, X_ComputerName As String, X_Computer_IP As String, X_MAC_ADDRESS As String, X_Computer_User_Name As String, X_Request_From As String, ByRef X_Return_String As String) As Boolean

        Dim mDs_XML As New DataSet
        Dim mQry As String = ""
        Dim mQry_From_DO As String = ""
        Dim mQry_From_LOAD As String = ""
        Dim mDBQty As String = ""
        Dim mErrorString As String = ""
        Dim mDBType As String
        Dim mRefNoRecord As New DataSet
        Dim mRefNo_Result As String = ""
        Dim mCheck_RefNoRecord As Boolean = False
        Dim mDOC_Number As String = ""
        Dim mXML_SCHEMA_FLDNAME = "xmlSchema"
        Dim mCurr_rate As Double
        Dim mHistoryID As Long
        Dim mTransfer_Got_NO_SALE As Boolean = False
        Dim mS_X_TYPE As String = ""


        ' These client identity values go into class-level fields before any check, so they stay
        ' set on the instance even when the call is rejected below.
        M_CLIENT_Computer_IP = X_Computer_IP
        M_CLIENT_ComputerName = X_ComputerName
        M_CLIENT_Computer_User_Name = X_Computer_User_Name
        M_CLIENT_MAC_ADDRESS = X_MAC_ADDRESS


        If M_User_Login_Status_Succeed = False Then
            X_Return_String = M_User_Login_Status_Message & vbNewLine
            GoTo PROC_CLOSE
        End If

        ' The action is compared case-sensitively after trimming, so "add" is rejected here even
        ' though later branches compare with ToUpper.
        If pAction.Trim() = "" Then
            X_Return_String = "Please provide the Mode Of Action: ADD  OR  MODIFY   OR  DELETE" & vbNewLine : GoTo PROC_CLOSE
        ElseIf pAction.Trim() <> "ADD" And pAction.Trim <> "MODIFY" And pAction.Trim <> "DELETE" Then
            X_Return_String = "Your supplied Mode of Action : " & pAction.Trim() & " is invalid " & vbNewLine & "Valid Mode Of Action: ADD  OR  MODIFY   OR  DELETE" & vbNewLine : GoTo PROC_CLOSE
        Else
            M_Action_Tranactions = pAction.Trim()
        End If
        If M_Action_Tranactions <> "ADD" And M_Action_Tranactions <> "MODIFY" And M_Action_Tranactions <> "DELETE" Then
            X_Return_String = "XML String not provided............!"
            Return False
        End If
        If M_User_Name.Trim() = "" Then
            X_Return_String = "Please provide user name .........!" & vbNewLine : GoTo PROC_CLOSE
        End If
        If pXML.Trim() = "" Then
            X_Return_String = "Please provide XML string ..........!" & vbNewLine : GoTo PROC_CLOSE
        End If

        'to fill the data set of XML string data
        Dim mSchema_Ds As New DataSet
        mDs_XML = M_Proc_XML_TO_DataSet(pXML)
        If mDs_XML Is Nothing Then
            X_Return_String = "Error while creating Dataset............!" & vbNewLine : GoTo PROC_CLOSE
        End If
        If mDs_XML.Tables.Count = 0 Then
            X_Return_String = "Error no any table created............!" & vbNewLine : GoTo PROC_CLOSE
        End If

        If mDs_XML.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Data not given............!" & vbNewLine : GoTo PROC_CLOSE
        End If

        'check whether data is in supplied XML string
        X_Return_String = M_Proc_Check_Field_Data(mDs_XML, 0, "COST_SNAME;TTYPE_CD;REF_DATE;Currency_Short_Name;Curr_Conv_Fac;Discount;Discount_Amount;EXTR_RATE_MULTIPAL;TOTAL_VALUE;TYPE;Sale_Exe_Comm_Amt;Sale_Exe_Comm_Per", "TTYPE_CD;REF_DATE;Currency_Short_Name;Curr_Conv_Fac;EXTR_RATE_MULTIPAL;TOTAL_VALUE;TYPE;COST_SNAME")
        If X_Return_String <> "" Then GoTo PROC_CLOSE

        ' Requests from POSRESTAURANT skip the account-period lock check; all others must pass it
        ' for REF_DATE. CDate throws if REF_DATE is not a date, and that happens before the Try
        ' block.
        If X_Request_From = "POSRESTAURANT" Then
        Else
            'to check given period lock or unlock
            If Check_Account_Period_Date(CDate(mDs_XML.Tables("DO_HEADER")(0)("REF_DATE").ToString()), "", X_Return_String) = False Then
                GoTo PROC_CLOSE
            End If
        End If

        'check whether data is in supplied XML String
        X_Return_String = M_Proc_Check_Field_Data(mDs_XML, 1, "RECORD_NO;ITEM_CD;LOC_SNAME;ENTERED_QTY;UNIT_CONV_FAC;UNIT;CURRENCY_RATE;ITEM_DESC", "RECORD_NO;ITEM_CD;LOC_SNAME;ENTERED_QTY;UNIT_CONV_FAC;UNIT;CURRENCY_RATE;ITEM_DESC")
        If X_Return_String <> "" Then GoTo PROC_CLOSE

        Dim mData_Set_For_Error_Generate As New DataSet

        ' The connection, transaction and command binding are set up outside the Try. A failure in
        ' Open or BeginTransaction therefore propagates to the caller instead of becoming a False
        ' return.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()

        mOleDBCnn.Open()

        mOleDBTransaction = mOleDBCnn.BeginTransaction

        mOleDBCommand.Transaction = mOleDBTransaction

        mOleDBCommand.Connection = mOleDBCnn

        Try
            If New String(pAction.Trim().ToArray) = "ADD" Then

                ' Err.Raise here jumps straight to the Catch, which rolls back the just-started
                ' transaction and returns mErrorString as the message.
                If Not M_Proc_DO_Transaction_Check_Data(mDs_XML, mErrorString) Then Err.Raise(999, "111", mErrorString)

                mDBType = mDs_XML.Tables("DO_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim()
                mS_X_TYPE = mDs_XML.Tables("DO_HEADER").Rows(0).Item("TYPE").ToString.Trim()

                ' RefNoRecord holds one row per TTYPE_CD. If no row matches, Rows(0) throws, and
                ' that also ends in rollback with the exception text.
                mQry = "select Number_Type,Transfers from RefNoRecord where Type='" & mDs_XML.Tables("DO_HEADER").Rows(0).Item("TTYPE_CD").ToString().Trim().Replace("'", "''") & "'"

                mRefNoRecord = GetDataSet_FROM_CURRENT_SESSION(mQry, mErrorString)

                ' Number_Type "Auto" means the number is generated; any other value means the
                ' caller must supply REF_NO.
                If mRefNoRecord.Tables(0).Rows(0).Item(0).ToString.Trim() = "Auto" Then
                    mCheck_RefNoRecord = True
                Else
                    mCheck_RefNoRecord = False
                End If

                If mRefNoRecord.Tables(0).Rows(0).Item("Transfers").ToString.Trim() = "Yes" Then  'Transfers
                    mTransfer_Got_NO_SALE = True
                End If
                mRefNoRecord.Dispose()

                If mCheck_RefNoRecord = True Then

                    ' On failure this call leaves its error text in mDOC_Number, which is why
                    ' mDOC_Number is used as the raised description.
                    If Not GET_NEW_DOC_NO_FROM_REFNORECORD(mDs_XML.Tables("DO_HEADER").Rows(0).Item("TTYPE_CD").ToString().Trim(), mDs_XML.Tables("DO_HEADER").Rows(0).Item("REF_NO").ToString().Trim(), mDOC_Number) Then Err.Raise(999, "111", mDOC_Number)

                Else
                    If mDs_XML.Tables("DO_HEADER").Rows(0).Item("REF_NO").ToString().Trim() = "" Then
                        Err.Raise(999, "111", "Please provide Reference Number as Number generation is in manual mode.......")
                    End If

                    mDOC_Number = mDs_XML.Tables("DO_HEADER").Rows(0).Item("REF_NO").ToString().Trim()
                    ' The duplicate check returns False when the number already exists. A manual
                    ' REF_NO that is already used therefore aborts the add.
                    If M_Proc_GIISHEAD_Check_Duplicate_Number(mDOC_Number) = False Then
                        Err.Raise(999, "111", "Duplicate Reference Number : " & mDOC_Number & " Found.............!")
                    End If
                End If

            Else

                ' For MODIFY and DELETE the document number always comes from the XML REF_NO. The
                ' existing header and lines are loaded into the class fields mDs_SALEHEADER and
                ' mDs_SALEDETAIL, keyed on both REF_NO and TTYPE_CD, with single quotes doubled
                ' for the SQL literals.
                mDBType = mDs_XML.Tables("DO_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim()
                mDOC_Number = mDs_XML.Tables("DO_HEADER").Rows(0).Item("REF_NO").ToString().Trim()

                'SALE HEADER
                mQry = "select REF_NO,REF_DATE,TYPE,TTYPE_CD FROM D_GIISHEAD WHERE REF_NO='" & mDOC_Number.Replace("'", "''") & "' AND TTYPE_CD = '" & mDBType.Replace("'", "''") & "'"
                mDs_SALEHEADER = GetDataSet_FROM_CURRENT_SESSION(mQry, mErrorString)

                'SALE DETAIL
                mQry = "select REF_NO,TYPE,TTYPE_CD,ITEM_CD,RATE FROM D_GIISFTR WHERE REF_NO='" & mDOC_Number.Replace("'", "''") & "' AND TTYPE_CD = '" & mDBType.Replace("'", "''") & "'"
                mDs_SALEDETAIL = GetDataSet_FROM_CURRENT_SESSION(mQry, mErrorString)

            End If

            If pAction.Trim.ToUpper = "ADD" Then

                mCurr_rate = M_Proc_Get_Party_Credit_Limit("", mDs_XML.Tables(0).Rows(0)("party_nm"))

                ' The header insert must come first. The detail insert, the debit/credit pass and
                ' the stock updates that follow all locate rows by mDOC_Number and mDBType.
                If Not M_Proc_Transactions_Insert_DO_Header(mDs_XML.Tables(0), mDOC_Number, X_Return_String, mDs_XML) Then Err.Raise(99, "111", X_Return_String)

                If Not M_Proc_Transactions_Insert_DO_Detail(mDs_XML.Tables(0), mDOC_Number, mDs_XML, X_Request_From, X_Return_String) Then Err.Raise(99, "111", X_Return_String)


                ' This pass runs after the detail insert because it works on the GIISFTR rows just
                ' written for this document.
                If Not PUT_DEBIT_CREDIT_IN_GIISFTR(mDOC_Number, mDBType, X_Return_String) Then Err.Raise(99, "111", X_Return_String)

                ' The result is inverted relative to the other calls: a True return (a later stock
                ' adjustment was found) aborts the add.
                If To_Check_Later_Stk_Adjustment_Found_Y_N("ADD", "", mDOC_Number, mDBType, "Sale", mErrorString) Then Err.Raise(999, 999, mErrorString)

                ' Stock is removed from TBL_STKITEMS and then added through the quantity-detail
                ' update, both driven by the GIISFTR rows and mS_X_TYPE taken from the header
                ' TYPE.
                If Not Update_TBL_STKITEMS_From_Giisftr_Table(mDOC_Number.Trim, mS_X_TYPE, "REMOVE_STOCK", mDBType, "", True, False, mErrorString) Then Err.Raise(999, 999, mErrorString)

                If Not Multi_Update_TBL_QtyDetail_From_GIISFTR_Table(mDOC_Number, mS_X_TYPE, "ADD_STOCK", mDBType, mErrorString) Then Err.Raise(999, 999, mErrorString)

                ' The history header insert returns the new history id, and 0 signals failure.
                ' That id is then passed to the detail history insert so both history records are
                ' linked.
                mHistoryID = Insert_InTo_History_Header("GIISHEAD", "ADDITION", "REF_NO = '" & mDOC_Number.Trim.Replace("'", "''") & "' AND TTYPE_CD ='" & mDBType.Trim.Replace("'", "''") & "'", mErrorString, 0)
                If mHistoryID = 0 Then Err.Raise(999, 999, "Error at Insert_InTo_History_Header " & vbNewLine & mErrorString)

                If Not Insert_InTo_History_Detail("GIISFTR", "ADDITION", "REF_NO = '" & mDOC_Number.Trim.Replace("'", "''") & "' AND TTYPE_CD ='" & mDBType.Replace("'", "''") & "'", mErrorString, mHistoryID) Then Err.Raise(999, 999, "Error at Insert_InTo_History_Detail " & vbNewLine & mErrorString)

                If Not M_Proc_Update_Column_current_date_time(mDBType, "S", mDOC_Number, mErrorString) Then Err.Raise(999, 999, "Module M_Proc_Update_Column_current_date_time : " & mErrorString & vbNewLine & mErrorString)

                ' Optional extra tables in the XML are recognised only by name, upper-cased and
                ' trimmed; tables with any other name are ignored.
                For Table_Index As Int16 = 0 To mDs_XML.Tables.Count - 1

                    If mDs_XML.Tables(Table_Index).TableName.ToUpper().Trim = "FI_GIISHEAD" Then

                        If Not Proc_Update_Fi_GIISHEAD_IXBEVO(mDOC_Number, mDs_XML.Tables(Table_Index), X_Return_String) Then Err.Raise(999, "999", X_Return_String)

                        ' REFNO is normalised through Decimal.Parse with the invariant culture, so
                        ' it can be embedded unquoted as a numeric literal. For example, " 12.50 "
                        ' becomes "12.50" and "-7" stays "-7". A value such as "1,000" or "abc"
                        ' throws a FormatException, which rolls the transaction back.
                        Dim mFi_RefNo As String = Decimal.Parse(mDs_XML.Tables("FI_GIISHEAD").Rows(0)("REFNO").ToString.Trim, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)

                        ' The same DO number is written to FI_GIISHEAD and FI_GIISHEAD_SETTLED,
                        ' both matched on REF_NO and LOC_CODE taken from the LOCATION column of
                        ' the first FI_GIISHEAD row.
                        mQry = "UPDATE FI_GIISHEAD SET IXBEVO_REF_NO='" & mDOC_Number.Replace("'", "''") & "' WHERE REF_NO=" & mFi_RefNo & " AND LOC_CODE ='" & mDs_XML.Tables("FI_GIISHEAD").Rows(0)("LOCATION").ToString.Replace("'", "''") & "'"
                        ExecuteSQL_Current_Session(mQry, mErrorString)
                        ' ExecuteSQL_Current_Session reports failure through mErrorString rather
                        ' than by throwing, so any non-blank text is turned into a raised error.
                        If mErrorString.Trim <> "" Then Err.Raise(999, "999", mErrorString)
                        mQry = "UPDATE FI_GIISHEAD_SETTLED SET IXBEVO_REF_NO='" & mDOC_Number.Replace("'", "''") & "' WHERE REF_NO=" & mFi_RefNo & " AND LOC_CODE ='" & mDs_XML.Tables("FI_GIISHEAD").Rows(0)("LOCATION").ToString.Replace("'", "''") & "'"
                        ExecuteSQL_Current_Session(mQry, mErrorString)
                        If mErrorString.Trim <> "" Then Err.Raise(999, "999", mErrorString)

                    End If
                    If mDs_XML.Tables(Table_Index).TableName.ToUpper().Trim = "FI_GIISFTR_RM_CONSUMPTION" Then
                        ' The raw-material consumption handler receives the header REF_DATE as
                        ' text in dd-MMM-yyyy form, for example 1 March 2014 as "01-Mar-2014".
                        If Not PROC_FI_GIISFTR_RM_CONSUMPTION(mDOC_Number, mDs_XML.Tables(Table_Index), Format(CDate(mDs_XML.Tables(0).Rows(0).Item("REF_DATE")), "dd-MMM-yyyy").ToString.Trim, X_Return_String) Then Err.Raise(999, "999", X_Return_String)
                    End If
                Next


                ' Last_No is updated last, for both auto and manual numbering, so it changes only
                ' once every earlier step in the transaction has succeeded.
                mQry = "update RefNoRecord  set Last_No = '" & mDOC_Number.Replace("'", "''") & "' where  type ='" & mDBType.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session(mQry, mErrorString)
                If mErrorString.Trim <> "" Then Err.Raise(999, 999, "Module Updating Last_no : " & mErrorString & vbNewLine & mErrorString)

            End If

            If pAction.Trim.ToUpper = "MODIFY" Then

            End If

            If pAction.Trim.ToUpper = "DELETE" Then

            End If

        Catch ex As Exception

            ' The rollback undoes everything done under mOleDBTransaction. The shared connection
            ' and command are then released, so the next call must rebuild them.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try
        ' The commit runs only when the Try completed without an exception; the shared connection
        ' objects are then released just as in the failure path.
        mOleDBTransaction.Commit()
        mDs_XML.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()


        ' The ADD message includes the final document number, which for auto numbering is the
        ' generated one, not the XML REF_NO.
        If pAction.Trim = "ADD" Then
            X_Return_String = "SuccessFully Addition Done...........!" & vbNewLine & "Document Number : " & mDOC_Number
        ElseIf pAction = "MODIFY" Then
            X_Return_String = "SuccessFully Modification Done...........!"
        ElseIf pAction = "DELETE" Then
            X_Return_String = "SuccessFully Deletion Done...........!"
        End If

        Return True

' Reached only from the early validation exits. It disposes the command and connection even when
' they were never opened, and always returns False.
PROC_CLOSE:
        If mDs_XML IsNot Nothing Then mDs_XML.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        Return False

    End Function
#End Region


#End Region

#Region "DO File"
    ''' <summary>
    ''' Builds a DataSet named DO with a DO_HEADER table and then a DO_DETAIL table. Header first
    ''' and detail second gives them indexes 0 and 1, the order the save routine checks. The DataSet
    ''' is handed back through X_Sale_Invoice_DS, written to the data and schema file paths, and
    ''' returned as XML text. With X_Add_data False, only the column layout is produced.
    ''' </summary>
    Public Function M_Proc_DO_Transaction_XML_Template(ByRef X_Schema As String, ByRef Xpmldata As String, X_Add_data As Boolean, xml_data_name As String, xml_schema_name As String, ByRef X_Sale_Invoice_DS As DataSet) As String

        Dim mXML_Data_file As String = xml_data_name
        Dim mXML_Schema_file As String = xml_schema_name


        Dim mDs_Sale_Invoice As New DataSet("DO")

        Dim dt_SALE_HEADER As New DataTable("DO_HEADER")

        'create columns for the DO_HEADER table
        Dim col1 As New DataColumn("DEVICE_ID", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("REQUEST", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("COST_SNAME", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("TTYPE_CD", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("TYPE", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("REF_NO", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        ' REF_DATE and DUE_DATE are typed DateTime. A value that cannot be converted to a date is
        ' rejected when it is assigned to the row.
        col1 = New DataColumn("REF_DATE", Type.GetType("System.DateTime"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("DUE_DATE", Type.GetType("System.DateTime"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("PARTY_NM", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("CURRENCY_SHORT_NAME", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("CURR_CONV_FAC", Type.GetType("System.Decimal"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("DISCOUNT", Type.GetType("System.Decimal"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("DISCOUNT_AMOUNT", Type.GetType("System.Decimal"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("REMARK", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        ' EXTR_RATE_MULTIPAL and SALE_EXE_COMM_PER are Int32 columns, so they cannot hold
        ' fractional values in the template.
        col1 = New DataColumn("EXTR_RATE_MULTIPAL", Type.GetType("System.Int32"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("TOTAL_VALUE", Type.GetType("System.Decimal"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("SALEPER_NAME", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("SALE_EXE_COMM_PER", Type.GetType("System.Int32"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("OTHER_REF", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("VESSEL_FLLIGHT_NO", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("PORT_OF_LOADING", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("PORT_OF_DISCHARGE", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("FINAL_DESTINATION", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("COUNTRY_ORIGIN_GOODS", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("OTHER_CHARGE", Type.GetType("System.Decimal"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("BUYERPO_AND_DATE", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("USER_NAME", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("CASH_PARTY_NM", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("POST", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("BRANCH_SNAME", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("OPTICAL_REGULAR", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("TOTAL_VALUE_BASIC_CURRENCY", Type.GetType("System.Decimal"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("SALE_EXE_COMM_AMT", Type.GetType("System.Decimal"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("EXPORTER_REF", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("TERMS_OF_PAYMENT", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("BUYERPO_DATE", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("COURIER_CODE", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("COURIER_CONSIGNEE_NO", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("PARTY_REF_DATE", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("W_R", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("COUNTRY_FINAL_DESTINATION", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("BILL_OF_LAD_NO", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("GST_AMT", Type.GetType("System.Decimal"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("GST_AMT_SETTLE", Type.GetType("System.Decimal"))
        dt_SALE_HEADER.Columns.Add(col1)
        col1 = New DataColumn("PRINT_DISCOUNT_Y_N", Type.GetType("System.String"))
        dt_SALE_HEADER.Columns.Add(col1)

        If (X_Add_data = True) Then

            'add values for the DO_HEADER table
            Dim dr_SALE_HEADER As DataRow
            dr_SALE_HEADER = dt_SALE_HEADER.NewRow()

            dr_SALE_HEADER("DEVICE_ID") = "TEST"
            dr_SALE_HEADER("TTYPE_CD") = "DO"
            dr_SALE_HEADER("COST_SNAME") = "MAIN"
            dr_SALE_HEADER("REQUEST") = "DO"


            dr_SALE_HEADER("TYPE") = "DO"
            dr_SALE_HEADER("REF_NO") = ""
            ' The date text is converted to a DateTime on assignment because the column is typed
            ' DateTime.
            dr_SALE_HEADER("REF_DATE") = "01-Mar-2014"
            dr_SALE_HEADER("DUE_DATE") = "01-Mar-2014"
            dr_SALE_HEADER("PARTY_NM") = "Consumption KF"
            dr_SALE_HEADER("CURRENCY_SHORT_NAME") = "DHS"
            dr_SALE_HEADER("CURR_CONV_FAC") = 1
            dr_SALE_HEADER("DISCOUNT") = 0
            dr_SALE_HEADER("DISCOUNT_AMOUNT") = 5.6
            dr_SALE_HEADER("REMARK") = " "
            dr_SALE_HEADER("EXTR_RATE_MULTIPAL") = 1

            dr_SALE_HEADER("TOTAL_VALUE") = 500

            ' TOTAL_VALUE_BASIC_CURRENCY is assigned again further down, and the later value of
            ' 500 is the one kept in the row.
            dr_SALE_HEADER("TOTAL_VALUE_BASIC_CURRENCY") = 0

            dr_SALE_HEADER("SALEPER_NAME") = "Default"
            dr_SALE_HEADER("SALE_EXE_COMM_PER") = 0
            dr_SALE_HEADER("SALE_EXE_COMM_AMT") = 0

            dr_SALE_HEADER("USER_NAME") = "SA"
            dr_SALE_HEADER("CASH_PARTY_NM") = "test party"
            dr_SALE_HEADER("POST") = "N"
            dr_SALE_HEADER("BRANCH_SNAME") = "COMMON"
            dr_SALE_HEADER("OPTICAL_REGULAR") = "Regular"

            dr_SALE_HEADER("TOTAL_VALUE_BASIC_CURRENCY") = 500
            dr_SALE_HEADER("EXPORTER_REF") = ""
            dr_SALE_HEADER("OTHER_REF") = ""
            dr_SALE_HEADER("VESSEL_FLLIGHT_NO") = "."
            dr_SALE_HEADER("PORT_OF_LOADING") = ""
            dr_SALE_HEADER("PORT_OF_DISCHARGE") = ""
            dr_SALE_HEADER("FINAL_DESTINATION") = ""
            dr_SALE_HEADER("COUNTRY_ORIGIN_GOODS") = ""
            dr_SALE_HEADER("OTHER_CHARGE") = 0
            dr_SALE_HEADER("OTHER_REF") = ""
            dr_SALE_HEADER("BUYERPO_AND_DATE") = ""
            dr_SALE_HEADER("TERMS_OF_PAYMENT") = ""
            ' REF_DATE is read back as a DateTime, so this copies its current-culture text, which
            ' includes the time part, rather than the "01-Mar-2014" string.
            dr_SALE_HEADER("BUYERPO_DATE") = dr_SALE_HEADER("REF_DATE").ToString.Trim()
            dr_SALE_HEADER("COURIER_CODE") = "None"
            dr_SALE_HEADER("COURIER_CONSIGNEE_NO") = ""
            dr_SALE_HEADER("PARTY_REF_DATE") = dr_SALE_HEADER("REF_DATE").ToString.Trim()
            dr_SALE_HEADER("W_R") = "R"
            dr_SALE_HEADER("GST_AMT") = 0
            dr_SALE_HEADER("GST_AMT_SETTLE") = 0
            dr_SALE_HEADER("COUNTRY_FINAL_DESTINATION") = ""
            dr_SALE_HEADER("BILL_OF_LAD_NO") = ""
            dr_SALE_HEADER("PRINT_DISCOUNT_Y_N") = "Y" 'will be printed with discount

            dt_SALE_HEADER.Rows.Add(dr_SALE_HEADER)
        End If

        ' The header table is added before the detail table, so it takes index 0.
        mDs_Sale_Invoice.Tables.Add(dt_SALE_HEADER)

        ' columns for the DO_DETAIL table

        Dim dt_SALE_DETAIL As New DataTable("DO_DETAIL")

        Dim col2 As DataColumn
        col2 = New DataColumn("ITEM_CD", Type.GetType("System.String"))
        dt_SALE_DETAIL.Columns.Add(col2)
        col2 = New DataColumn("RECORD_NO", Type.GetType("System.Int32"))
        dt_SALE_DETAIL.Columns.Add(col2)
        col2 = New DataColumn("LOC_SNAME", Type.GetType("System.String"))
        dt_SALE_DETAIL.Columns.Add(col2)
        col2 = New DataColumn("ENTERED_QTY", Type.GetType("System.Decimal"))
        dt_SALE_DETAIL.Columns.Add(col2)
        col2 = New DataColumn("UNIT_CONV_FAC", Type.GetType("System.Decimal"))
        dt_SALE_DETAIL.Columns.Add(col2)
        col2 = New DataColumn("UNIT", Type.GetType("System.String"))
        dt_SALE_DETAIL.Columns.Add(col2)
        col2 = New DataColumn("CURRENCY_RATE", Type.GetType("System.Decimal"))
        dt_SALE_DETAIL.Columns.Add(col2)
        col2 = New DataColumn("ENTERED_RATE", Type.GetType("System.Decimal"))
        dt_SALE_DETAIL.Columns.Add(col2)
        col2 = New DataColumn("ITEM_DESC", Type.GetType("System.String"))
        dt_SALE_DETAIL.Columns.Add(col2)
        col2 = New DataColumn("REMARK_MEMO_GIISFTR", Type.GetType("System.String"))
        dt_SALE_DETAIL.Columns.Add(col2)


        If (X_Add_data = True) Then
            ' Two sample lines are produced: item codes "Z000001" and "Z000002", with record
            ' numbers 1 and 2. Their descriptions use i itself ("ITEM DESC 0" and "ITEM DESC 1"),
            ' not i + 1.
            For i As Integer = 0 To 1


                'add values for the DO_DETAIL table

                Dim dr_SALE_DETAIL As DataRow
                dr_SALE_DETAIL = dt_SALE_DETAIL.NewRow()
                dr_SALE_DETAIL("ITEM_CD") = "Z00000" & (i + 1).ToString.Trim
                dr_SALE_DETAIL("RECORD_NO") = (i + 1)
                dr_SALE_DETAIL("LOC_SNAME") = "SHJ KF"
                dr_SALE_DETAIL("ENTERED_QTY") = 1
                dr_SALE_DETAIL("UNIT_CONV_FAC") = 1

                ' The first line uses the unit "box" and the second "kg", so the sample covers two
                ' different units.
                If i = 0 Then
                    dr_SALE_DETAIL("UNIT") = "box"
                Else
                    dr_SALE_DETAIL("UNIT") = "kg"
                End If

                dr_SALE_DETAIL("CURRENCY_RATE") = 1
                dr_SALE_DETAIL("ENTERED_RATE") = 5.1
                dr_SALE_DETAIL("ITEM_DESC") = "ITEM DESC " & i.ToString.Trim
                dr_SALE_DETAIL("REMARK_MEMO_GIISFTR") = "DETAIL ITEM DESC " & i.ToString.Trim

                dt_SALE_DETAIL.Rows.Add(dr_SALE_DETAIL)
            Next
        End If
        mDs_Sale_Invoice.Tables.Add(dt_SALE_DETAIL)

        ' The caller receives this same DataSet instance, which is then also written to disk and
        ' serialised below.
        X_Sale_Invoice_DS = mDs_Sale_Invoice


        ' WriteXml writes only the data, and WriteXmlSchema writes the column types to a separate
        ' file. Both write to the given paths, replacing any existing file.
        mDs_Sale_Invoice.WriteXml(mXML_Data_file)
        mDs_Sale_Invoice.WriteXmlSchema(mXML_Schema_file)

        Return mDs_Sale_Invoice.GetXml

    End Function
#End Region

End Class
