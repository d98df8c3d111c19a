' Posts the settled payments of a point-of-sale invoice as receipt entries against its linked
' back-office sale invoice, or removes those receipts, all inside one database transaction. Both
' public entry points follow the same path. They copy the client identity into the shared
' GalriNexVariables and validate the action and login. They then open the shared connection and
' begin a transaction, resolve the back-office ref_no and ttype_cd from the POS invoice, and run
' the delete or add steps through helper functions. Any exception rolls everything back, while a
' clean run commits. The private GetDataSet helpers fill a DataSet either on a fresh connection or
' on the shared command, and the latter needs the connection and transaction opened first so its
' reads see this posting's uncommitted writes.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Strings
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Math
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Xml

Partial Public Class Transactions


    ''' <summary>
    ''' Works only on the OLE DB connection. For DELETE it clears the allocations and removes the RC
    ''' entries for the linked invoice, and for ADD it posts one account entry per settled POS
    ''' payment and then allocates them. It returns True only after a commit. On any failure it
    ''' returns False, and X_Return_String carries the message.
    ''' </summary>
    Public Function M_Proc_Transactions_Receipt_Of_FI_Sale_FAIL(ByVal pAction As String, ByVal pSaleInvoiceNo As Long, ByVal pLocCode As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByVal POS_RETAIL_INVOICE_NO As String, ByRef X_Return_String As String) As Boolean
        Dim mDataSet As New DataSet
        Dim mCommand_Str As String = ""
        Dim mSubCommand_Str As String = ""
        Dim mCommand_Str_SI_No As String = ""
        Dim mCommand_Str_Kot_No As String = ""
        Dim mCommand_Post_Flag_Str As String = ""
        Dim mErrorMessage As String = ""
        Dim mID As Boolean = False
        '=================================
        '------- IV Tables ----------
        Dim mDataSet_Insert_Master As New DataSet
        Dim blnResult As Boolean
        Dim mMaxCode As String = ""
        Dim mPrimary_Column_Name As String = ""
        Dim mMainHeadTableName As String = ""
        Dim mXMLFileName As String = "xmlSchema"
        Dim X_Entry_Completed_Status As Boolean = False
        Dim X_RECEIPTCodeAutoGenStatus As Boolean = False
        Dim X_RECEIPT_AUTO_DEBTORS_TYPE As String = ""
        Dim X_RECEIPT_AUTO_DEBTORS_RECEIVED_TYPE As String = ""
        '== XML Trans
        Dim pTable_TanxHead As String = ""

        Dim X_ttype_cd As String


        Dim X_IXBEVO_REF_NO_SI_NO As String = ""

        Dim pBACK_RECEIPT_DATE As String = ""
        Dim X_Party_Cd As String = ""
        Dim X_Cost_Center_Code As String = ""
        Dim X_COST_CODE As String = ""
        Dim X_Branch_code As String = ""
        '----------------------------------------------
        GalriNexVariables.M_CLIENT_Computer_IP = X_Computer_IP
        ' These are written to the shared GalriNexVariables before any check runs, so they stay
        ' set even when the call ends at validation.
        GalriNexVariables.M_CLIENT_ComputerName = X_ComputerName
        GalriNexVariables.M_CLIENT_Computer_User_Name = X_Computer_User_Name
        GalriNexVariables.M_CLIENT_MAC_ADDRESS = X_MAC_ADDRESS
        ' A failed login ends the call with the stored login message before any connection is
        ' opened.
        If GalriNexVariables.M_User_Login_Status_Succeed = False Then
            X_Return_String = GalriNexVariables.M_User_Login_Status_Message & vbNewLine
            GoTo function_Exit
        End If
        ' Whitespace-only text trims to empty and is rejected here, so no action string reaches
        ' the database.
        If pAction.Trim = "" Then
            X_Return_String = "Please provide the Mode Of Action: ADD  Or  MODIFY   OR  DELETE" & vbNewLine
            GoTo function_Exit
        Else
            ' The check is case-sensitive and runs on the trimmed text, which M_Action_Tranactions keeps.
            If (pAction.Trim = "ADD" Or pAction.Trim = "MODIFY" Or pAction.Trim = "DELETE") = False Then
                X_Return_String = "Your supplied Mode of Action : " & pAction.Trim & " is invalid " & vbNewLine & "Valid Mode Of Action: ADD  OR  MODIFY   OR  DELETE" & vbNewLine
                GoTo function_Exit
            Else
                GalriNexVariables.M_Action_Tranactions = pAction.Trim
                ' Only ADD and DELETE continue past this point. Any other accepted action returns
                ' False here, before the connection is opened.
                If GalriNexVariables.M_Action_Tranactions = "ADD" Or GalriNexVariables.M_Action_Tranactions = "DELETE" Then

                Else
                    X_Return_String = "XML String not provided............!"
                    M_Proc_Transactions_Receipt_Of_FI_Sale_FAIL = False
                    Exit Function
                End If

            End If
        End If

        ' The user name comes from shared state set elsewhere, and a blank or whitespace-only name
        ' stops the call.
        If GalriNexVariables.M_User_Name.Trim = "" Then
            X_Return_String = "Please provide user name .........!" & vbNewLine
            GoTo function_Exit
        End If

        Dim pDataSet As New DataSet
        Dim pDs_SCGST_SInvheader As New DataSet
        Dim pSeries_ref_no As String = ""
        Dim pDS_Tally_Params As DataSet
        Dim pCOMMON_GET_CONSTANT_CODE As String

        ' The connection is opened and the transaction begun before any query, because
        ' GetDataSet_FROM_CURRENT_SESSION runs on mOleDBCommand and depends on it being bound to
        ' this open connection.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        ' With OLE DB, a command run on a connection that has a pending local transaction must
        ' carry that transaction, or execution throws.
        mOleDBCommand.Transaction = mOleDBTransaction     ' This was Missing 
        mOleDBCommand.Connection = mOleDBCnn
        '-------------------------------------


        '--------------------
        Try
            ' A positive invoice number triggers the lookup of the linked back-office invoice.
            ' Zero or a negative number skips it and leaves the reference empty.
            If pSaleInvoiceNo > 0 Then
                If pAction = "ADD" Then
                    ' ADD reads the settled header table, and DELETE reads fi_giishead. Single
                    ' quotes in the location are doubled for the SQL literal, so A'1 becomes A''1.
                    mCommand_Str_SI_No = "select IXBEVO_REF_NO_SI_NO FROM fi_giishead_settled WHERE REF_NO=" & pSaleInvoiceNo & " AND LOC_CODE='" & Replace(pLocCode.Trim, "'", "''") & "'"
                Else
                    mCommand_Str_SI_No = "select IXBEVO_REF_NO_SI_NO FROM fi_giishead WHERE REF_NO=" & pSaleInvoiceNo & " AND LOC_CODE='" & Replace(pLocCode.Trim, "'", "''") & "'"
                End If
                Dim USE_POS_PAYMENT_CODE_AS_BO_PAYMENT_RECEIPT_CODE As Boolean
                ' Helpers report failure through mErrorMessage instead of throwing. Turning the
                ' message into an exception sends it to the Catch, which rolls the transaction
                ' back.
                mDataSet = GetDataSet_FROM_CURRENT_SESSION(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If
                ' No row means the POS invoice was never carried into the back office, so there is
                ' nothing to post against.
                If mDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New Exception("Error : 05 Sale Invoice Not Generated In System")
                End If
                ' Only the first matching row is used. Its IXBEVO_REF_NO_SI_NO keys the
                ' giishead lookup and every update and delete that follows.
                X_IXBEVO_REF_NO_SI_NO = mDataSet.Tables(0).Rows(0).Item("IXBEVO_REF_NO_SI_NO").ToString.Trim
                'Find T_Type_Code
                mCommand_Str_SI_No = " select ttype_cd,PARTY_CD,Cost_Center_Code,Branch_code from giishead where ref_no='" & X_IXBEVO_REF_NO_SI_NO.Trim & "'"
                ' The giishead row supplies ttype_cd, party, cost center and branch. Every later
                ' entry and every filter uses these values together with the reference.
                mDataSet = GetDataSet_FROM_CURRENT_SESSION(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If
                If mDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New Exception("TType Code not found.....")
                End If
                X_ttype_cd = mDataSet.Tables(0).Rows(0).Item("ttype_cd").ToString.Trim
                X_Party_Cd = mDataSet.Tables(0).Rows(0).Item("Party_Cd").ToString.Trim
                ' The party code is also left in the shared GalriNexVariables, where it stays
                ' after this call returns.
                GalriNexVariables.m_Party_cd = X_Party_Cd
                X_Cost_Center_Code = mDataSet.Tables(0).Rows(0).Item("Cost_Center_Code").ToString.Trim
                X_Branch_code = mDataSet.Tables(0).Rows(0).Item("Branch_code").ToString.Trim
                '--


            Else
                mCommand_Str_SI_No = "SELECT Receipt_Template_Code,COST_CODE FROM POS_LOC_TO_IXBEVO_LOC_LINK WHERE Pos_Loc_Code='"
                X_IXBEVO_REF_NO_SI_NO = ""
            End If
            ' DELETE runs four statements, each filtered by ref_no and ttype_cd. It zeroes
            ' Allocated_Amount, zeroes CLEARED_AMOUNT, deletes the RECEIPTALLOCATION rows, and
            ' then deletes the RC entries. All four share the transaction, so a failure in any one
            ' undoes the others.
            If pAction = "DELETE" Then
                mCommand_Str_SI_No = "UPDATE Account_Transactions SET Allocated_Amount=0 where ref_no = '" & X_IXBEVO_REF_NO_SI_NO & "' and ttype_cd= '" & X_ttype_cd & "' "
                ExecuteSQL_Current_Session(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If

                mCommand_Str_SI_No = "UPDATE GIISHEAD SET CLEARED_AMOUNT=0 where ref_no = '" & X_IXBEVO_REF_NO_SI_NO & "' and ttype_cd= '" & X_ttype_cd & "' "
                ExecuteSQL_Current_Session(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If

                mCommand_Str_SI_No = "delete from RECEIPTALLOCATION where ref_no = '" & X_IXBEVO_REF_NO_SI_NO & "' and ttype_cd= '" & X_ttype_cd & "'"
                ExecuteSQL_Current_Session(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If


                ' Only rows with TYPE='RC' are removed. Other entries for the invoice remain, with
                ' Allocated_Amount already set to 0 above.
                mCommand_Str_SI_No = "delete from Account_Transactions where ref_no = '" & X_IXBEVO_REF_NO_SI_NO & "' and ttype_cd= '" & X_ttype_cd & "' AND TYPE='RC'"
                ExecuteSQL_Current_Session(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If
            End If
            '----
            If New String(pAction.Trim.ToArray) = "ADD" Then


                ' ADD reads every settled payment recorded for this POS invoice at this location,
                ' one row per payment.
                mCommand_Str_SI_No = "select LOC_CODE "
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Payment_ID"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Payment_Date"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Cashier_log_ID"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Invoice_ID"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Payment_Code"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",FC_Amount_Tendered"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Currency_Conversion"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",BC_Amount_Tendered"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",BC_AmountPaid"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Record_ID_FI_Cashier_IN_OUT_Log"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Entry_Date"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",COUNTER_NO"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",doc_no"
                mCommand_Str_SI_No = mCommand_Str_SI_No & " from FI_Payment_SETTLED"

                ' Unlike the invoice lookup, this location is escaped but not trimmed, so it must
                ' match the stored value exactly as passed.
                mCommand_Str_SI_No = mCommand_Str_SI_No & " where LOC_CODE='" & Replace(pLocCode, "'", "''") & "'"
                mCommand_Str_SI_No = mCommand_Str_SI_No & " and  Invoice_ID=" & pSaleInvoiceNo

                mDataSet = GetDataSet_FROM_CURRENT_SESSION(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If
                '-- Call Proc for hold account Entries
                Dim I As Int16
                ' Each payment row becomes one account entry. With zero rows the loop does
                ' nothing, and the allocation steps still run.
                For I = 0 To mDataSet.Tables(0).Rows.Count - 1
                    Dim pPOS_Payment_Code As String = ""
                    mErrorMessage = ""
                    ' On success the helper returns the back-office payment code through its
                    ' message argument. mErrorMessage is cleared before each call so that a
                    ' previous row's value cannot leak into this one.
                    If Check_POS_Ixbevo_Receipt_Account(mDataSet.Tables(0).AsEnumerable(I).Item("Payment_Code").ToString.Trim, pLocCode, mErrorMessage) = False Then
                        Throw New Exception(mErrorMessage)
                    Else
                        pPOS_Payment_Code = mErrorMessage
                    End If
                    Dim X_BACK_RECEIPT_DATE As String = ""
                    If Account_Transactions_Entry_POS_RECEIPT(I, X_ttype_cd, X_IXBEVO_REF_NO_SI_NO, mDataSet, X_Party_Cd, pPOS_Payment_Code, X_Cost_Center_Code, X_Branch_code, "", mErrorMessage) = False Then
                        Throw New Exception(mErrorMessage)
                    End If
                Next
                ' Allocation runs once, after all payment entries exist, and links them to the
                ' invoice. The allocation table is then used to update the related records.
                If ReceiptAllocation_Entry_Without_Account_Transactions_Entry(X_ttype_cd, X_IXBEVO_REF_NO_SI_NO, mErrorMessage) = False Then
                    Throw New Exception(mErrorMessage)
                End If
                If Update_Table_From_Receipt_Allocation(X_IXBEVO_REF_NO_SI_NO, "ADD", X_ttype_cd, mErrorMessage) = False Then
                    ' Err.Raise throws an exception, so this failure also lands in the Catch and
                    ' rolls back.
                    Err.Raise(999, 999, mErrorMessage)
                End If

            Else
            End If
            '-- Multi Check ALL
            If pAction.Trim.ToUpper = "ADD" Then

            End If

        Catch mExcept As Exception
            ' The rollback undoes every delete, insert and update made since BeginTransaction, and
            ' the exception message becomes the return text.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

            X_Return_String = mExcept.Message
            M_Proc_Transactions_Receipt_Of_FI_Sale_FAIL = False
            Exit Function
        End Try

        ' The commit is reached only when the Try block finishes without an exception.
        mOleDBTransaction.Commit()
        mDataSet_Insert_Master.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        ' The success text depends on the trimmed action that passed validation.
        If pAction.Trim = "ADD" Then
            X_Return_String = "SuccessFully Addition Done...........!" & vbNewLine & "Document Number : " & pSeries_ref_no

        ElseIf pAction = "MODIFY" Then
            X_Return_String = "SuccessFully Modification Done...........!"
        ElseIf pAction = "DELETE" Then
            X_Return_String = "SuccessFully Deletion Done...........!"
        End If
        M_Proc_Transactions_Receipt_Of_FI_Sale_FAIL = True

        Exit Function
' This label is reached only from validation failures, before the connection is opened. Closing a
' connection that was never opened does nothing.
function_Exit:
        mDataSet_Insert_Master.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        M_Proc_Transactions_Receipt_Of_FI_Sale_FAIL = False

    End Function

    ''' <summary>
    ''' This is the provider-aware entry point. It uses OLE DB when M_MS_Access_Database is set and
    ''' SqlClient otherwise. It always resolves the linked invoice, writes remarks on each entry,
    ''' and stamps the payment rows with the back-office reference. It also runs
    ''' Multi_CheckDebitCreditAgRefNo before committing, for both ADD and DELETE.
    ''' </summary>
    Public Function M_Proc_Transactions_Receipt_Of_FI_Sale(ByVal pAction As String, ByVal pSaleInvoiceNo As Long, ByVal pLocCode As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean

        Dim mDataSet As New DataSet
        Dim mCommand_Str As String = ""
        Dim mSubCommand_Str As String = ""
        Dim mCommand_Str_SI_No As String = ""
        Dim mCommand_Str_Kot_No As String = ""
        Dim mCommand_Post_Flag_Str As String = ""
        Dim mErrorMessage As String = ""
        Dim mID As Boolean = False
        '=================================
        '------- IV Tables ----------
        Dim mDataSet_Insert_Master As New DataSet
        Dim blnResult As Boolean
        Dim mMaxCode As String = ""
        Dim mPrimary_Column_Name As String = ""
        Dim mMainHeadTableName As String = ""
        Dim mXMLFileName As String = "xmlSchema"
        Dim X_Entry_Completed_Status As Boolean = False
        Dim X_RECEIPTCodeAutoGenStatus As Boolean = False
        Dim X_RECEIPT_AUTO_DEBTORS_TYPE As String = ""
        Dim X_RECEIPT_AUTO_DEBTORS_RECEIVED_TYPE As String = ""
        '== XML Trans
        Dim pTable_TanxHead As String = ""
        '---


        Dim X_ttype_cd As String


        Dim X_IXBEVO_REF_NO_SI_NO As String = ""

        Dim pBACK_RECEIPT_DATE As String = ""
        Dim X_Party_Cd As String = ""
        Dim X_Cost_Center_Code As String = ""
        Dim X_COST_CODE As String = ""
        Dim X_Branch_code As String = ""
        Dim X_Multi_GIISHEAD_DEL As Boolean = False
        '----------------------------------------------
        mCommand_Post_Flag_Str = "SELECT TOP 1 IXBEVO_RECEIPT_REF_NO FROM FI_Payment_SETTLED "


        mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCommand_Post_Flag_Str, mErrorMessage)

        ' The client identity is copied into shared state before validation, the same way as in
        ' the OLE DB-only entry point.
        GalriNexVariables.M_CLIENT_Computer_IP = X_Computer_IP
        GalriNexVariables.M_CLIENT_ComputerName = X_ComputerName
        GalriNexVariables.M_CLIENT_Computer_User_Name = X_Computer_User_Name
        GalriNexVariables.M_CLIENT_MAC_ADDRESS = X_MAC_ADDRESS

        ' A failed login returns the stored message before any connection or transaction exists.
        If GalriNexVariables.M_User_Login_Status_Succeed = False Then
            X_Return_String = GalriNexVariables.M_User_Login_Status_Message & vbNewLine
            GoTo function_Exit
        End If
        If pAction.Trim = "" Then
            X_Return_String = "Please provide the Mode Of Action: ADD  OR  MODIFY   OR  DELETE" & vbNewLine
            GoTo function_Exit
        Else
            If (pAction.Trim = "ADD" Or pAction.Trim = "MODIFY" Or pAction.Trim = "DELETE") = False Then
                X_Return_String = "Your supplied Mode of Action : " & pAction.Trim & " is invalid " & vbNewLine & "Valid Mode Of Action: ADD  OR  MODIFY   OR  DELETE" & vbNewLine
                GoTo function_Exit
            Else
                GalriNexVariables.M_Action_Tranactions = pAction.Trim
                If GalriNexVariables.M_Action_Tranactions = "ADD" Or GalriNexVariables.M_Action_Tranactions = "DELETE" Then

                Else
                    X_Return_String = "XML String not provided............!"
                    M_Proc_Transactions_Receipt_Of_FI_Sale = False
                    Exit Function
                End If

            End If
        End If

        If GalriNexVariables.M_User_Name.Trim = "" Then
            X_Return_String = "Please provide user name .........!" & vbNewLine
            GoTo function_Exit
        End If

        Dim pDataSet As New DataSet
        Dim pDs_SCGST_SInvheader As New DataSet
        Dim pSeries_ref_no As String = ""
        Dim pDS_Tally_Params As DataSet
        Dim pCOMMON_GET_CONSTANT_CODE As String

        Dim pCheck_Add_This_Column_Status As Boolean = False
        ' The provider is chosen once here, and the same flag is checked again in the Catch and at
        ' commit. It must not change during the call, or the wrong transaction would be finished.
        If GalriNexVariables.M_MS_Access_Database Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction()
            mOleDBCommand.Transaction = mOleDBTransaction     ' This was Missing 
            mOleDBCommand.Connection = mOleDBCnn
            '-------------------------------------
        Else
            '-- SQL Server
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            ' For SQL Server the command is bound to the connection, and the transaction runs at
            ' ReadCommitted, so this call's reads see only committed rows from other sessions.
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If


        '--------------------
        Try

            ' This probes for the IXBEVO_RECEIPT_REF_NO column. If selecting it fails, the
            ' column is added as varchar(50) and existing nulls are set to an empty string.
            ' pCheck_Add_This_Column_Status ends True only when the column is known to exist,
            ' and it gates the posted-flag update in the loop below.
            mCommand_Post_Flag_Str = "SELECT TOP 1 IXBEVO_RECEIPT_REF_NO FROM FI_Payment_SETTLED "
            ' A failed probe is not raised as an error. Posting goes on either way, and only the
            ' stamping of the payment rows depends on the result.
            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCommand_Post_Flag_Str, mErrorMessage)
            If mErrorMessage.Trim = "" Then
                pCheck_Add_This_Column_Status = True
            Else
                ' When the column is added here, existing rows are back-filled with an empty
                ' string, so every row holds a non-null value afterwards.
                mCommand_Post_Flag_Str = "alter table FI_Payment_SETTLED add IXBEVO_RECEIPT_REF_NO varchar(50) "
                ExecuteSQL_Current_Session_NEW(mCommand_Post_Flag_Str, mErrorMessage)
                If mErrorMessage.Trim = "" Then
                    pCheck_Add_This_Column_Status = True
                    mCommand_Post_Flag_Str = "update FI_Payment_SETTLED set IXBEVO_RECEIPT_REF_NO='' where IXBEVO_RECEIPT_REF_NO is null"
                    ExecuteSQL_Current_Session_NEW(mCommand_Post_Flag_Str, mErrorMessage)
                End If
            End If

            ' There is no invoice-number guard here, so the lookup always runs. A number with no
            ' match throws the Error 05 message and rolls back.
            If pAction = "ADD" Then
                mCommand_Str_SI_No = "select IXBEVO_REF_NO_SI_NO FROM fi_giishead_settled WHERE REF_NO=" & pSaleInvoiceNo & " AND LOC_CODE='" & Replace(pLocCode.Trim, "'", "''") & "'"
            Else
                mCommand_Str_SI_No = "select IXBEVO_REF_NO_SI_NO FROM fi_giishead WHERE REF_NO=" & pSaleInvoiceNo & " AND LOC_CODE='" & Replace(pLocCode.Trim, "'", "''") & "'"
            End If
            Dim USE_POS_PAYMENT_CODE_AS_BO_PAYMENT_RECEIPT_CODE As Boolean
            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCommand_Str_SI_No, mErrorMessage)
            If mErrorMessage.Trim <> "" Then
                Throw New Exception(mErrorMessage)
            End If
            If mDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Error : 05 Sale Invoice Not Generated In System")
            End If
            ' Only the first matching row is used, and its trimmed reference keys the giishead
            ' lookup and every write below.
            X_IXBEVO_REF_NO_SI_NO = mDataSet.Tables(0).Rows(0).Item("IXBEVO_REF_NO_SI_NO").ToString.Trim
            'Find T_Type_Code
            mCommand_Str_SI_No = " select ttype_cd,PARTY_CD,Cost_Center_Code,Branch_code from giishead where ref_no='" & X_IXBEVO_REF_NO_SI_NO.Trim & "'"
            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCommand_Str_SI_No, mErrorMessage)
            If mErrorMessage.Trim <> "" Then
                Throw New Exception(mErrorMessage)
            End If
            If mDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("TType Code not found.....")
            End If
            ' The party code is also stored in shared state, where it remains after the call
            ' returns.
            X_ttype_cd = mDataSet.Tables(0).Rows(0).Item("ttype_cd").ToString.Trim
            X_Party_Cd = mDataSet.Tables(0).Rows(0).Item("Party_Cd").ToString.Trim
            GalriNexVariables.m_Party_cd = X_Party_Cd
            X_Cost_Center_Code = mDataSet.Tables(0).Rows(0).Item("Cost_Center_Code").ToString.Trim
            X_Branch_code = mDataSet.Tables(0).Rows(0).Item("Branch_code").ToString.Trim
            '--

            If pAction = "DELETE" Then

                ' DELETE uses the same four steps in the same order as the OLE DB-only entry
                ' point, here through the _NEW helpers on the chosen provider.
                mCommand_Str_SI_No = "UPDATE Account_Transactions SET Allocated_Amount=0 where ref_no = '" & X_IXBEVO_REF_NO_SI_NO & "' and ttype_cd= '" & X_ttype_cd & "' "
                ExecuteSQL_Current_Session_NEW(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If

                mCommand_Str_SI_No = "UPDATE GIISHEAD SET CLEARED_AMOUNT=0 where ref_no = '" & X_IXBEVO_REF_NO_SI_NO & "' and ttype_cd= '" & X_ttype_cd & "' "
                ExecuteSQL_Current_Session_NEW(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If

                mCommand_Str_SI_No = "delete from RECEIPTALLOCATION where ref_no = '" & X_IXBEVO_REF_NO_SI_NO & "' and ttype_cd= '" & X_ttype_cd & "'"
                ExecuteSQL_Current_Session_NEW(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If


                mCommand_Str_SI_No = "delete from Account_Transactions where ref_no = '" & X_IXBEVO_REF_NO_SI_NO & "' and ttype_cd= '" & X_ttype_cd & "' AND TYPE='RC'"
                ExecuteSQL_Current_Session_NEW(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If
            End If
            '----
            If New String(pAction.Trim.ToArray) = "ADD" Then
                '-- Add The Transaction Line

                mCommand_Str_SI_No = "select LOC_CODE "
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Payment_ID"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Payment_Date"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Cashier_log_ID"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Invoice_ID"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Payment_Code"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",FC_Amount_Tendered"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Currency_Conversion"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",BC_Amount_Tendered"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",BC_AmountPaid"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Record_ID_FI_Cashier_IN_OUT_Log"
                mCommand_Str_SI_No = mCommand_Str_SI_No & ",Entry_Date"
                mCommand_Str_SI_No = mCommand_Str_SI_No & " from FI_Payment_SETTLED"

                ' The location is escaped for quotes but not trimmed, so it must match the stored
                ' value exactly.
                mCommand_Str_SI_No = mCommand_Str_SI_No & " where LOC_CODE='" & Replace(pLocCode, "'", "''") & "'"
                mCommand_Str_SI_No = mCommand_Str_SI_No & " and  Invoice_ID=" & pSaleInvoiceNo

                mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCommand_Str_SI_No, mErrorMessage)
                If mErrorMessage.Trim <> "" Then
                    Throw New Exception(mErrorMessage)
                End If

                '-- Call Proc for hold account Entries
                Dim I As Int16
                ' One account entry is posted per payment row. The stamping below runs inside the
                ' loop, so it repeats once per row.
                For I = 0 To mDataSet.Tables(0).Rows.Count - 1
                    Dim pPOS_Payment_Code As String = ""
                    mErrorMessage = ""
                    ' A payment code without a back-office receipt account throws and rolls back
                    ' the whole posting, including entries already made for earlier rows.
                    If Check_POS_Ixbevo_Receipt_Account(mDataSet.Tables(0).AsEnumerable(I).Item("Payment_Code").ToString.Trim, pLocCode, mErrorMessage) = False Then
                        Throw New Exception(mErrorMessage)
                    Else
                        ' The mapped back-office payment code comes back in the message argument.
                        ' It is copied out before mErrorMessage is reused.
                        pPOS_Payment_Code = mErrorMessage
                    End If
                    Dim pRemarks As String = ""
                    ' Example: location L1, POS invoice 25 and reference SI9 give "POS Loc Code :
                    ' L1 POS Invoice : 25 and BO Invoice : SI9".
                    pRemarks = "POS Loc Code : " & pLocCode & " POS Invoice : " & pSaleInvoiceNo & " and BO Invoice : " & X_IXBEVO_REF_NO_SI_NO
                    If Account_Transactions_Entry_POS_RECEIPT(I, X_ttype_cd, X_IXBEVO_REF_NO_SI_NO, mDataSet, X_Party_Cd, pPOS_Payment_Code, X_Cost_Center_Code, X_Branch_code, pRemarks, mErrorMessage) = False Then
                        Throw New Exception(mErrorMessage)
                    End If
                    ' Stamping happens only when the column is known to exist. The WHERE clause
                    ' covers every payment of the invoice, so each pass writes the same reference
                    ' to the same rows.
                    If pCheck_Add_This_Column_Status = True Then
                        mCommand_Post_Flag_Str = "update FI_Payment_SETTLED SET IXBEVO_RECEIPT_REF_NO ='" & X_IXBEVO_REF_NO_SI_NO & "'"
                        mCommand_Post_Flag_Str = mCommand_Post_Flag_Str & " where LOC_CODE='" & Replace(pLocCode, "'", "''") & "'"
                        mCommand_Post_Flag_Str = mCommand_Post_Flag_Str & " and  Invoice_ID=" & pSaleInvoiceNo

                        ExecuteSQL_Current_Session_NEW(mCommand_Post_Flag_Str, mErrorMessage)
                        If mErrorMessage.Trim <> "" Then
                            Throw New Exception(mErrorMessage)
                        End If

                    End If
                Next
                '-- Receipt Allocation
                If ReceiptAllocation_Entry_Without_Account_Transactions_Entry(X_ttype_cd, X_IXBEVO_REF_NO_SI_NO, mErrorMessage) = False Then
                    Throw New Exception(mErrorMessage)
                End If
                ' Allocation and the follow-up table update run once, after all payments are
                ' posted. A False result from either one throws and rolls back.
                If Update_Table_From_Receipt_Allocation(X_IXBEVO_REF_NO_SI_NO, "ADD", X_ttype_cd, mErrorMessage) = False Then
                    Err.Raise(999, 999, mErrorMessage)
                End If

            Else

            End If
            '-- Multi Check ALL
            If pAction.Trim.ToUpper = "ADD" Then

            End If
            ' This check runs after both ADD and DELETE, inside the transaction. A False result
            ' raises an error, and everything is rolled back.
            If Multi_CheckDebitCreditAgRefNo(X_IXBEVO_REF_NO_SI_NO, X_ttype_cd, mErrorMessage) = False Then
                Err.Raise(999, 999, mErrorMessage)
            End If

        Catch mExcept As Exception
            ' The message is captured first so the return text is set before any cleanup call can
            ' throw.
            X_Return_String = mExcept.Message
            mDataSet_Insert_Master.Dispose()
            mDataSet.Dispose()
            If GalriNexVariables.M_MS_Access_Database Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                ' Only the transaction of the provider chosen at the start is rolled back, and the
                ' other provider's objects are left alone.
                mSqlBeginTrans.Rollback()
                mDataSet_Insert_Master.Dispose()
                mDataSet.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If

            M_Proc_Transactions_Receipt_Of_FI_Sale = False
            Exit Function

        End Try
        ' The commit follows the same provider choice as the rollback path.
        mDataSet.Dispose()
        mDataSet_Insert_Master.Dispose()

        If GalriNexVariables.M_MS_Access_Database Then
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
        ' The success text is built only after the commit has succeeded.
        If pAction.Trim = "ADD" Then
            X_Return_String = "SuccessFully Addition Done...........!" & vbNewLine & "Document Number : " & pSeries_ref_no

        ElseIf pAction = "MODIFY" Then
            X_Return_String = "SuccessFully Modification Done...........!"
        ElseIf pAction = "DELETE" Then
            X_Return_String = "SuccessFully Deletion Done...........!"
        End If
        M_Proc_Transactions_Receipt_Of_FI_Sale = True

        Exit Function
' This label is reached only by validation failures, which happen before either connection is
' opened.
function_Exit:
        mDataSet_Insert_Master.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        M_Proc_Transactions_Receipt_Of_FI_Sale = False

    End Function

    Private Function M_Proc_Transactions_Sale_Check(ByVal X_Mode_Action As String) As Boolean


    End Function

    ''' <summary>
    ''' Each call builds its own connection string and adapter, so the query runs outside the shared
    ''' transaction and cannot see its uncommitted work.
    ''' </summary>
    Private Function GetDataSet(ByVal pSQLCommand As String, ByRef X_Error_Message As String) As DataSet
        Dim X_mSQLCommand As String = ""
        ' Every double-quote character is removed from the SQL before it runs, so select "A"
        ' becomes select A.
        X_mSQLCommand = Replace(pSQLCommand, Chr(34), "")

        Dim mDataAdp As OleDbDataAdapter
        Dim mDataSet As New DataSet("DS")
        X_Error_Message = ""

        Dim X_Connection_String As String

        X_Connection_String = BuildSQLConnectionString()
        mDataAdp = New OleDbDataAdapter(X_mSQLCommand, X_Connection_String)
        ' The timeout is 600 seconds, which allows long-running reads before the adapter gives up.
        mDataAdp.SelectCommand.CommandTimeout = 600
        '-------------------------------------
        If IsNothing(mDataAdp) Then
            GoTo function_Exit
        End If

        Try
            Try
                ' Fill opens the adapter's own connection and closes it again when done, because
                ' it was closed beforehand.
                mDataAdp.Fill(mDataSet)

            Catch mExcept As Exception
                X_Error_Message = mExcept.Message.Trim
                ' On failure the result is Nothing and the message is set. Callers must check the
                ' message before touching Tables.
                GetDataSet = Nothing
                Exit Function
            End Try
        Finally
        End Try



        '-----------------------------------------
function_Exit:
        mDataAdp.Dispose()
        ' On success an empty message is returned along with the filled DataSet named DS.
        GetDataSet = mDataSet

    End Function


    ''' <summary>
    ''' Runs the query on the shared mOleDBCommand, so it sees the uncommitted writes of the current
    ''' transaction. The connection must already be open with its transaction bound.
    ''' </summary>
    Private Function GetDataSet_FROM_CURRENT_SESSION(ByVal pSQLCommand As String, ByRef X_Error_Message As String) As DataSet
        Dim X_mSQLCommand As String = ""
        Dim pCommand_Str As String = ""
        X_mSQLCommand = Replace(pSQLCommand, Chr(34), "")

        Dim mDataAdp As OleDbDataAdapter
        Dim mDataSet As New DataSet("DS")
        X_Error_Message = ""

        ' The adapter borrows the shared command instead of owning one, so each read overwrites
        ' the command's text and timeout for later users of that command.
        mDataAdp = New OleDbDataAdapter
        mOleDBCommand.CommandText = pSQLCommand
        mDataAdp.SelectCommand = mOleDBCommand
        ' The 600-second timeout stays on the shared command after this call returns.
        mDataAdp.SelectCommand.CommandTimeout = 600
        '-------------------------------------
        If IsNothing(mDataAdp) Then
            GoTo function_Exit
        End If

        Try
            Try
                ' The connection is already open, so Fill leaves it open, and the transaction
                ' stays usable for the steps that follow.
                mDataAdp.Fill(mDataSet)

            Catch mExcept As Exception
                X_Error_Message = mExcept.Message.Trim
                ' On failure the caller gets Nothing and a trimmed message. The partly filled
                ' DataSet is disposed at function_Exit.
                GetDataSet_FROM_CURRENT_SESSION = Nothing
                GoTo function_Exit
            End Try
        Finally
        End Try



        '-----------------------------------------
        mDataAdp.Dispose()
        ' Success returns the filled DataSet, and X_Error_Message stays empty, which callers test
        ' with Trim.
        GetDataSet_FROM_CURRENT_SESSION = mDataSet
        Exit Function
function_Exit:
        ' This label is used only by the failure path, and it leaves the function's result as
        ' Nothing.
        mDataAdp.Dispose()
        mDataSet.Dispose()

    End Function


End Class
