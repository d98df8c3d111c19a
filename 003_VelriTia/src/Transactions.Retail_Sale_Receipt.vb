' Posts one POS retail-sale receipt into the accounting tables, or reverses one that was posted
' earlier. The main function first checks the login, the action and the POS data outside any
' transaction: the receipt header total must match the sum of its settled payments. It then opens
' a connection, begins a transaction and attaches it to the class-level command. Inside that
' transaction it finds any receipt number already linked to the POS row, maps the POS location to
' a template code, cost code and branch, takes a new number from
' GET_NEW_DOC_NO_FROM_REFNORECORD_PAYMENTRECEIPTHEAD and, for ADD, writes the header, the
' per-payment lines and ledger entries, and the history. The work is committed at the end, or
' rolled back on any exception. The _NEW helpers run commands, run queries and build the
' connection string for either the Access or the SQL Server back end, chosen by the
' M_MS_Access_Database flag.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class Transactions

    '----------------------------------------------------------------------------------------'
    'M_Proc_Transactions_Receipt
    '----------------------------------------------------------------------------------------'
    Public Function M_Proc_Transactions_Receipt_FOR_POS_RETAIL_SALE(ByVal pAction As String, ByVal pReceiptNo As String, ByVal pLocCode As String, ByVal pCounterNo As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Generated_IXBEVO_Receipt_No As String, ByRef X_Return_String As String) As Boolean

        Dim M_DataSet_POS_DB_Receipt As New DataSet
        Dim M_Sql_Command As String = ""
        Dim M_Sql_Command_Header As String = ""
        Dim M_Sql_Command_Transactions_Entry As String = ""
        Dim M_Sql_Command_Original_Inv_No As String = ""
        Dim M_Sql_Command_Detail As String = ""
        Dim M_Error As String = ""
        Dim M_Trimmed_Line As Boolean = False
        Dim M_DataSet_Receipt As New DataSet
        Dim M_New_Ref_Number As String = ""
        Dim m_Ttype_Cd As String
        Dim M_XML_Schema_Name As String = "xmlSchema"
        Dim M_Check_Sucess As Boolean = False
        Dim M_Ref_No As String = ""
        Dim M_POS_Party_cd As String = ""
        Dim M_Cost_Code As String = ""
        Dim M_Branch_Code As String = ""
        ' Holds the header total from POS_FI_Receipt_Advance so it can be compared with the sum of
        ' the settled payments further down.
        Dim M_TOTAL_AMOUNT_FETCH As Double = 0

        ' The caller's machine details are copied into class-level fields, so they outlive this
        ' call.
        M_CLIENT_Computer_IP = X_Computer_IP
        M_CLIENT_ComputerName = X_ComputerName
        M_CLIENT_Computer_User_Name = X_Computer_User_Name
        M_CLIENT_MAC_ADDRESS = X_MAC_ADDRESS

        ' Login state is a class field that must be set before this function is called. A failed
        ' login leaves through Close_And_Exit with the stored login message.
        If M_User_Login_Status_Succeed = False Then
            X_Return_String = M_User_Login_Status_Message & vbNewLine
            GoTo Close_And_Exit
        End If

        If pAction.Trim = "" Then
            X_Return_String = "Please provide the Mode Of Action: ADD  OR  MODIFY   OR  DELETE" & vbNewLine
            GoTo Close_And_Exit
        End If

        ' The empty Then branch is the accept path: any other value falls to Else and is rejected
        ' with the list of valid actions.
        If pAction.Trim = "ADD" Or pAction.Trim = "MODIFY" Or pAction.Trim = "DELETE" Then
        Else
            X_Return_String = "Your supplied Mode of Action : " & pAction.Trim & " is invalid " & vbNewLine
            X_Return_String += "Valid Mode Of Action: ADD  OR  MODIFY   OR  DELETE" & vbNewLine
            GoTo Close_And_Exit
        End If

        M_Action_Tranactions = pAction.Trim

        ' MODIFY passes the earlier check but stops here and returns False. Only ADD and DELETE
        ' reach the database work. From this point, the checks return directly instead of going
        ' through Close_And_Exit.
        If M_Action_Tranactions = "ADD" Or M_Action_Tranactions = "DELETE" Then
        Else
            X_Return_String = "XML String not provided............!"
            Return False
        End If

        '-----------------------------------------------------------------------------------
        'Check user name 
        '-----------------------------------------------------------------------------------

        If M_User_Name.Trim = "" Then
            X_Return_String = "Please provide user name .........!" & vbNewLine
            GoTo Close_And_Exit
        End If
        '---------------------------------------------------------------------
        'FETCH POS DB RECEIPT DATA
        '---------------------------------------------------------------------
        Dim pDataSetMaster As New DataSet
        ' Single quotes are doubled so the values can sit inside the single-quoted SQL literals
        ' below. For example, an input of AB'1 becomes AB''1.
        Dim M_Receipt_No_Sql As String = Replace(pReceiptNo, "'", "''")
        Dim M_Loc_Code_Sql As String = Replace(pLocCode, "'", "''")
        Dim M_Counter_No_Sql As String = Replace(pCounterNo, "'", "''")

        M_Sql_Command = "select Total_Amount,Party_cd from POS_FI_Receipt_Advance  "
        M_Sql_Command += " where Doc_no ='" & M_Receipt_No_Sql & "'"
        M_Sql_Command += " and loc_code ='" & M_Loc_Code_Sql & "'"
        M_Sql_Command += " and counter_no ='" & M_Counter_No_Sql & "'"


        M_DataSet_POS_DB_Receipt = GetDataSet(M_Sql_Command, M_Error)
        If M_Error.Trim <> "" Then
            X_Return_String = M_Error
            Return False
        End If
        If M_DataSet_POS_DB_Receipt.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Inovice : " & pReceiptNo & " not availale at Server Location : " & pLocCode & " and Counter : " & pCounterNo
            Return False
        End If
        ' A NULL or zero total is rejected before the total is converted to Double, so the
        ' comparison at the end of the checks always has a usable non-zero amount.
        If IsDBNull(M_DataSet_POS_DB_Receipt.Tables(0).Rows(0).Item(0)) Then
            X_Return_String = "Inovice : " & pReceiptNo & " Total amount getting NULL"
            Return False
        End If
        If M_DataSet_POS_DB_Receipt.Tables(0).Rows(0).Item(0) = 0 Then
            X_Return_String = "Inovice : " & pReceiptNo & " Total amount Is Zero"
            Return False
        End If
        ' The first column (Total_Amount) goes through ToString and is implicitly converted back
        ' to Double. Party_cd is kept as the customer account for the ledger entries written
        ' later.
        M_TOTAL_AMOUNT_FETCH = M_DataSet_POS_DB_Receipt.Tables(0).Rows(0).Item(0).ToString.Trim
        M_POS_Party_cd = M_DataSet_POS_DB_Receipt.Tables(0).Rows(0).Item("Party_cd").ToString.Trim

        ' SUM with no matching rows still returns one row holding NULL. The IsDBNull test below
        ' therefore catches a receipt with no settled payments, and the row-count test alone would
        ' not.
        M_Sql_Command = "select sum(BC_AmountPaid)  "
        M_Sql_Command += " from POS_FI_Payment_SETTLED"
        M_Sql_Command += " where Doc_no ='" & M_Receipt_No_Sql & "'"
        M_Sql_Command += " and loc_code ='" & M_Loc_Code_Sql & "'"
        M_Sql_Command += " and counter_no ='" & M_Counter_No_Sql & "'"


        M_DataSet_POS_DB_Receipt = GetDataSet(M_Sql_Command, M_Error)
        If M_Error.Trim <> "" Then
            X_Return_String = M_Error
            Return False
        End If
        If M_DataSet_POS_DB_Receipt.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Inovice : " & pReceiptNo & " not availale at server-POS_FI_Payment_SETTLED"
            Return False
        End If
        If IsDBNull(M_DataSet_POS_DB_Receipt.Tables(0).Rows(0).Item(0)) Then
            X_Return_String = "Inovice : " & pReceiptNo & " not availale at server-POS_FI_Payment_SETTLED"
            Return False
        End If
        If M_DataSet_POS_DB_Receipt.Tables(0).Rows(0).Item(0) = 0 Then
            X_Return_String = "Inovice : " & pReceiptNo & " Zero Amount found at server-POS_FI_Payment_SETTLED"
            Return False
        End If

        ' Both totals are rounded to three decimals before comparing. A header of 10.0004 and
        ' payments of 10.0001 both round to 10.000 and pass. A header of 10.0006 rounds to 10.001
        ' and fails with both amounts in the message.
        If Math.Round(M_TOTAL_AMOUNT_FETCH, 3) <> Math.Round(M_DataSet_POS_DB_Receipt.Tables(0).Rows(0).Item(0), 3) Then
            X_Return_String = "Inovice : " & pReceiptNo & " Amount at header table " & M_TOTAL_AMOUNT_FETCH & " and at detail table " & M_DataSet_POS_DB_Receipt.Tables(0).Rows(0).Item(0)
            Return False

        End If

        '----------------------------------------------------------------------------------------'
        ' Begin Trains
        '----------------------------------------------------------------------------------------
        Dim M_DataSet_Receipt_correct As New DataSet
        ' Everything from here runs on one connection and transaction. The transaction is
        ' committed only if the whole Try block finishes; any exception in it, including those
        ' raised by Err.Raise, rolls it back in the Catch.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn
        Try

            ' Both branches build the same query. It reads the accounting receipt number that an
            ' earlier ADD wrote back onto the POS row.
            If pAction = "ADD" Then
                M_Sql_Command = "select IXBEVO_RECEIPT_NO FROM POS_FI_Receipt_Advance "
                M_Sql_Command += " where Doc_no ='" & M_Receipt_No_Sql & "'"
                M_Sql_Command += " and loc_code ='" & M_Loc_Code_Sql & "'"
                M_Sql_Command += " and counter_no ='" & M_Counter_No_Sql & "'"

            Else
                M_Sql_Command = "select IXBEVO_RECEIPT_NO FROM POS_FI_Receipt_Advance "

                M_Sql_Command += " where Doc_no ='" & M_Receipt_No_Sql & "'"
                M_Sql_Command += " and loc_code ='" & M_Loc_Code_Sql & "'"
                M_Sql_Command += " and counter_no ='" & M_Counter_No_Sql & "'"

            End If

            M_DataSet_Receipt = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Command, M_Error)
            ' The output number is cleared before use, so an error leaves it empty unless a linked
            ' number was found below.
            X_Generated_IXBEVO_Receipt_No = ""
            If M_Error.Trim <> "" Then
                Throw New Exception(M_Error)
            End If

            If M_DataSet_Receipt.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Error : not found record at POS_FI_Receipt_Advance ")
            End If

            ' A linked number already present means the receipt was posted before. ADD refuses to
            ' post it twice. DELETE keeps the number in M_Ref_No as the receipt to reverse. An
            ' empty or NULL link leaves M_Ref_No blank, and DELETE then fails at its own check.
            If M_DataSet_Receipt.Tables(0).Rows.Count > 0 Then
                If IsDBNull(M_DataSet_Receipt.Tables(0).Rows(0).Item(0)) = False Then
                    If M_DataSet_Receipt.Tables(0).Rows(0).Item(0).ToString.Trim <> "" Then
                        X_Generated_IXBEVO_Receipt_No = M_DataSet_Receipt.Tables(0).Rows(0).Item(0).ToString.Trim
                        If pAction <> "DELETE" Then
                            Throw New Exception("Already Receipt : " & M_DataSet_Receipt.Tables(0).Rows(0).Item(0).ToString.Trim & " Done....")
                        End If
                        M_Ref_No = X_Generated_IXBEVO_Receipt_No
                    End If
                End If
            End If

            ' The POS location is mapped to the receipt template code (aliased ttype_cd), the cost
            ' code and the branch code. A missing mapping aborts the whole transaction.
            M_Sql_Command = " select Receipt_Template_Code as [ttype_cd],COST_CODE,Branch_code from POS_LOC_TO_IXBEVO_LOC_LINK where Pos_Loc_Code='" & M_Loc_Code_Sql & "'"


            M_DataSet_Receipt = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Command, M_Error)
            If M_Error.Trim <> "" Then
                Throw New Exception(M_Error)
            End If
            If M_DataSet_Receipt.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Ttype Code not found.....")
            End If

            m_Ttype_Cd = M_DataSet_Receipt.Tables(0).Rows(0).Item("ttype_cd").ToString.Trim

            ' The class-level party code is set to the POS customer for the entry routines that
            ' run later in this call.
            m_Party_cd = M_POS_Party_cd
            M_Cost_Code = M_DataSet_Receipt.Tables(0).Rows(0).Item("COST_CODE").ToString.Trim
            M_Branch_Code = M_DataSet_Receipt.Tables(0).Rows(0).Item("Branch_code").ToString.Trim

            ' Reversal order: Allocated_Amount and CLEARED_AMOUNT are first zeroed on every row
            ' for this ref_no and template code. Then the RECEIPTALLOCATION rows are removed, and
            ' finally only the Account_Transactions rows of TYPE 'RC' are deleted. Rows of other
            ' types stay, with their allocation reset to zero.
            If pAction = "DELETE" Then

                If M_Ref_No.Trim = "" Then
                    Throw New Exception("Error : Receipt not found for deletion ")
                End If

                M_Sql_Command = "UPDATE Account_Transactions SET Allocated_Amount=0 where ref_no = '" & M_Ref_No & "' and ttype_cd= '" & m_Ttype_Cd & "' "
                ExecuteSQL_Current_Session(M_Sql_Command, M_Error)
                If M_Error.Trim <> "" Then
                    Throw New Exception(M_Error)
                End If

                M_Sql_Command = "UPDATE GIISHEAD SET CLEARED_AMOUNT=0 where ref_no = '" & M_Ref_No & "' and ttype_cd= '" & m_Ttype_Cd & "' "
                ExecuteSQL_Current_Session(M_Sql_Command, M_Error)
                If M_Error.Trim <> "" Then
                    Throw New Exception(M_Error)
                End If

                M_Sql_Command = "delete from RECEIPTALLOCATION where ref_no = '" & M_Ref_No & "' and ttype_cd= '" & m_Ttype_Cd & "'"
                ExecuteSQL_Current_Session(M_Sql_Command, M_Error)
                If M_Error.Trim <> "" Then
                    Throw New Exception(M_Error)
                End If

                M_Sql_Command = "delete from Account_Transactions where ref_no = '" & M_Ref_No & "' and ttype_cd= '" & m_Ttype_Cd & "' AND TYPE='RC'"
                ExecuteSQL_Current_Session(M_Sql_Command, M_Error)
                If M_Error.Trim <> "" Then
                    Throw New Exception(M_Error)
                End If

            End If

            ' The template's Last_No must exist and be non-blank before a number can be derived.
            ' The same precondition lets the number routine read Rows(0) without checking.
            M_Sql_Command = "select Last_No from RefNoRecord where type='" & m_Ttype_Cd & "'"
            M_DataSet_Receipt = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Command, M_Error)

            If M_DataSet_Receipt.Tables(0).Rows.Count = 0 Then
                M_Error = "Error while creating new document no.......!"
                M_Error += "Please go to Define Transaction Template and Define Document No........!"
                Throw New Exception(M_Error)
            End If

            If M_DataSet_Receipt.Tables(0).Rows(0).Item(0).ToString.Trim = "" Then
                M_Error = "Error while creating new document no.......!"
                M_Error += "Please go to Define Transaction Template and Define Document No........!"
                Throw New Exception(M_Error)
            End If

            ' On failure the ByRef number argument carries the error text, which Err.Raise turns
            ' into the exception message. For DELETE, M_Ref_No is the existing linked number, so
            ' the routine starts from that number instead of reading Last_No.
            If GET_NEW_DOC_NO_FROM_REFNORECORD_PAYMENTRECEIPTHEAD(m_Ttype_Cd, M_Ref_No, M_New_Ref_Number) = False Then
                Err.Raise(999, "111", M_New_Ref_Number,,)
            End If

            X_Generated_IXBEVO_Receipt_No = M_New_Ref_Number

            M_Ref_No = M_New_Ref_Number

            ' Compares the trimmed action. Only ADD writes the new receipt. A DELETE that reaches
            ' here skips this block and commits the reversal above.
            If New String(pAction.Trim.ToArray()) = "ADD" Then

                M_Sql_Command = "select * from POS_FI_Receipt_Advance"
                M_Sql_Command += " where Doc_no ='" & M_Receipt_No_Sql & "'"
                M_Sql_Command += " and loc_code ='" & M_Loc_Code_Sql & "'"
                M_Sql_Command += " and counter_no ='" & M_Counter_No_Sql & "'"

                M_DataSet_Receipt = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Command, M_Error)

                ' The header row is built from the full POS_FI_Receipt_Advance row set for this
                ' receipt.
                If Receipt_entry_AT_PAYMENTRECEIPTHEAD(M_Ref_No, m_Ttype_Cd, M_Branch_Code, M_DataSet_Receipt, M_Error) = False Then
                    Throw New Exception(M_Error)
                End If


                ' LOC_CODE is selected twice. The rows are later read by column name, and the row
                ' index i identifies each payment in the entry routines.
                M_Sql_Command = "select   LOC_CODE "
                M_Sql_Command += ",Payment_ID"
                M_Sql_Command += ",Payment_Date"
                M_Sql_Command += ",Cashier_log_ID"
                M_Sql_Command += ",Invoice_ID"
                M_Sql_Command += ",Payment_Code"
                M_Sql_Command += ",FC_Amount_Tendered"
                M_Sql_Command += ",Currency_Conversion"
                M_Sql_Command += ",BC_Amount_Tendered"
                M_Sql_Command += ",BC_AmountPaid"
                M_Sql_Command += ",Record_ID_FI_Cashier_IN_OUT_Log"
                M_Sql_Command += ",Entry_Date"
                M_Sql_Command += ",LOC_CODE"
                M_Sql_Command += ",Counter_No"
                M_Sql_Command += ",Doc_no"

                M_Sql_Command += " from POS_FI_Payment_SETTLED"

                M_Sql_Command = M_Sql_Command + " where LOC_CODE='" & M_Loc_Code_Sql & "'"
                M_Sql_Command = M_Sql_Command + " and  DOC_NO='" & M_Receipt_No_Sql & "'"
                M_Sql_Command = M_Sql_Command + " and  COUNTER_NO='" & M_Counter_No_Sql & "'"

                M_DataSet_Receipt = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Command, M_Error)

                ' One pass per settled payment. The loop variable is a Short, which caps a receipt
                ' at 32,767 payment rows.
                For i As Short = 0 To M_DataSet_Receipt.Tables(0).Rows.Count - 1

                    Dim M_SAR_CODE_NEW As String = ""
                    ' M_Error is cleared on each pass because on success the account check returns
                    ' the mapped account code through this same argument.
                    M_Error = ""

                    ' The POS payment code is resolved against the POS location. A failure aborts
                    ' all lines written so far through the rollback.
                    If Check_POS_Ixbevo_Receipt_Account_FOR_POS_RETAIL(M_DataSet_Receipt.Tables(0).Rows(i).Item("Payment_Code").ToString.Trim, pLocCode, M_Error) = False Then
                        Throw New Exception(M_Error)
                    End If

                    '--------------------------------------------------------------'
                    'Converting Pos Loc To IXBEVO Loc
                    '------------------------------------------------------------'

                    M_SAR_CODE_NEW = M_Error

                    ' Writes the detail line for payment i against the new ref number, using the
                    ' account code returned by the check.
                    If Receipt_entry_AT_PAYMENTRECEIPTFTR(M_Ref_No, i, m_Ttype_Cd, M_Branch_Code, M_SAR_CODE_NEW, M_DataSet_Receipt, M_Error) = False Then
                        Throw New Exception(M_Error)
                    End If

                    Dim pPay As String = ""
                    ' Narration text that identifies the source POS location, counter and invoice
                    ' on the ledger entry.
                    pPay = "POS Loc Code : " & M_DataSet_Receipt.Tables(0).Rows(i).Item("loc_code").ToString.Trim & " Counter : " & M_DataSet_Receipt.Tables(0).Rows(i).Item("Counter_No").ToString.Trim & " POS Invoice : " & M_DataSet_Receipt.Tables(0).Rows(i).Item("doc_no").ToString.Trim

                    If Account_Transactions_Entry_POS_RECEIPT_FOR_POS_RETAIL_SALE(i, m_Ttype_Cd, M_Ref_No, M_DataSet_Receipt, M_POS_Party_cd, M_SAR_CODE_NEW, M_Cost_Code, M_Branch_Code, pPay, M_Error) = False Then
                        Throw New Exception(M_Error)
                    End If


                Next


                ' Runs after all payment rows are posted, so debits and credits are checked over
                ' the whole receipt, not line by line.
                If Multi_CheckDebitCreditAgRefNo_FOR_POS_RETAIL_SALE(M_Ref_No, m_Ttype_Cd, M_Error) = False Then
                    Err.Raise(999, 999, M_Error,,)
                End If

                '-------------------------------------------------------------------------------------'
                ' Update Ixbevo Number at POS DB
                '------------------------------------------------------------------------------------'
                M_Sql_Command = "update POS_FI_Receipt_Advance "
                ' Writing the new number back onto the POS row creates the link that a later ADD
                ' refuses on, and that a later DELETE uses to find the receipt.
                M_Sql_Command += "set IXBEVO_RECEIPT_NO ='" & M_Ref_No & "'"
                M_Sql_Command += " where Doc_no ='" & M_Receipt_No_Sql & "'"
                M_Sql_Command += " and loc_code ='" & M_Loc_Code_Sql & "'"
                M_Sql_Command += " and counter_no ='" & M_Counter_No_Sql & "'"

                ExecuteSQL_Current_Session(M_Sql_Command, M_Error)

                If M_Error.Trim <> "" Then
                    Throw New Exception(M_Error)
                End If
                '------------------------------------------------------------------------------------'
                ' Updating Last No for Next Sequence
                '------------------------------------------------------------------------------------'

                M_Sql_Command = "update RefNoRecord  set Last_No = '" & M_New_Ref_Number & "' where  type ='" & m_Ttype_Cd & "'"
                ' Last_No is saved only after the posting succeeds, so it is rolled back together
                ' with the rest if a later step throws.
                ExecuteSQL_Current_Session(M_Sql_Command, M_Error)
                If M_Error.Trim <> "" Then
                    Err.Raise(999, 999, "Module Updating Last_no : " & M_Error & vbNewLine & M_Error,,)
                End If

                Dim M_INSERT_HISTORY As String = ""

                ' History is recorded only on the SQL Server back end. The header history call
                ' returns an identifier, with 0 meaning failure, and the detail history rows are
                ' tied to that identifier.
                If M_MS_Sql_Database = True Then

                    M_INSERT_HISTORY = Insert_InTo_History_Header_FOR_POS_RETAIL_SALE("PAYMENTRECEIPTHEAD", "ADDITION", "REF_NO = '" & M_New_Ref_Number.Trim & "' AND TTY_CODE ='" & m_Ttype_Cd.Trim & "'", M_Error, 0)
                    If M_INSERT_HISTORY = 0 Then
                        Err.Raise(999, 999, "Error at Insert_InTo_History_Header " & vbNewLine & M_Error,,)
                    End If

                    If Insert_InTo_History_Detail_FOR_POS_RETAIL_SALE("PAYMENTRECEIPTFTR", "ADDITION", "REF_NO = '" & M_New_Ref_Number.Trim & "' AND TTY_CODE ='" & m_Ttype_Cd & "'", M_Error, M_INSERT_HISTORY) = False Then
                        Err.Raise(999, 999, "Error at Insert_InTo_History_Detail " & vbNewLine & M_Error,,)
                    End If
                End If

            Else

            End If

            If pAction.Trim.ToUpper = "ADD" Then

            End If

        Catch ex As Exception

            ' The transaction is rolled back and the connection closed before the exception text
            ' is returned, so none of the inserts, deletes or number updates remain.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

            X_Return_String = ex.Message
            Return False

        End Try
        ' Commit happens only when the Try finishes without an exception; the result message is
        ' then chosen by action.
        mOleDBTransaction.Commit()
        M_DataSet_POS_DB_Receipt.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        If pAction.Trim = "ADD" Then
            X_Return_String = "SuccessFully Addition Done...........!" & vbNewLine
            X_Return_String += "Document Number : " & M_New_Ref_Number

        ElseIf pAction = "MODIFY" Then
            X_Return_String = "SuccessFully Modification Done...........!"


        ElseIf pAction = "DELETE" Then
            X_Return_String = "SuccessFully Deletion Done...........!"

        End If

        Return True

        '----------------------------------------------------------------------------------------'
        ' End Trains
        '-----------------------------------------------------------------------------------------'

