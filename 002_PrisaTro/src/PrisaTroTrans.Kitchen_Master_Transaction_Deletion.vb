' Runs the database work for four jobs. The first saves one kitchen record, adding, modifying or
' deleting it. That save runs on the shared mOleDBCnn connection and on one mOleDBTransaction set
' on mOleDBCommand, and the transaction is committed or rolled back as a whole. The second purge
' copies each sales, payment and log table to a backup table and then empties it, with several
' more tables emptied without a copy. The third purges only settled-invoice rows between two
' validated dates. The fourth zeroes the amounts of listed invoices after
' M_Proc_Build_Invoice_List has checked and re-quoted the list. The last three call ExecuteSQL
' statement by statement, with no transaction.
Imports System.Data.OleDb
Imports ThinkSoftLib001.clsThinkSoftLib
Imports ThinkSoftLib001.BL_ITEM_MST

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Imports System.Security.Cryptography
Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Returns True and a success message, or False with the reason in X_Return_String. Every
    ''' branch reads only the first row of the first table built from pXML, using its Kitchen_Name,
    ''' Printer_Name and kitchen_no columns.
    ''' </summary>
    Public Function M_Proc_Save_Kitchen_Master(ByVal pAction As String, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean
        Dim mT As New DataSet
        Dim M_Main_MQ_Ds As New DataSet

        Dim T_mStr As String = ""
        Dim mError_Str As String = ""

        Dim M_Next_ID As Short = 0

        ' The action is checked in trimmed upper case, so " add " is accepted. Any other text
        ' returns False before a connection is opened.
        If pAction.Trim.ToUpper = "ADD" Or pAction.Trim.ToUpper = "MODIFY" Or pAction.Trim.ToUpper = "DELETE" Then

        Else
            X_Return_String = "Action tag is wrong........!"
            Return False
        End If
        ' Normalising here lets every later comparison use the exact words "ADD", "MODIFY" and
        ' "DELETE".
        pAction = pAction.Trim.ToUpper

        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        Else
            M_Main_MQ_Ds = M_Proc_XML_TO_DataSet(pXML)
        End If


        ' The connection is opened before the Try, so a failure to connect reaches the caller as
        ' an exception instead of a False return.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()

        mOleDBCnn.Open()


        ' The transaction is bound to mOleDBCommand before the _Current_Session helpers are
        ' called. The Catch below then undoes every statement run after this point.
        mOleDBTransaction = mOleDBCnn.BeginTransaction()

        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try

            If pAction = "ADD" Then
                ' The new number is the current maximum plus one. For example, a maximum of 7
                ' inserts kitchen 8.
                T_mStr = "select max(Kitchen_No) from Kitchen_Master "
                mT = GetDataSet_FROM_CURRENT_SESSION(T_mStr, mError_Str)
                If mError_Str.Trim = "" Then
                Else
                    Throw New Exception(mError_Str)
                End If

                ' MAX over an empty table still returns one row, holding DBNull, so the test is on
                ' the value and not on the row count. The first kitchen therefore gets number 1.
                If IsDBNull(mT.Tables(0).Rows(0).Item(0)) = False Then
                    M_Next_ID = mT.Tables(0).Rows(0).Item(0)
                    ' M_Next_ID is a Short, so a maximum of 32767 overflows here. The exception is
                    ' caught below and the transaction is rolled back.
                    M_Next_ID = M_Next_ID + 1
                Else
                    M_Next_ID = 1
                End If

                T_mStr = "insert into Kitchen_Master(kitchen_no"
                T_mStr += ",Kitchen_Name"
                T_mStr += ",Printer_Name"

                T_mStr += ") values("

                T_mStr &= M_Next_ID

                ' Both text values are trimmed and have each quote doubled before they go between
                ' quotes, so Chef's is written as 'Chef''s'.
                T_mStr = T_mStr & "," & "'" & M_Main_MQ_Ds.Tables(0).Rows(0).Item("Kitchen_Name").ToString.Trim.Replace("'", "''") & "'"
                T_mStr = T_mStr & "," & "'" & M_Main_MQ_Ds.Tables(0).Rows(0).Item("Printer_Name").ToString.Trim.Replace("'", "''") & "'"
                T_mStr += ")"

                ExecuteSQL_Current_Session(T_mStr, mError_Str)

                If mError_Str.Trim = "" Then
                Else
                    Throw New Exception(mError_Str)
                End If
            End If
            If pAction = "MODIFY" Then
                T_mStr = "UPDATE Kitchen_Master  SET  "
                T_mStr = T_mStr & " Kitchen_Name=" & "'" & M_Main_MQ_Ds.Tables(0).Rows(0).Item("Kitchen_Name").ToString.Trim.Replace("'", "''") & "'"
                T_mStr = T_mStr & ",Printer_Name=" & "'" & M_Main_MQ_Ds.Tables(0).Rows(0).Item("Printer_Name").ToString.Trim.Replace("'", "''") & "'"
                ' Val reads only the leading number of the text: "12abc" gives 12, and empty or
                ' non-numeric text gives 0, so the WHERE then targets kitchen_no 0.
                T_mStr = T_mStr & " WHERE kitchen_no=" & Val(M_Main_MQ_Ds.Tables(0).Rows(0).Item("kitchen_no").ToString.Trim)
                ExecuteSQL_Current_Session(T_mStr, mError_Str)

                If mError_Str.Trim = "" Then
                Else
                    Throw New Exception(mError_Str)
                End If
            End If
            If pAction = "DELETE" Then
                ' A kitchen still referenced by any FI_Itmmast row is refused. The refusal is
                ' thrown so that it goes through the same rollback and message path as a database
                ' error.
                T_mStr = "select count(*) from FI_Itmmast WHERE KITCHEN_NO =" & Val(M_Main_MQ_Ds.Tables(0).Rows(0).Item("KITCHEN_NO").ToString.Trim)
                mT = GetDataSet_FROM_CURRENT_SESSION(T_mStr, mError_Str)
                If mError_Str.Trim = "" Then
                Else
                    Throw New Exception(mError_Str)
                End If
                ' The count is read through Val on its text, so a count of 0 or an unreadable
                ' value lets the delete go ahead.
                If mT.Tables(0).Rows.Count > 0 Then
                    If Val(mT.Tables(0).Rows(0).Item(0).ToString.Trim) > 0.0 Then
                        mError_Str = "Sorry Kitchen Exits in item master table.........!"
                        Throw New Exception(mError_Str)
                    End If
                End If


                T_mStr = "DELETE FROM Kitchen_Master WHERE kitchen_no=" & Val(M_Main_MQ_Ds.Tables(0).Rows(0).Item("KITCHEN_NO").ToString.Trim)
                ExecuteSQL_Current_Session(T_mStr, mError_Str)

                If mError_Str.Trim = "" Then
                Else
                    Throw New Exception(mError_Str)
                End If

            End If
        Catch ex As Exception
            ' The rollback comes before the connection is closed because the transaction depends
            ' on the open connection. The exception's message becomes the caller's return text.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try


        ' Reached only when no statement threw, so all of the action's statements are committed
        ' together.
        mOleDBTransaction.Commit()
        M_Main_MQ_Ds.Dispose()

        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        ' The success text is chosen by the same normalised action that picked the branch.
        If pAction = "ADD" Then
            X_Return_String = "SuccessFully added data"
        End If

        If pAction = "MODIFY" Then
            X_Return_String = "SuccessFully modified data"
        End If

        If pAction = "DELETE" Then
            X_Return_String = "SuccessFully deleted data"
        End If


        Return True

    End Function
    ''' <summary>
    ''' Copies each sales, payment and log table to a timestamped backup, then empties it. The
    ''' backup must precede the delete because SELECT INTO copies the rows present at that moment.
    ''' A table whose copy fails is not emptied, and the copy's error is shown where the delete's
    ''' would be. No transaction is opened here, so each statement stands alone.
    ''' </summary>
    Public Function M_Proc_Delete_All_Transactions(ByVal ISCloudb As Boolean) As Boolean

        Dim mTrans_1 As String = ""
        Dim mError_1 As String = ""

        ' Now is read for each statement in the pattern day_month_year_hour_minute_AM/PM, on a
        ' 12-hour clock. One run can straddle a minute and stamp backups differently. A second run
        ' within the same minute reuses the name, and SELECT INTO cannot create a table that
        ' already exists, so that run leaves the tables as they are.
        mTrans_1 = "SELECT * INTO FI_GIISFTR_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " FROM FI_GIISFTR "
        ' The returned mError_1 decides below whether the table is emptied, so this copy must run
        ' before its delete.
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "DELETE FROM FI_GIISFTR "
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        ' No message box follows this pair or the FI_GIISHEAD pair, so an error from them is not
        ' shown at this point.
        mTrans_1 = "SELECT * INTO Receipt_Records_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " FROM Receipt_Records"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "DELETE FROM Receipt_Records"
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)


        mTrans_1 = "SELECT * INTO FI_GIISHEAD_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " FROM FI_GIISHEAD "
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "DELETE FROM FI_GIISHEAD "
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)


        mTrans_1 = "SELECT * INTO FI_GIISFTR_SETTLED_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " FROM FI_GIISFTR_SETTLED "
        ExecuteSQL(mTrans_1, mError_1)


        mTrans_1 = "DELETE FROM FI_GIISFTR_SETTLED "
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "SELECT * INTO FI_giishead_SETTLED_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " FROM FI_giishead_SETTLED "
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "DELETE FROM FI_giishead_SETTLED "
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "SELECT * INTO FI_GIISFTR_FOR_RECORD_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " FROM FI_GIISFTR_FOR_RECORD "


        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "DELETE FROM FI_GIISFTR_FOR_RECORD "
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then

        End If

        mTrans_1 = "SELECT * INTO FI_GIISHEAD_FOR_RECORD_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " FROM FI_GIISHEAD_FOR_RECORD "


        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "DELETE FROM FI_GIISHEAD_FOR_RECORD "
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then

        End If

        mTrans_1 = "SELECT * INTO FI_Cashier_IN_OUT_Log_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " from FI_Cashier_IN_OUT_Log"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_Cashier_IN_OUT_Log"
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If


        mTrans_1 = "SELECT * INTO FI_PAY_REC_OTHERS_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " from FI_PAY_REC_OTHERS"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_PAY_REC_OTHERS"
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "SELECT * INTO FI_StationLogIN_OutRecord_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " from FI_StationLogIN_OutRecord"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_StationLogIN_OutRecord"
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "SELECT * INTO FI_Payment_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " from FI_Payment"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_Payment"
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "SELECT * INTO FI_Payment_SETTLED_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " from FI_Payment_SETTLED"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_Payment_SETTLED"
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        ' The tables from here to the prompt are emptied with no backup copy, each delete running
        ' whatever the previous result was.
        mTrans_1 = "delete from FI_Caller_Billing_Request_log"
        ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "delete from FI_StationMaster_CHECK"
        ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "delete from FI_App_Sch"
        ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "SELECT * INTO FI_GIISFTR_RM_CONSUMPTION_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "_Backup " & " from FI_GIISFTR_RM_CONSUMPTION"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_GIISFTR_RM_CONSUMPTION"
        If mError_1.Trim = "" Then ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "delete from FI_LAST_REF_NO_CHECK_IN"
        ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "delete from FI_LAST_REF_NO_CHECK_OUT"
        ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "delete from User_Check_IN"
        ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "delete from User_Check_OUT"
        ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "delete from FI_KOT_MONITOR_LOG"
        ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "delete from FI_MONTHLY_OFFER_TRANS"
        ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "delete from FI_Pend_Events"
        ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If

        mTrans_1 = "delete from Item_Return_Remark"
        ExecuteSQL(mTrans_1, mError_1)
        If mError_1.Trim <> "" Then
            MsgBox(mError_1, vbExclamation + vbOKOnly, M_MsgBox_Title)
        End If


        ' From here on, errors are not shown to the user. Each statement runs regardless of the
        ' one before it.
        mTrans_1 = "delete from FI_Card_Trans"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_Card_Issued_To_Client"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_Card_Master"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_Split_Invoice"
        ExecuteSQL(mTrans_1, mError_1)


        mTrans_1 = "delete from  FI_Combine_Invoice"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_Combine_Invoice_Detail"
        ExecuteSQL(mTrans_1, mError_1)


        mTrans_1 = "delete from FI_Table_Change"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_C_001 "
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from CASH_DRAWER_OPEN_HISOTRY "
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from RECEIPT_REPRINT_RECORDS"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_Kill_Cashier_Login_History"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_DELETED_ITEM_BF_SAVE"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_Security_OPEN"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "delete from FI_Discount_Access_Records"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "delete from Discount_Remark"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "delete from KOT_PUNCH_RECORDS"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "delete from FI_Additional_Cust_Add"
        ExecuteSQL(mTrans_1, mError_1)


        mTrans_1 = "delete from FI_Delivery_Management"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "delete from  FI_KOT_MONITOR_LOG"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "delete from  FI_KOT_AND_Delivery_Management"
        ExecuteSQL(mTrans_1, mError_1)


        mTrans_1 = "delete from FI_REST_POS_SALE_LINK_IXBEVO_SALE"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "delete from Fi_Payment_Card_Discount_Trans"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "delete from Fi_Payment_Card_Discount_Trans_hs"
        ExecuteSQL(mTrans_1, mError_1)


        Dim mButtonPressed As Short
        ' The prompt appears only when ISCloudb is False. With Yes, each counter table is emptied
        ' and then given a single row: the invoice and KOT counters restart at 0, and the payment
        ' counter at 1.
        If ISCloudb = False Then
            mButtonPressed = MsgBox("Do you want to start invoice number from 1......", MsgBoxStyle.Question + vbYesNo)
            If mButtonPressed = vbYes Then
                mTrans_1 = "delete from FI_LAST_REF_NO"
                ExecuteSQL(mTrans_1, mError_1)
                mTrans_1 = "insert into FI_LAST_REF_NO(LAST_REF_NO) values(0)"
                ExecuteSQL(mTrans_1, mError_1)

                mTrans_1 = "delete from FI_LAST_KOT_NO"
                ExecuteSQL(mTrans_1, mError_1)
                mTrans_1 = "insert into FI_LAST_KOT_NO(LAST_KOT_NO) values(0)"
                ExecuteSQL(mTrans_1, mError_1)

                mTrans_1 = "delete from FI_PAYMENT_LAST_NO"
                ExecuteSQL(mTrans_1, mError_1)
                mTrans_1 = "insert into FI_PAYMENT_LAST_NO(LAST_NO) values(1)"
                ExecuteSQL(mTrans_1, mError_1)
            End If
        End If


        '-------SMS SENT DETAILS------------
        mTrans_1 = "delete from FI_SMS_SENT_HISTORY"
        ExecuteSQL(mTrans_1, mError_1)

        '------Auto DO Delete Item MOvement----
        mTrans_1 = "DELETE FROM GIISFTR WHERE REF_NO IN (SELECT REF_NO FROM GIISHEAD WHERE REMARK LIKE '%DO generated For Restaurant%')"
        ' The detail rows must be deleted before the heads at the GIISHEAD delete below, because
        ' both subqueries find their REF_NO values by reading GIISHEAD's remark. Deleting the
        ' heads first would leave those details behind.
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "DELETE FROM D_GIISFTR WHERE REF_NO IN (SELECT REF_NO FROM GIISHEAD WHERE REMARK LIKE '%DO generated For Restaurant%')"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "DELETE FROM GIISHEAD WHERE REMARK LIKE '%DO generated For Restaurant%'"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "DELETE FROM D_GIISHEAD WHERE REMARK LIKE '%DO generated For Restaurant%'"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "DELETE FROM BILL_PRINT_RECORDS "
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "DELETE FROM Error_Logevent "
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "DELETE FROM  FI_Package_Trans_Detail"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "DELETE FROM  FI_Package_Trans_Header"
        ExecuteSQL(mTrans_1, mError_1)
        mTrans_1 = "DELETE FROM  FI_Package_Trans_Detail_Done"
        ExecuteSQL(mTrans_1, mError_1)


        ' After the purge, Multi_Op_Stock_Update_To_Itmmast runs before Multi_ReCalcClosingStock
        ' on a VelriTia.Transactions built from the shared database settings.
        Dim mTransactions As New VelriTia.Transactions("SAPOSRetailOffice", "NR", XXX_X_Db_Type, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        Dim mError_Str As String = ""
        Dim mResult As Boolean

        ' mResult is overwritten by the second call and never read, so neither result changes the
        ' outcome.
        mResult = mTransactions.Multi_Op_Stock_Update_To_Itmmast()
        mResult = mTransactions.Multi_ReCalcClosingStock("")

        ' True is returned whatever any statement or message box reported.
        Return True

    End Function
    ''' <summary>
    ''' Every filter except the FI_StationLogIN_OutRecord one selects its rows through
    ''' FI_GIISHEAD_SETTLED by Cashier_Settled_Date. That header table is therefore copied and
    ''' deleted last: clearing it earlier would empty the later subqueries. The backup tables here
    ''' take the timestamp but no _Backup suffix.
    ''' </summary>
    Public Function M_Proc_Delete_FROM_TO_Transactions(ByVal X_From_DD_MMM_YYYY As String, ByVal X_TO_DD_MMM_YYYY As String) As Boolean

        Dim mTrans_1 As String = ""
        Dim mError_1 As String = ""

        ' Both dates must parse, otherwise nothing is copied or deleted. Each bound is placed
        ' between # delimiters, which each statement swaps for the database's own (M_Dt_S: # on
        ' Access, ' on SQL Server), and is included in the range. A table is deleted from only
        ' after its backup copy is made: a failed copy (its table already exists, from a run in the
        ' same minute) returns False there.
        If Not M_Proc_Is_Date_Text(X_From_DD_MMM_YYYY) OrElse Not M_Proc_Is_Date_Text(X_TO_DD_MMM_YYYY) Then
            Return False
        End If

        '-----INVOICE SETTELED TABLE-------


        mTrans_1 = "SELECT * INTO FI_GIISFTR_SETTLED_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "  FROM FI_GIISFTR_SETTLED WHERE REF_NO IN (SELECT REF_NO FROM FI_GIISHEAD_SETTLED WHERE Cashier_Settled_Date >=#" & X_From_DD_MMM_YYYY & "# AND Cashier_Settled_Date <=#" & X_TO_DD_MMM_YYYY & "#)"
        ' Every # in the statement is replaced, so the same text serves both database types.
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)
        If mError_1.Trim <> "" Then Return False

        mTrans_1 = "DELETE FROM FI_GIISFTR_SETTLED WHERE REF_NO IN (SELECT REF_NO FROM FI_GIISHEAD_SETTLED WHERE Cashier_Settled_Date >=#" & X_From_DD_MMM_YYYY & "# AND Cashier_Settled_Date <=#" & X_TO_DD_MMM_YYYY & "#)"
        ' The delete's result is not checked, so a failed delete still lets the next table's copy
        ' and delete run.
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)

        '----CASHIER IN OUT TABLE-----

        mTrans_1 = "SELECT * INTO FI_Cashier_IN_OUT_Log_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & " from FI_Cashier_IN_OUT_Log WHERE Record_ID IN (SELECT Record_ID_FI_Cashier_IN_OUT_Log FROM FI_GIISHEAD_SETTLED WHERE Cashier_Settled_Date >=#" & X_From_DD_MMM_YYYY & "# AND Cashier_Settled_Date <=#" & X_TO_DD_MMM_YYYY & "#)"
        ' Cashier log rows are picked by the log record ids stored on settled invoice headers in
        ' the range, not by a date in the log itself.
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)
        If mError_1.Trim <> "" Then Return False

        mTrans_1 = "delete from FI_Cashier_IN_OUT_Log WHERE Record_ID IN (SELECT Record_ID_FI_Cashier_IN_OUT_Log FROM FI_GIISHEAD_SETTLED WHERE Cashier_Settled_Date >=#" & X_From_DD_MMM_YYYY & "# AND Cashier_Settled_Date <=#" & X_TO_DD_MMM_YYYY & "#)"
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)


        ' FI_PAY_REC_OTHERS is matched on Record_ID against the same set of cashier log ids as the
        ' table above.
        mTrans_1 = "SELECT * INTO FI_PAY_REC_OTHERS_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & " from FI_PAY_REC_OTHERS WHERE Record_ID IN (SELECT Record_ID_FI_Cashier_IN_OUT_Log FROM FI_GIISHEAD_SETTLED WHERE Cashier_Settled_Date >=#" & X_From_DD_MMM_YYYY & "# AND Cashier_Settled_Date <=#" & X_TO_DD_MMM_YYYY & "#)"
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)
        If mError_1.Trim <> "" Then Return False

        mTrans_1 = "delete from FI_PAY_REC_OTHERS WHERE Record_ID IN (SELECT Record_ID_FI_Cashier_IN_OUT_Log FROM FI_GIISHEAD_SETTLED WHERE Cashier_Settled_Date >=#" & X_From_DD_MMM_YYYY & "# AND Cashier_Settled_Date <=#" & X_TO_DD_MMM_YYYY & "#)"
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)


        ' Station login records are the only rows filtered by their own Loginout date, with both
        ' bounds inclusive.
        mTrans_1 = "SELECT * INTO FI_StationLogIN_OutRecord_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & " from FI_StationLogIN_OutRecord where Loginout >=#" & X_From_DD_MMM_YYYY & "# and Loginout <=#" & X_TO_DD_MMM_YYYY & "#"
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)
        If mError_1.Trim <> "" Then Return False
        mTrans_1 = "delete from FI_StationLogIN_OutRecord where Loginout >=#" & X_From_DD_MMM_YYYY & "# and Loginout <=#" & X_TO_DD_MMM_YYYY & "#"
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)

        ' Payments are linked by Invoice_ID to the REF_NO of settled headers in the range.
        mTrans_1 = "SELECT * INTO FI_Payment_SETTLED_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & " from FI_Payment_SETTLED where Invoice_ID IN (SELECT REF_NO FROM FI_GIISHEAD_SETTLED WHERE Cashier_Settled_Date >=#" & X_From_DD_MMM_YYYY & "# AND Cashier_Settled_Date <=#" & X_TO_DD_MMM_YYYY & "#)"
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)
        If mError_1.Trim <> "" Then Return False
        mTrans_1 = "delete from FI_Payment_SETTLED where Invoice_ID IN (SELECT REF_NO FROM FI_GIISHEAD_SETTLED WHERE Cashier_Settled_Date >=#" & X_From_DD_MMM_YYYY & "# AND Cashier_Settled_Date <=#" & X_TO_DD_MMM_YYYY & "#)"
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)


        ' Runs after every statement above, so their subqueries could still see these headers.
        mTrans_1 = "SELECT * INTO FI_giishead_SETTLED_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & " FROM FI_giishead_SETTLED WHERE Cashier_Settled_Date >=#" & X_From_DD_MMM_YYYY & "# AND Cashier_Settled_Date <=#" & X_TO_DD_MMM_YYYY & "#"
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)
        If mError_1.Trim <> "" Then Return False

        mTrans_1 = "DELETE FROM FI_giishead_SETTLED WHERE Cashier_Settled_Date >=#" & X_From_DD_MMM_YYYY & "# AND Cashier_Settled_Date <=#" & X_TO_DD_MMM_YYYY & "#"
        ExecuteSQL(mTrans_1.Replace("#", M_Dt_S), mError_1)

        ' True only means that every copy succeeded. Failed deletes are not reported.
        Return True

    End Function
    ''' <summary>
    ''' Text that parses in either the current culture or the invariant culture passes. Nothing,
    ''' empty text and unparseable text return False. The parsed mDate is discarded: callers put the
    ''' original text into SQL, so the database reads the string itself.
    ''' </summary>
    Private Function M_Proc_Is_Date_Text(ByVal x_Value As String) As Boolean
        Dim mDate As Date
        If x_Value Is Nothing Then Return False
        Return Date.TryParse(x_Value, System.Globalization.CultureInfo.CurrentCulture, System.Globalization.DateTimeStyles.None, mDate) _
            OrElse Date.TryParse(x_Value, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, mDate)
    End Function

    ''' <summary>
    ''' Splits the list on commas and trims each item. Each item must be a quoted string or a number
    ''' under invariant NumberStyles.Number. The first bad item returns False and leaves x_Result as
    ''' it was. A quoted item's inner doubled quotes are undone and then every quote is doubled
    ''' again. For example, "'A''B', 12 ,'C'D'" becomes 'A''B',12,'C''D'.
    ''' </summary>
    Private Function M_Proc_Build_Invoice_List(ByVal x_List As String, ByRef x_Result As String) As Boolean
        Dim mParts As New List(Of String)
        If x_List Is Nothing Then Return False
        For Each mItem As String In x_List.Split(","c)
            Dim mValue As String = mItem.Trim
            Dim mNumber As Decimal
            ' At least two characters are required, so a lone quote is not treated as a quoted
            ' item. It fails the number test instead.
            If mValue.Length >= 2 AndAlso mValue.StartsWith("'") AndAlso mValue.EndsWith("'") Then
                mParts.Add("'" & mValue.Substring(1, mValue.Length - 2).Replace("''", "'").Replace("'", "''") & "'")
            ElseIf Decimal.TryParse(mValue, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, mNumber) Then
                mParts.Add(mValue)
            Else
                Return False
            End If
        Next
        x_Result = String.Join(",", mParts)
        Return True
    End Function

    Public Function M_Proc_MAKE_ZERO_VALUE_SELECTED_INVOICE_NO(ByVal x_Invoice_No As String) As Boolean
        Dim mTrans_1 As String = ""
        Dim mError_1 As String = ""

        ' The rebuilt list replaces only this method's copy of x_Invoice_No, because the parameter
        ' is ByVal. An invalid list returns False before any update runs.
        If Not M_Proc_Build_Invoice_List(x_Invoice_No, x_Invoice_No) Then
            Return False
        End If

        '-----INVOICE SETTELED TABLE-------

        mTrans_1 = "UPDATE FI_GIISFTR_SETTLED SET RATE =0  WHERE REF_NO IN (" & x_Invoice_No & ")"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "update FI_Payment_SETTLED set FC_Amount_Tendered=0,Currency_Conversion=0,BC_Amount_Tendered=0,BC_AmountPaid=0 where Invoice_ID IN (" & x_Invoice_No & ")"
        ExecuteSQL(mTrans_1, mError_1)

        mTrans_1 = "update FI_giishead_SETTLED set Gross_Amount=0,Tax_Amount=0,Net_Amount=0 WHERE ref_no in (" & x_Invoice_No & ")"

        ExecuteSQL(mTrans_1, mError_1)


        ' True is returned even if an update failed, because mError_1 is never read.
        Return True

    End Function
End Class
