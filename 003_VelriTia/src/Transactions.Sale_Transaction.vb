' Adds, modifies or deletes one sale-type document supplied as XML, posting it inside a single
' database transaction. The XML becomes a DataSet whose SALE_HEADER and SALE_DETAIL tables are
' checked before any connection is opened, and failures at that stage jump to Exit_Failed. MODIFY
' and DELETE first reverse the stored document's stock and account effects, record history and
' delete its rows. ADD and MODIFY then write the new header, lines, accounts, stock and history.
' Client details, the action, the connection objects and the saved draft rows are held in class
' fields rather than locals, and any error inside the posting step rolls the transaction back
' instead of committing it.
Imports System.Data.OleDb
Imports Newtonsoft.Json

Partial Public Class Transactions

    ''' <summary>
    ''' Returns True on success, and X_Return_String carries the outcome message in every case.
    ''' X_Ixbevo_Invoice_No is read only for an ADD with auto numbering, where a non-empty value is
    ''' used as the document number. It is written back with the generated number when one is
    ''' generated, and with the header REF_NO for MODIFY and DELETE. A manual ADD leaves it as
    ''' passed.
    ''' </summary>
    Public Function M_Proc_Transactions_Sale(ByVal pAction As String, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Ixbevo_Invoice_No As String, ByRef X_Return_String As String) As Boolean
        Dim mDs_In As New DataSet
        Dim mQry As String = ""
        Dim mRef_No As String = ""
        Dim mTtype_Cd As String = ""

        Dim mType_POS As String = ""
        Dim mType_Ixbevo As String = ""

        Dim mErrorString As String = ""
        Dim mReturn_String As String = ""

        Dim mPCurrDAte As String = ""

        Dim mCredit_Limit As Double
        Dim mIsAuto As Boolean = False
        Dim mDs_RefNoRecord As New DataSet

        Dim mTransfers As String = ""

        Dim mDupFieldName As String = ""


        Dim xmlSchema As String = "xmlSchema"

        Dim mNegativeStockAllowed As Boolean = False
        Dim mDs_SERVER_DATE As New DataSet

        ' The client details go into class fields before any check, so they hold this caller's
        ' values even when the call fails.
        M_CLIENT_Computer_IP = X_Computer_IP
        M_CLIENT_ComputerName = X_ComputerName
        M_CLIENT_Computer_User_Name = X_Computer_User_Name
        M_CLIENT_MAC_ADDRESS = X_MAC_ADDRESS


        ' Login state comes from class fields set before this call. A failed login returns its
        ' stored message.
        If M_User_Login_Status_Succeed = False Then
            X_Return_String = M_User_Login_Status_Message & vbCrLf
            GoTo Exit_Failed
        End If

        ' The action must be exactly ADD, MODIFY or DELETE after trimming. The test is
        ' case-sensitive, so "add" is rejected.
        If pAction.Trim = "" Then
            X_Return_String = "Please provide the Mode Of Action: ADD  OR  MODIFY   OR  DELETE" & vbCrLf
            GoTo Exit_Failed
        End If
        If pAction.Trim <> "ADD" And pAction.Trim <> "MODIFY" And pAction.Trim <> "DELETE" Then
            X_Return_String = "Your supplied Mode of Action : " & pAction.Trim & " is invalid " & vbCrLf & "Valid Mode Of Action: ADD  OR  MODIFY   OR  DELETE" & vbCrLf
            GoTo Exit_Failed
        End If

        M_Action_Tranactions = pAction.Trim
        If M_Action_Tranactions <> "ADD" And M_Action_Tranactions <> "MODIFY" And M_Action_Tranactions <> "DELETE" Then
            X_Return_String = "XML String not provided............!"
            M_Proc_Transactions_Sale = False
            Exit Function
        End If
        ' M_User_Name is a class field, so the user must already be known to this instance before
        ' the call.
        If M_User_Name.Trim = "" Then
            X_Return_String = "Please provide user name .........!" & vbCrLf
            GoTo Exit_Failed
        End If
        If pXML.Trim = "" Then
            X_Return_String = "Please provide XML string ..........!" & vbCrLf
            GoTo Exit_Failed
        End If
        Dim mDs As New DataSet

        ' A Nothing result and a DataSet with no tables both stop the call here.
        mDs_In = M_Proc_XML_TO_DataSet(pXML)
        If mDs_In Is Nothing Then
            X_Return_String = "Error while creating Dataset............!" & vbCrLf
            GoTo Exit_Failed
        End If
        If mDs_In.Tables.Count = 0 Then
            X_Return_String = "Error no any table created............!" & vbCrLf
            GoTo Exit_Failed
        End If
        Dim mI_CNT As Integer

        Try
            ' For ADD and MODIFY, the amount paid may not exceed the absolute invoice value. For
            ' example, 120 paid against a TOTAL_VALUE of -100 fails, while 100 against -100
            ' passes, and Val turns blank text into 0. A missing SALE_HEADER table or row throws
            ' here, and the Catch returns False directly without going through Exit_Failed.
            If pAction = "ADD" Or pAction = "MODIFY" Then

                If Val(mDs_In.Tables("SALE_HEADER").Rows(0).Item("PAY_CASH_BANK_AMOUNT").ToString) > Math.Abs(Val(mDs_In.Tables("SALE_HEADER").Rows(0).Item("TOTAL_VALUE").ToString)) Then
                    X_Return_String = "Paid Amount : " & mDs_In.Tables("SALE_HEADER").Rows(0).Item("PAY_CASH_BANK_AMOUNT").ToString & " can not be exceed then Invoice Amount : " & mDs_In.Tables("SALE_HEADER").Rows(0).Item("TOTAL_VALUE").ToString & " ...........!"
                    GoTo Exit_Failed
                End If
            End If


        Catch ex As Exception
            X_Return_String = ex.Message
            M_Proc_Transactions_Sale = False
            Exit Function
        End Try

        ' Only the first table's row count is tested, whichever table that is.
        If mDs_In.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Data not given............!" & vbCrLf
            GoTo Exit_Failed
        End If

        Dim mI_Head_Pos As Integer = -1

        ' Table names are matched trimmed and upper-cased, so any case of SALE_HEADER is accepted.
        ' The index found is passed to the field check below.
        For mI_CNT = 0 To mDs_In.Tables.Count - 1
            If mDs_In.Tables(mI_CNT).TableName.Trim.ToUpper = "SALE_HEADER" Then
                mI_Head_Pos = mI_CNT
                Exit For
            End If
        Next

        If mI_Head_Pos = -1 Then
            X_Return_String = "SALE_HEADER Table not found............!" & vbCrLf
            GoTo Exit_Failed
        End If

        'TO CHHECK THE MANDATORY FIELDS
        If pAction = "ADD" Or pAction = "MODIFY" Then
            ' The two semicolon lists name header columns for M_Proc_Check_Field_Data. An empty
            ' returned string means the check passed, and anything else is the failure message.
            X_Return_String = M_Proc_Check_Field_Data(mDs_In, mI_Head_Pos, "COST_SNAME;TTYPE_CD;REF_DATE;DEBIT_CREDIT_NAME;Currency_Short_Name;Curr_Conv_Fac;Discount;Discount_Amount;EXTR_RATE_MULTIPAL;Due_Period_Days;TOTAL_VALUE;TYPE;Sale_Exe_Comm_Amt;Sale_Exe_Comm_Per;Sale_Exe_Debit_Cd", "TTYPE_CD;REF_DATE;DEBIT_CREDIT_NAME;Currency_Short_Name;Curr_Conv_Fac;EXTR_RATE_MULTIPAL;TOTAL_VALUE;TYPE;COST_SNAME")
            If X_Return_String <> "" Then
                GoTo Exit_Failed
            End If
        End If

        ' mI_Head_Pos is reused to hold the SALE_DETAIL position. DELETE may omit that table,
        ' since only the header keys are needed to remove a document.
        mI_Head_Pos = -1
        For mI_CNT = 0 To mDs_In.Tables.Count - 1
            If mDs_In.Tables(mI_CNT).TableName.Trim.ToUpper = "SALE_DETAIL" Then
                mI_Head_Pos = mI_CNT
                Exit For
            End If
        Next

        If mI_Head_Pos = -1 And pAction <> "DELETE" Then
            X_Return_String = "SALE_DETAIL Table not found............!" & vbCrLf
            GoTo Exit_Failed
        End If

        If pAction = "ADD" Or pAction = "MODIFY" Then
            X_Return_String = M_Proc_Check_Field_Data(mDs_In, mI_Head_Pos, "RECORD_NO;ITEM_CD;LOC_SNAME;ENTERED_QTY;UNIT_CONV_FAC;UNIT;CURRENCY_RATE;ITEM_DESC", "RECORD_NO;ITEM_CD;LOC_SNAME;ENTERED_QTY;UNIT_CONV_FAC;UNIT;CURRENCY_RATE;ITEM_DESC")
            If X_Return_String <> "" Then
                GoTo Exit_Failed
            End If
        End If

        Dim mDs_Negative_Stock As New DataSet

        ' Access uses the OleDb connection, command and transaction fields, and SQL Server uses
        ' the Sql fields at ReadCommitted. Either transaction is committed after the posting step
        ' succeeds and rolled back in its Catch. This is the first point where a connection is
        ' open, and Exit_Failed is never reached after it.
        If M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = CStr(BuildSQLConnectionString())
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = CStr(BuildSQLConnectionString_NEW())
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If

        Try

            ' On SQL Server the server time is read first. A failed read raises an error, so the
            ' Catch rolls back before anything is written.
            If M_MS_Sql_Database = True Then
                mDs_SERVER_DATE = GetDataSet_FROM_CURRENT_SESSION_NEW("select getdate()", mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, 999, mErrorString)
                End If
            End If

            Dim mHistory_No As Long


            ' MODIFY and DELETE need the header's REF_NO, TTYPE_CD and type to find the stored
            ' document. A blank value throws and rolls back.
            If pAction = "MODIFY" Or pAction = "DELETE" Then
                mTtype_Cd = mDs_In.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim
                mRef_No = mDs_In.Tables("SALE_HEADER").Rows(0).Item("REF_NO").ToString.Trim
                mType_POS = mDs_In.Tables("SALE_HEADER").Rows(0).Item("type").ToString.Trim
                If mRef_No.Trim = "" Then
                    Throw New Exception("Reference no / Invoice no not found")
                End If
                If mTtype_Cd.Trim = "" Then
                    Throw New Exception("TtypeCd not found")
                End If
                If mType_POS.Trim = "" Then
                    Throw New Exception("Type not found")
                End If

                ' The reversal mode is the opposite of the one used when posting below. S, PR, DO
                ' and WO lines had stock removed, so it is put back. P, SR, GN and WI lines had
                ' stock added, so it is removed. Any other type, such as SO or SA, keeps
                ' REMOVE_STOCK here and also when posting.
                Dim mMode_Remove_Adjust_Stock As String = "REMOVE_STOCK"

                If mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "S" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "PR" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "DO" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "WO" Then
                    mMode_Remove_Adjust_Stock = "ADD_STOCK"
                ElseIf mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "P" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "SR" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "GN" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "WI" Then
                    mMode_Remove_Adjust_Stock = "REMOVE_STOCK"
                End If


                'Remove Stock Item 
                If Update_TBL_STKITEMS_From_Giisftr_Table(mRef_No.Trim, mType_POS, mMode_Remove_Adjust_Stock, mTtype_Cd, "", True, False, mErrorString) = False Then
                    Err.Raise(999, 999, mErrorString)
                End If
                ' remove st_qty_detail
                If Multi_Update_TBL_QtyDetail_From_GIISFTR_Table(mRef_No, mType_POS, "REMOVE_STOCK", mTtype_Cd, mErrorString) = False Then
                    Err.Raise(999, 999, mErrorString)
                End If
                'UPDATE A/c 
                If Multi_Update_Acccodemast_From_Account_Trans(mRef_No, mType_POS, "DELETION", mTtype_Cd, mErrorString) = False Then
                    Err.Raise(999, 999, mErrorString)
                End If

                Dim mMode_Modification_Deletion As String = ""
                If pAction = "MODIFY" Then
                    mMode_Modification_Deletion = "MODIFICATION"
                End If
                If pAction = "DELETE" Then
                    mMode_Modification_Deletion = "DELETION"
                End If

                ' The history header is written only on SQL Server, and a returned 0 means it
                ' failed. On Access, mHistory_No stays 0 and the detail call below receives that
                ' 0.
                If M_MS_Sql_Database = True Then
                    mHistory_No = Insert_InTo_History_Header("GIISHEAD", mMode_Modification_Deletion, "REF_NO = '" & mRef_No.Trim & "' AND TTYPE_CD ='" & mTtype_Cd.Trim & "'", mErrorString, 0)
                    If mHistory_No = 0 Then
                        Err.Raise(999, 999, "Error at Insert_InTo_History_Header " & vbCrLf & mErrorString)
                    End If
                End If
                If Insert_InTo_History_Detail("GIISFTR", mMode_Modification_Deletion, "REF_NO = '" & mRef_No.Trim & "' AND TTYPE_CD ='" & mTtype_Cd & "'", mErrorString, mHistory_No) = False Then
                    Err.Raise(999, 999, "Error at Insert_InTo_History_Detail " & vbCrLf & mErrorString)
                End If

                ' The stored reference number is handed back to the caller for MODIFY and DELETE.
                X_Ixbevo_Invoice_No = mRef_No
                ' Draft lines and head, live lines and head, receipt allocations and account
                ' transactions are removed for this reference and TTYPE_CD. Each delete stops the
                ' transaction on its first error. For MODIFY, the same reference is written again
                ' below.
                mQry = "delete from d_giisftr where ref_no = '" & X_Ixbevo_Invoice_No.Replace("'", "''") & "' and ttype_cd= '" & mDs_In.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                If mErrorString.Trim <> "" Then
                    Throw New Exception(mErrorString)
                End If
                mQry = "delete from d_giishead where ref_no = '" & X_Ixbevo_Invoice_No.Replace("'", "''") & "' and ttype_cd= '" & mDs_In.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                If mErrorString.Trim <> "" Then
                    Throw New Exception(mErrorString)
                End If
                mQry = "delete from giisftr where ref_no = '" & X_Ixbevo_Invoice_No.Replace("'", "''") & "' and ttype_cd= '" & mDs_In.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                If mErrorString.Trim <> "" Then
                    Throw New Exception(mErrorString)
                End If
                mQry = "delete from giishead where ref_no = '" & X_Ixbevo_Invoice_No.Replace("'", "''") & "' and ttype_cd= '" & mDs_In.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                If mErrorString.Trim <> "" Then
                    Throw New Exception(mErrorString)
                End If


                mQry = "delete from ReceiptAllocation where ref_no = '" & X_Ixbevo_Invoice_No.Replace("'", "''") & "' and ttype_cd= '" & mDs_In.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                If mErrorString.Trim <> "" Then
                    Throw New Exception(mErrorString)
                End If

                mQry = "delete from Account_Transactions where ref_no = '" & X_Ixbevo_Invoice_No.Replace("'", "''") & "' and ttype_cd= '" & mDs_In.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                If mErrorString.Trim <> "" Then
                    Throw New Exception(mErrorString)
                End If

            End If

            ' The data check for ADD and MODIFY runs after the old document is removed, so a
            ' failing check still rolls back the removal.
            If pAction = "ADD" Or pAction = "MODIFY" Then
                If M_Proc_Sale_Transaction_Check_Data(mDs_In, mErrorString) = False Then
                    Err.Raise(999, "111", mErrorString)
                End If
            End If

            ' Building a new string from the trimmed characters gives the same text as
            ' pAction.Trim, so this is a plain trimmed comparison.
            If New String(pAction.Trim.ToArray) = "ADD" Then

                mTtype_Cd = mDs_In.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim
                mType_POS = mDs_In.Tables("SALE_HEADER").Rows(0).Item("TYPE").ToString.Trim

                ' RefNoRecord decides numbering for this TTYPE_CD. A Number_Type of exactly "Auto"
                ' turns on automatic numbering, and a Transfers value of "Yes" sets the flag used
                ' after posting. A missing row aborts.
                mQry = "select Number_Type,Transfers from RefNoRecord where Type='" & mDs_In.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"
                mDs_RefNoRecord = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, 999, mErrorString)
                End If
                If mDs_RefNoRecord.Tables.Count = 0 OrElse mDs_RefNoRecord.Tables(0).Rows.Count = 0 Then
                    Err.Raise(999, "111", "Type : " & mTtype_Cd & " not found in RefNoRecord.............!")
                End If
                If mDs_RefNoRecord.Tables(0).Rows(0).Item(0).ToString.Trim = "Auto" Then
                    mIsAuto = True
                Else
                    mIsAuto = False
                End If
                If mDs_RefNoRecord.Tables(0).Rows(0).Item("Transfers").ToString.Trim = "Yes" Then
                    mTransfers = "Yes"
                End If

                mDs_RefNoRecord.Dispose()

                ' With auto numbering, an empty caller number makes
                ' GET_NEW_DOC_NO_FROM_REFNORECORD produce one into mRef_No. When that call fails,
                ' mRef_No holds the error text that is raised. A non-empty caller number is used
                ' as given, without a duplicate check.
                If mIsAuto = True Then
                    If X_Ixbevo_Invoice_No = "" Then
                        If GET_NEW_DOC_NO_FROM_REFNORECORD(mDs_In.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim, mDs_In.Tables("SALE_HEADER").Rows(0).Item("REF_NO").ToString.Trim, mRef_No) = False Then
                            Err.Raise(999, "111", mRef_No)
                        End If
                        X_Ixbevo_Invoice_No = mRef_No
                    Else
                        mRef_No = X_Ixbevo_Invoice_No
                    End If
                Else
                    ' For manual numbering, a first table that has a POS_SALE_TRANS_TYPE column
                    ' takes its number from POS_SALE_INVOICE_NO, with no duplicate check.
                    ' Otherwise REF_NO must be filled and M_Proc_GIISHEAD_Check_Duplicate_Number
                    ' must return True, with False treated as a duplicate.
                    If mDs_In.Tables(0).Columns.IndexOf("POS_SALE_TRANS_TYPE") >= 0 Then
                        mRef_No = mDs_In.Tables(0).Rows(0).Item("POS_SALE_INVOICE_NO").ToString.Trim
                    Else
                        If mDs_In.Tables("SALE_HEADER").Rows(0).Item("REF_NO").ToString.Trim = "" Then
                            Err.Raise(999, "111", "Please provide Reference Number.......")
                        End If
                        mRef_No = mDs_In.Tables("SALE_HEADER").Rows(0).Item("REF_NO").ToString.Trim
                        If M_Proc_GIISHEAD_Check_Duplicate_Number(mRef_No) = False Then
                            Err.Raise(999, "111", "Duplicate Reference Number : " & mRef_No & " Found.............!")
                        End If
                    End If
                End If
            Else
                ' For MODIFY, the draft head and lines are read into class fields. These reads run
                ' after the deletes above, within the same method.
                If pAction = "MODIFY" Then
                    mTtype_Cd = mDs_In.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim
                    mRef_No = mDs_In.Tables("SALE_HEADER").Rows(0).Item("REF_NO").ToString.Trim

                    mQry = "select REF_NO,REF_DATE,TYPE,TTYPE_CD FROM D_GIISHEAD WHERE REF_NO='" & mRef_No & "' AND TTYPE_CD = '" & mTtype_Cd & "'"
                    mDs_SALEHEADER = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mErrorString)
                    mQry = "select REF_NO,TYPE,TTYPE_CD,ITEM_CD,RATE FROM D_GIISFTR WHERE REF_NO='" & mRef_No & "' AND TTYPE_CD = '" & mTtype_Cd & "'"
                    mDs_SALEDETAIL = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mErrorString)

                End If

            End If

            If pAction.Trim.ToUpper = "ADD" Or pAction.Trim.ToUpper = "MODIFY" Then
                ' CStr fails on a null party_nm, which throws and rolls back.
                mCredit_Limit = M_Proc_Get_Party_Credit_Limit_CURRENT_SESSION("", CStr(mDs_In.Tables("SALE_HEADER").Rows(0).Item("party_nm")))
                ' The header is written before the lines, and both use mRef_No, which is settled
                ' for every action by this point.
                If M_Proc_Transactions_Insert_Sale_Header(mDs_In.Tables("SALE_HEADER"), mRef_No, X_Return_String, mDs_In) = False Then
                    Err.Raise(99, "111", X_Return_String)
                End If
                If M_Proc_Transactions_Insert_Sale_Detail(mDs_In.Tables("SALE_DETAIL"), mRef_No, mDs_In, X_Return_String) = False Then
                    Err.Raise(99, "111", X_Return_String)
                End If


                If Account_Transactions_Entry(mRef_No, mDs_In, mErrorString) = False Then
                    Err.Raise(999, 999, mErrorString)
                End If

                If ReceiptAllocation_Entry(mRef_No, mDs_In, mErrorString) = False Then
                    Err.Raise(999, 999, mErrorString)
                End If

                ' PUT_DEBIT_CREDIT_IN_GIISFTR reads TYPE from GIISHEAD and fails when that row is
                ' missing, so it must follow the header insert. Its message goes to
                ' X_Return_String.
                If PUT_DEBIT_CREDIT_IN_GIISFTR(mRef_No, mTtype_Cd, X_Return_String) = False Then
                    Err.Raise(99, "111", X_Return_String)
                End If

                'Check For Adjust STock Found Y/N Logic

                If To_Check_Later_Stk_Adjustment_Found_Y_N("ADD", "", mRef_No, mTtype_Cd, "Sale", mErrorString) = True Then
                    Err.Raise(999, 999, mErrorString)
                End If

                ' Posting applies the stock movement for the type. S, PR, DO and WO remove stock,
                ' while P, SR, GN and WI add it, the opposite of the mode used in the reversal
                ' above.
                Dim mMode_Remove_Adjust_Stock As String = "REMOVE_STOCK"

                If mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "S" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "PR" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "DO" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "WO" Then
                    mMode_Remove_Adjust_Stock = "REMOVE_STOCK"
                ElseIf mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "P" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "SR" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "GN" Or mDs_In.Tables("SALE_HEADER").Rows(0).Item("Type").ToString.Trim = "WI" Then
                    mMode_Remove_Adjust_Stock = "ADD_STOCK"
                End If

                If Update_TBL_STKITEMS_From_Giisftr_Table(mRef_No.Trim, mType_POS, mMode_Remove_Adjust_Stock, mTtype_Cd, "", True, False, mErrorString) = False Then
                    Err.Raise(999, 999, mErrorString)
                End If
                If Multi_Update_TBL_QtyDetail_From_GIISFTR_Table(mRef_No, mType_POS, "ADD_STOCK", mTtype_Cd, mErrorString) = False Then
                    Err.Raise(999, 999, mErrorString)
                End If
                'UPDATE A/c 
                If Multi_Update_Acccodemast_From_Account_Trans(mRef_No, mType_POS, "ADDITION", mTtype_Cd, mErrorString) = False Then
                    Err.Raise(999, 999, mErrorString)
                End If
                If Multi_CheckDebitCreditAgRefNo(mRef_No, mTtype_Cd, mErrorString) = False Then
                    Err.Raise(999, 999, mErrorString)
                End If
                If Update_Table_From_Receipt_Allocation(mRef_No, "ADD", mTtype_Cd, mErrorString) = False Then
                    Err.Raise(999, 999, mErrorString)
                End If

                If Update_Account_Transactions_Serial_No(mRef_No, mTtype_Cd, mErrorString, 0) = False Then
                    Err.Raise(999, 999, mErrorString)
                End If

                If Update_FI_GIISHEAD_SETTLED(mDs_In, mRef_No, mErrorString) = False Then
                    Err.Raise(999, 999, mErrorString & vbCrLf & mErrorString)
                End If

                ' Each successful ADD or MODIFY records an ADDITION history entry. As before, the
                ' header entry is written only on SQL Server.
                If M_MS_Sql_Database = True Then
                    mHistory_No = Insert_InTo_History_Header("GIISHEAD", "ADDITION", "REF_NO = '" & mRef_No.Trim & "' AND TTYPE_CD ='" & mTtype_Cd.Trim & "'", mErrorString, 0)
                    If mHistory_No = 0 Then
                        Err.Raise(999, 999, "Error at Insert_InTo_History_Header " & vbCrLf & mErrorString)
                    End If
                End If
                If Insert_InTo_History_Detail("GIISFTR", "ADDITION", "REF_NO = '" & mRef_No.Trim & "' AND TTYPE_CD ='" & mTtype_Cd & "'", mErrorString, mHistory_No) = False Then
                    Err.Raise(999, 999, "Error at Insert_InTo_History_Detail " & vbCrLf & mErrorString)
                End If

                ' mTransfers is set only in the ADD branch, so MODIFY never updates
                ' ST_Status_Y_F_N.
                If mTransfers = "Yes" Then
                    mQry = "update giishead set ST_Status_Y_F_N='N' where " & " REF_NO = '" & mRef_No.Trim & "' AND TTYPE_CD ='" & mTtype_Cd & "'"
                    ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                    If mErrorString.Trim <> "" Then
                        Err.Raise(999, 999, "Error at Updating Transfer Mode " & vbCrLf & mErrorString)
                    End If
                End If


                ' The type is passed as the fixed value S, whatever the header type is.
                If M_Proc_Update_Column_current_date_time(mTtype_Cd, "S", mRef_No, mErrorString) = False Then
                    Err.Raise(999, 999, "Module M_Proc_Update_Column_current_date_time : " & mErrorString & vbCrLf & mErrorString)
                End If

                ' Last_No is updated only for ADD. It receives the reference used, whether that
                ' was generated, supplied by the caller or entered manually.
                If New String(pAction.Trim.ToArray) = "ADD" Then
                    mQry = "update RefNoRecord  set Last_No = '" & mRef_No & "' where " & " type ='" & mTtype_Cd & "'"
                    ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                    If mErrorString.Trim <> "" Then
                        Err.Raise(999, 999, "Module Updating Last_no : " & mErrorString & vbCrLf & mErrorString)
                    End If
                End If
            End If
            If pAction.Trim.ToUpper = "MODIFY" Then

            End If
            If pAction.Trim.ToUpper = "DELETE" Then

            End If

            ' When the XML includes FI_GIISHEAD_SETTLED, its NET_AMOUNT must equal
            ' M_Total_With_Other_Exp exactly, compared as Doubles. For example, "150.50" matches
            ' 150.5 but "150.49" does not. A mismatch throws and rolls back everything posted
            ' above.
            If pAction <> "DELETE" Then
                If mDs_In.Tables.IndexOf("FI_GIISHEAD_SETTLED") >= 0 Then
                    If Val(mDs_In.Tables("FI_GIISHEAD_SETTLED").Rows(0).Item("NET_AMOUNT").ToString) <> M_Total_With_Other_Exp Then
                        Throw New Exception("POS Invoice Amount : " & mDs_In.Tables("FI_GIISHEAD_SETTLED").Rows(0).Item("NET_AMOUNT").ToString & " Not Matching with Backoffice Invoice Amount : " & CStr(M_Total_With_Other_Exp))
                    End If
                End If
            End If


            ' The link between the POS invoice and this document is inserted on ADD and removed on
            ' DELETE. MODIFY leaves it unchanged.
            If mDs_In.Tables.IndexOf("FI_GIISHEAD_SETTLED") >= 0 Then
                If pAction.Trim.ToUpper = "ADD" Then
                    mQry = "insert into FI_REST_POS_SALE_LINK_IXBEVO_SALE("
                    mQry = mQry & " LOC_CODE"
                    mQry = mQry & ",POS_REF_NO"
                    mQry = mQry & ",IXBEVO_REF_NO"
                    mQry = mQry & ",C_DATE"
                    mQry = mQry & ") values("
                    mQry = mQry & "'" & mDs_In.Tables("FI_GIISHEAD_SETTLED").Rows(0).Item("loc_code").ToString.Trim.Replace("'", "''") & "'"
                    ' POS_REF_NO is written unquoted, as a number parsed with the invariant
                    ' culture. So "00123" becomes 123 and "12.50" keeps its form. Non-numeric text
                    ' throws and rolls back.
                    mQry = mQry & "," & Decimal.Parse(mDs_In.Tables("FI_GIISHEAD_SETTLED").Rows(0).Item("REF_NO").ToString.Trim, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    mQry = mQry & ",'" & mRef_No.Trim & "'"
                    ' C_DATE comes from the server-time helper, which returns its fallback date
                    ' text instead of failing.
                    mQry = mQry & ",'" & M_Proc_Get_Server_Date_And_Time_Current_Session_NEW() & "'"
                    mQry = mQry & ")"
                    ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                    If mErrorString.Trim <> "" Then
                        Err.Raise(999, 999, "Module Updating Last_no : " & mErrorString & vbCrLf & mErrorString)
                    End If
                End If
                If pAction.Trim.ToUpper = "DELETE" Then
                    mQry = "delete from FI_REST_POS_SALE_LINK_IXBEVO_SALE where"
                    mQry = mQry & " loc_code ='" & mDs_In.Tables("FI_GIISHEAD_SETTLED").Rows(0).Item("loc_code").ToString.Trim.Replace("'", "''") & "'"
                    mQry = mQry & " and POS_REF_NO =" & Decimal.Parse(mDs_In.Tables("FI_GIISHEAD_SETTLED").Rows(0).Item("REF_NO").ToString.Trim, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    mQry = mQry & " and IXBEVO_REF_NO='" & mRef_No.Replace("'", "''") & "'"
                    ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                    If mErrorString.Trim <> "" Then
                        Err.Raise(999, 999, "Module Updating Last_no : " & mErrorString & vbCrLf & mErrorString)
                    End If
                    ' After the link row is removed, ixbevo_ref_no_si_no is blanked on both
                    ' FI_GIISHEAD and FI_GIISHEAD_SETTLED for the same location and POS reference.
                    mQry = "update FI_GIISHEAD SET ixbevo_ref_no_si_no='' WHERE LOC_CODE='" & mDs_In.Tables("FI_GIISHEAD_SETTLED").Rows(0).Item("loc_code").ToString.Trim.Replace("'", "''") & "' AND REF_NO=" & Decimal.Parse(mDs_In.Tables("FI_GIISHEAD_SETTLED").Rows(0).Item("REF_NO").ToString.Trim, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                    If mErrorString.Trim <> "" Then
                        Err.Raise(999, 999, "Module Updating Last_no : " & mErrorString & vbCrLf & mErrorString)
                    End If
                    mQry = "update FI_GIISHEAD_SETTLED SET ixbevo_ref_no_si_no='' WHERE LOC_CODE='" & mDs_In.Tables("FI_GIISHEAD_SETTLED").Rows(0).Item("loc_code").ToString.Trim.Replace("'", "''") & "' AND REF_NO=" & Decimal.Parse(mDs_In.Tables("FI_GIISHEAD_SETTLED").Rows(0).Item("REF_NO").ToString.Trim, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    ExecuteSQL_Current_Session_NEW(mQry, mErrorString)
                    If mErrorString.Trim <> "" Then
                        Err.Raise(999, 999, "Module Updating Last_no : " & mErrorString & vbCrLf & mErrorString)
                    End If
                End If

            End If

        Catch ex As Exception
            ' On any error, the transaction is rolled back and the connection closed. The
            ' exception message becomes X_Return_String.
            mDs_In.Dispose()
            mDs_RefNoRecord.Dispose()
            mDs_SERVER_DATE.Dispose()
            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlBeginTrans.Rollback()
                mDs_In.Dispose()
                mDs_RefNoRecord.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            X_Return_String = ex.Message
            M_Proc_Transactions_Sale = False
            Exit Function
        End Try
        ' Commit happens only after every step above has succeeded, and the connection is then
        ' closed.
        mDs_In.Dispose()
        mDs_RefNoRecord.Dispose()
        mDs_SERVER_DATE.Dispose()
        If M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If

        ' Only the ADD message includes the document number.
        If pAction.Trim = "ADD" Then
            X_Return_String = "SuccessFully Addition Done...........!" & vbCrLf & "Document Number : " & mRef_No
        ElseIf pAction = "MODIFY" Then
            X_Return_String = "SuccessFully Modification Done...........!"
        ElseIf pAction = "DELETE" Then
            X_Return_String = "SuccessFully Deletion Done...........!"
        End If
        M_Proc_Transactions_Sale = True
        Exit Function

' Every jump here happens before the connection is opened, so there is no transaction to roll
' back. The OleDb command and connection are closed even when SQL Server is in use.
Exit_Failed:
        If mDs_In IsNot Nothing Then
            mDs_In.Dispose()
        End If
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        M_Proc_Transactions_Sale = False
    End Function

End Class