Close_And_Exit:
        ' Reached only from the early validation failures, before the connection is opened in this
        ' call.
        M_DataSet_POS_DB_Receipt.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        Return False


    End Function

    '-----------------------------------------------------------------------------------------------------'
    'Function GET_NEW_DOC_NO_FROM_REFNORECORD_PAYMENTRECEIPTHEAD
    '-----------------------------------------------------------------------------------------------------'
    Function GET_NEW_DOC_NO_FROM_REFNORECORD_PAYMENTRECEIPTHEAD(ByVal X_Ttype_Cd As String, ByVal X_Ref_No As String, ByRef X_New_Ref_no As String) As Boolean
        ' Works out the next free receipt number for a template code. With no starting number, it
        ' derives a candidate from RefNoRecord.Last_No through GenerateNewRefNo. The loop then
        ' rejects candidates already used in PAYMENTRECEIPTHEAD or recorded as deleted in its
        ' history table.
        Dim M_DataSet_INSIDE_GET_NEW_DOC_NO As New DataSet
        Dim M_Sql_Command As String
        Dim M_Error As String = ""
        ' The default result is False, so the early Exit Function on a NULL Last_No reports
        ' failure and leaves the ByRef number unchanged.
        GET_NEW_DOC_NO_FROM_REFNORECORD_PAYMENTRECEIPTHEAD = False
        ' Only an empty string triggers the Last_No lookup. DELETE passes the existing linked
        ' number, which is used as the first candidate.
        If X_Ref_No = "" Then

            M_Sql_Command = "select Last_No from RefNoRecord where type='" & X_Ttype_Cd & "'"
            M_DataSet_INSIDE_GET_NEW_DOC_NO = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Command, M_Error)
            If M_DataSet_INSIDE_GET_NEW_DOC_NO.Tables(0).Rows.Count = 0 Then
                X_New_Ref_no = "Error while creating new document no.......!"
                X_New_Ref_no += "Please go to Define Transaction Template and Define Document No........!"
                Return False
            End If

            If M_DataSet_INSIDE_GET_NEW_DOC_NO.Tables(0).Rows(0).Item(0).ToString.Trim = "" Then
                X_New_Ref_no = "Error while creating new document no.......!"
                X_New_Ref_no += "Please go to Define Transaction Template and Define Document No........!"
                Return False
            End If
            X_Ref_No = GenerateNewRefNo(M_DataSet_INSIDE_GET_NEW_DOC_NO.Tables(0).Rows(0).Item(0).ToString.Trim)
        End If

        Do

            M_Sql_Command = "select ref_no from PAYMENTRECEIPTHEAD where ref_no = '" & Trim(X_Ref_No) & "'"
            M_DataSet_INSIDE_GET_NEW_DOC_NO = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Command, M_Error)

            ' A candidate already in the header table starts the inner loop. That loop re-reads
            ' Last_No, derives a fresh candidate, and stores it as Last_No whenever it is still
            ' taken or appears with a DELETION history row. Each pass therefore builds on the last
            ' rejected number until one is both unused and not recorded as deleted.
            If M_DataSet_INSIDE_GET_NEW_DOC_NO.Tables(0).Rows.Count > 0 Then
                Do

                    If M_MS_Access_Database = True Then

                        ' Only the first 40 characters of Last_No are used. Access uses mid(), SQL
                        ' Server uses LEFT.
                        M_Sql_Command = "select  mid(Last_No,1,40) from RefNoRecord where type = '" & X_Ttype_Cd & "'"

                    ElseIf M_MS_Sql_Database = True Then

                        M_Sql_Command = "select  LEFT(Last_No,40) from RefNoRecord where type = '" & X_Ttype_Cd & "'"

                    End If
                    M_DataSet_INSIDE_GET_NEW_DOC_NO = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Command, M_Error)

                    If IsDBNull(M_DataSet_INSIDE_GET_NEW_DOC_NO.Tables(0).Rows(0).Item(0)) = False Then
                        X_Ref_No = GenerateNewRefNo(M_DataSet_INSIDE_GET_NEW_DOC_NO.Tables(0).Rows(0).Item(0).ToString.Trim)
                    Else
                        Exit Function
                    End If

                    M_Sql_Command = "select ref_no from PAYMENTRECEIPTHEAD_HS where TTY_CODE='" & X_Ttype_Cd & "' and ref_no ='" & Trim(X_Ref_No) & "' and HS_Action_Mode='DELETION'"
                    M_DataSet_INSIDE_GET_NEW_DOC_NO = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Command, M_Error)

                    If M_DataSet_INSIDE_GET_NEW_DOC_NO.Tables(0).Rows.Count = 0 Then
                        M_Sql_Command = "select ref_no from PAYMENTRECEIPTHEAD where ref_no = '" & Trim(X_Ref_No) & "'"
                        M_DataSet_INSIDE_GET_NEW_DOC_NO = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Command, M_Error)
                        '---------------------------------------------------------------------------------------------------------------------------------------'
                        ' if Deleted Av then get same no
                        '--------------------------------------------------------------------------------------------------------------------------------------'
                        If M_DataSet_INSIDE_GET_NEW_DOC_NO.Tables(0).Rows.Count = 0 Then
                            Exit Do
                        Else
                            M_Sql_Command = "update RefNoRecord  set Last_No = '" & Trim(X_Ref_No) & "' where  type ='" & X_Ttype_Cd & "'"

                            ' Runs directly on the class-level command, which the caller attached
                            ' to the open transaction, so these Last_No updates are rolled back
                            ' with everything else.
                            mOleDBCommand.CommandText = M_Sql_Command
                            mOleDBCommand.ExecuteNonQuery()
                        End If
                    Else
                        M_Sql_Command = "update RefNoRecord  set Last_No = '" & Trim(X_Ref_No) & "' where  type ='" & X_Ttype_Cd & "'"

                        mOleDBCommand.CommandText = M_Sql_Command
                        mOleDBCommand.ExecuteNonQuery()
                    End If
                    '-----------------------------------------------------------------------------------------------------------------'

                Loop

            Else
                ' A candidate not in the header table can still be recorded as deleted. In that
                ' case the next candidate is derived from the history ref_no and checked again;
                ' otherwise the candidate is accepted.
                M_Sql_Command = "select ref_no from PAYMENTRECEIPTHEAD_HS where TTY_CODE='" & X_Ttype_Cd & "' and ref_no ='" & Trim(X_Ref_No) & "' and HS_Action_Mode='DELETION'"
                M_DataSet_INSIDE_GET_NEW_DOC_NO = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Command, M_Error)

                If M_DataSet_INSIDE_GET_NEW_DOC_NO.Tables(0).Rows.Count > 0 Then
                    X_Ref_No = GenerateNewRefNo(M_DataSet_INSIDE_GET_NEW_DOC_NO.Tables(0).Rows(0).Item(0).ToString.Trim)
                Else
                    Exit Do
                End If

            End If
        Loop
        X_New_Ref_no = X_Ref_No
        Return True

    End Function

    ''' <summary>
    ''' Runs a non-query on the OleDb command for Access, or on the SqlClient command otherwise.
    ''' Failure is reported only as message text in X_Error, never thrown.
    ''' </summary>
    Private Function ExecuteSQL_Current_Session_NEW(ByVal pSQl As String, ByRef X_Error As String) As Integer

        X_Error = ""
        '-----------------------------------------------------------------------------
        'if data base is access
        '-------------------------------------------------------------------------------
        If M_MS_Access_Database = True Then
            Try
                mOleDBCommand.CommandText = pSQl
                mOleDBCommand.ExecuteNonQuery()
            Catch ex As Exception
                X_Error = ex.Message
                Exit Try
            End Try
        Else

            Try
                mSqlCommand.CommandText = pSQl
                mSqlCommand.ExecuteNonQuery()
            Catch ex As Exception
                X_Error = ex.Message
                Exit Try
            End Try

        End If

    End Function

    ''' <summary>
    ''' Runs a query on the back end's shared command with a 600-second timeout. On the SqlClient
    ''' path, the command is enlisted in mSqlBeginTrans first. On failure it returns Nothing and
    ''' fills X_Error_Message, so callers must check the message before reading Tables(0).
    ''' </summary>
    Private Function GetDataSet_FROM_CURRENT_SESSION_NEW(ByVal pSQLCommand As String, ByRef X_Error_Message As String) As DataSet

        Dim MLastString As String = ""
        MLastString = Replace(pSQLCommand, Chr(34), "")
        Dim pReturnDataSet As New DataSet("DS")

        X_Error_Message = ""

        If M_MS_Access_Database = True Then
            Dim oleAdp As New OleDb.OleDbDataAdapter
            Dim filledRows As Integer

            mOleDBCommand.CommandText = pSQLCommand
            oleAdp.SelectCommand = mOleDBCommand
            oleAdp.SelectCommand.CommandTimeout = 600
            If IsNothing(oleAdp) Then
            Else
                Try
                    filledRows = oleAdp.Fill(pReturnDataSet)
                Catch ex As Exception
                    X_Error_Message = ex.Message.Trim
                    oleAdp.Dispose()
                    Return Nothing
                Finally
                End Try
            End If

            oleAdp.Dispose()

        Else

            Dim SqlAdp As New SqlClient.SqlDataAdapter
            Dim filledRows As Integer

            mSqlCommand.CommandText = pSQLCommand
            mSqlCommand.Transaction = mSqlBeginTrans
            SqlAdp.SelectCommand = mSqlCommand
            SqlAdp.SelectCommand.CommandTimeout = 600

            If IsNothing(SqlAdp) Then
            Else
                Try
                    filledRows = SqlAdp.Fill(pReturnDataSet)
                Catch ex As Exception
                    X_Error_Message = ex.Message.Trim
                    SqlAdp.Dispose()
                    Return Nothing
                Finally
                End Try
            End If
            SqlAdp.Dispose()

        End If

        Return pReturnDataSet

    End Function

    ''' <summary>
    ''' Builds an OleDb connection string from class-level settings. The server mode uses server
    ''' name, catalog, user and password. The Access mode uses the file path, provider and database
    ''' password. The result is returned as an Object holding the string.
    ''' </summary>
    Private Function BuildSQLConnectionString_NEW() As Object

        If M_MS_Access_Database = False Then

            Dim M_MS_Sql_Connection As New OleDb.OleDbConnectionStringBuilder
            M_MS_Sql_Connection.ConnectionString = "Data Source=" & M_IXBEVO_SQL_SERVER_NAME & ";Initial Catalog=" & M_IXBEVO_SQL_DB_NAME & ";User ID=" & M_SQL_User & ";Password=" & M_SQL_Password
            BuildSQLConnectionString_NEW = M_MS_Sql_Connection.ConnectionString

        Else
            Dim M_MS_Access_Connection As New OleDb.OleDbConnectionStringBuilder
            M_MS_Access_Connection.ConnectionString = "Data Source=" & M_IXBEVO_DB_Path_For_access
            M_MS_Access_Connection.Add("Provider", "Microsoft.Jet.Oledb.4.0")
            M_MS_Access_Connection.Add("Jet OLEDB:Database Password", M_ACCESS_Password)

            BuildSQLConnectionString_NEW = M_MS_Access_Connection.ConnectionString

        End If

    End Function
End Class
