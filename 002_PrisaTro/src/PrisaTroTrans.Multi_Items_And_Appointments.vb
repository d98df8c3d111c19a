' Writes item-master and appointment records inside a database transaction, using the OleDb
' objects or, for the appointment methods, the SqlClient objects when M_MS_Access_Database is
' False. Each public method opens the shared connection and begins a transaction. It then builds
' SQL text by concatenation, with Quote_SQL_Text doubling apostrophes and Check_SQL_Number
' rejecting non-numeric input, and runs the statements. On any exception it rolls back, closes the
' connection and returns False with the message in its ByRef string; otherwise it commits, closes
' and returns True. Appointments inserted here start with Status 'Open', the status that the
' status-update method requires before a Confirm or Cancel.
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports VelriTia.DormeFenLib001

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Updates existing fi_itmmast rows, one for each row of the first table parsed from pXML,
    ''' matched on ItemID. Every row runs in one transaction, so one bad row rolls back the rows
    ''' already updated and returns False with the message in X_Return_String. A bad row is an
    ''' unknown group name, a non-numeric price or a failed update.
    ''' </summary>
    Public Function M_Proc_Modify_Multi_Items(ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean
        Dim X_DS As New DataSet
        Dim X_DS_AUTO_NO As New DataSet
        Dim X_SQL As String = ""
        Dim X_ERROR_STR As String = ""
        Dim X_Return_String_LEDGER As String = ""
        ' A blank pXML returns before any connection is opened, so there is nothing to roll back
        ' or close.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            M_Proc_Modify_Multi_Items = False
            Exit Function
        End If

        X_DS = M_Proc_XML_TO_DataSet(pXML)

        ' This method always uses the OleDb objects, whatever M_MS_Access_Database says; the flag
        ' only changes the SQL text built below.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            Dim ix_Po As Integer
            Dim X_GRP_CD As String = ""
            For ix_Po = 0 To X_DS.Tables(0).Rows.Count - 1

                If M_MS_Access_Database = True Then
                    X_SQL = "SELECT GRP_CD FROM FI_GRP_MASTER WHERE GRP_SNAME='" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("GRP_SNAME").ToString.Trim) & "'"
                Else
                    ' On the non-Access path, string literals get the N prefix so they are sent as
                    ' Unicode text; the Access path sends plain quoted text.
                    X_SQL = "SELECT GRP_CD FROM FI_GRP_MASTER WHERE GRP_SNAME=N'" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("GRP_SNAME").ToString.Trim) & "'"
                End If
                ' The group code comes from this lookup, not from the XML. Either an error string
                ' or an empty result aborts the whole batch. When several groups share the short
                ' name, the first returned row wins.
                X_DS_AUTO_NO = GetDataSet_FROM_CURRENT_SESSION(X_SQL, X_ERROR_STR)
                If X_ERROR_STR.Trim <> "" Then
                    Throw New System.Exception(X_ERROR_STR & " At getting Group Code for Group Name : " & X_DS.Tables(0).Rows(ix_Po)("GRP_SNAME").ToString.Trim)
                End If
                If X_DS_AUTO_NO.Tables(0).Rows.Count = 0 Then
                    Throw New System.Exception(X_ERROR_STR & " Group Code not available for Group Name : " & X_DS.Tables(0).Rows(ix_Po)("GRP_SNAME").ToString.Trim)
                End If
                X_GRP_CD = X_DS_AUTO_NO.Tables(0).Rows(0).Item(0).ToString.Trim

                X_SQL = "update fi_itmmast set "

                If M_MS_Access_Database = True Then
                    X_SQL = X_SQL & " ITEM_DESC ='" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("ITEM_DESC").ToString.Trim) & "'"
                Else
                    X_SQL = X_SQL & " ITEM_DESC =N'" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("ITEM_DESC").ToString.Trim) & "'"
                End If

                If M_MS_Access_Database = True Then
                    X_SQL = X_SQL & ",UNIT ='" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("UNIT").ToString.Trim) & "'"
                Else
                    X_SQL = X_SQL & ",UNIT =N'" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("UNIT").ToString.Trim) & "'"
                End If

                ' Check_SQL_Number hands back the trimmed text itself once it parses. So "12.50"
                ' goes into the SQL as 12.50, while an empty value, "1,200" or "1e3" throws and
                ' rolls back every row.
                X_SQL = X_SQL & ",SALE_PRICE =" & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("SALE_PRICE"))
                X_SQL = X_SQL & ",Dine_IN_Price =" & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("Dine_IN_Price"))
                X_SQL = X_SQL & ",Counter_Price =" & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("Counter_Price"))
                X_SQL = X_SQL & ",Drive_Through_Price =" & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("Drive_Through_Price"))
                X_SQL = X_SQL & ",Delivery_Price =" & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("Delivery_Price"))
                X_SQL = X_SQL & ",Staff_Price =" & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("Staff_Price"))
                X_SQL = X_SQL & ",TYPE_OF_ITEM ='" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("TYPE_OF_ITEM").ToString.Trim) & "'"
                X_SQL = X_SQL & ",BAR_CODE_NON_BAR_CODE ='" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("BAR_CODE_NON_BAR_CODE").ToString.Trim) & "'"
                X_SQL = X_SQL & ",ALLOW_CHANGE_RATE ='" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("ALLOW_CHANGE_RATE").ToString.Trim) & "'"

                X_SQL = X_SQL & ",GRP_CD ='" & Quote_SQL_Text(X_GRP_CD) & "'"

                If M_MS_Access_Database = True Then
                    ' On Access an empty secondary description is stored as a single space. The
                    ' non-Access branch stores the trimmed text even when it is empty.
                    If X_DS.Tables(0).Rows(ix_Po)("ITEM_DESC_SL").ToString.Trim <> "" Then
                        X_SQL = X_SQL & ",ITEM_DESC_SL ='" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("ITEM_DESC_SL").ToString.Trim) & "'"
                    Else
                        X_SQL = X_SQL & ",ITEM_DESC_SL =' '"
                    End If
                Else
                    X_SQL = X_SQL & ",ITEM_DESC_SL =N'" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("ITEM_DESC_SL").ToString.Trim) & "'"
                End If

                X_SQL = X_SQL & ",Service_Provider_Require ='" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("Service_Provider_Require").ToString.Trim) & "'"
                ' BarCode is the one text field here that is not trimmed, so surrounding spaces
                ' are stored as given.
                X_SQL = X_SQL & ",BarCode ='" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("BarCode").ToString) & "'"
                X_SQL = X_SQL & ",Order_By =" & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("Order_By"))
                X_SQL = X_SQL & ",Make_Time =" & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("Make_Time"))
                X_SQL = X_SQL & ",KOT_Display_At_Station_ID =" & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("KOT_Display_At_Station_ID"))
                X_SQL = X_SQL & ",Food_Dept_Code =" & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("Food_Dept_Code"))
                X_SQL = X_SQL & ",Allow_KOT_Void_Time =" & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("Allow_KOT_Void_Time"))
                X_SQL = X_SQL & ",veg_Non_Veg ='" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("veg_Non_Veg").ToString.Trim) & "'"
                X_SQL = X_SQL & ",ACTIVE_INACTIVE ='" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("ACTIVE_INACTIVE").ToString.Trim) & "'"

                ' ItemID also goes through Check_SQL_Number, so a missing or non-numeric ID throws
                ' instead of producing a malformed WHERE clause.
                X_SQL = X_SQL & " where itemID = " & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("ItemID"))
                ExecuteSQL_Current_Session(X_SQL, X_ERROR_STR)
                If X_ERROR_STR.Trim <> "" Then
                    Throw New System.Exception(X_ERROR_STR & " At M_Proc_Modify_Multi_Items")
                End If

            Next

        Catch ex As Exception
            ' The rollback has to come before the command and connection are disposed, since it
            ' runs on that open connection.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try

        ' The commit is reached only after every row's update succeeded.
        mOleDBTransaction.Commit()
        X_DS.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        X_Return_String = "Successfully modified item/s............!"
        Return True
    End Function

    ''' <summary>
    ''' Adds, deletes or reschedules FI_App_Sch rows according to pAction, which is compared exactly
    ''' with "ADD", "DELETE" and "MODIFY". Any other value opens and commits a transaction with no
    ''' statements and still returns True. ADD inserts one appointment per XML row and reports the
    ''' new IDs. DELETE and MODIFY act on the single pApp_ID within X_Loc_code.
    ''' </summary>
    Public Function M_Proc_Save_FI_App_Sch(ByVal X_Loc_code As String, ByVal pAction As String, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String, ByRef X_Return_RefNo As Long, ByVal pApp_ID As Long, ByVal X_Modified_Date_dd_mmm_yyyy_hh_mm_tt As String, ByRef X_Return_Ref_no_String As String) As Boolean
        Dim X_DS As New DataSet
        Dim X_DS_AUTO_NO As New DataSet
        Dim X_SQL As String = ""
        Dim X_ERROR_STR As String = ""
        Dim X_New_App_ID As Long = 0
        Dim X_New_App_ID_combo As Long = 0
        ' Only ADD needs XML; DELETE and MODIFY work from pApp_ID, X_Loc_code and the modified
        ' date text alone.
        If pAction = "ADD" Then
            If pXML.Trim = "" Then
                X_Return_String = "Please pass XML Data ...........!"
                M_Proc_Save_FI_App_Sch = False
                Exit Function
            End If

            X_DS = M_Proc_XML_TO_DataSet(pXML)
        End If

        ' Access uses the OleDb objects. Otherwise the SqlClient connection is opened with a
        ' ReadCommitted transaction, and the commit and rollback below pick the same branch.
        If M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        Dim X_Date As DateTime = M_Proc_Get_Server_Date_Time_Current_Session()
        Try
            If pAction = "ADD" Then
                Dim ix_Po As Integer
                For ix_Po = 0 To X_DS.Tables(0).Rows.Count - 1
                    ' The next ID is queried again for every row rather than counted up locally.
                    ' Each call therefore relies on the previous row's insert being visible to the
                    ' max(App_ID) query.
                    X_New_App_ID = Get_Next_ID_From_FI_App_Sch_NEW()
                    ' Rows are grouped into combos by App_ID_COMBO. The first row always starts a
                    ' combo with its own new ID, and any later row whose ComboID is 0 starts
                    ' another one. Example: ComboIDs 0,5,5,0 getting IDs 101 to 104 yield combo
                    ' IDs 101,101,101,104.
                    If ix_Po = 0 Then
                        X_New_App_ID_combo = X_New_App_ID
                    Else
                        If Val(X_DS.Tables(0).Rows(ix_Po)("ComboID")) = 0 Then
                            X_New_App_ID_combo = X_New_App_ID
                        End If
                    End If

                    ' The start time is the formatted date with the time text appended, converted
                    ' implicitly to DateTime. The end time adds Service_Time minutes to it.
                    ' Example: a 10:30 AM start with Service_Time 45 ends at 11:15 AM, and 11:30
                    ' PM with 60 rolls to the next day.
                    Dim X_App_DateTime As DateTime = Format(CDate(X_DS.Tables(0).Rows(ix_Po)("Appoitment_Date")), "dd-MMM-yyyy") & " " & X_DS.Tables(0).Rows(ix_Po)("Appoitment_Time").ToString.Trim
                    Dim X_App_DateTime_end As String = Format(X_App_DateTime.AddMinutes(X_DS.Tables(0).Rows(ix_Po)("Service_Time")), "dd-MMM-yyyy hh:mm tt")

                    X_SQL = "insert into FI_App_Sch("
                    X_SQL = X_SQL & " App_ID"
                    X_SQL = X_SQL & ",App_ID_COMBO"
                    X_SQL = X_SQL & ",App_DateTime"
                    X_SQL = X_SQL & ",App_DateTime_End"
                    X_SQL = X_SQL & ",Cust_ID"
                    X_SQL = X_SQL & ",SP_ID"
                    X_SQL = X_SQL & ",ItemID"
                    X_SQL = X_SQL & ",UserID"
                    X_SQL = X_SQL & ",UserName"
                    X_SQL = X_SQL & ",StationID"
                    X_SQL = X_SQL & ",StationName"
                    X_SQL = X_SQL & ",Created_Date"
                    X_SQL = X_SQL & ",Notes"
                    X_SQL = X_SQL & ",ComboID"
                    X_SQL = X_SQL & ",Table_Ref_No"
                    X_SQL = X_SQL & ",loc_code"
                    X_SQL = X_SQL & ",Status"
                    X_SQL = X_SQL & ") values("
                    X_SQL = X_SQL & X_New_App_ID
                    X_SQL = X_SQL & "," & X_New_App_ID_combo
                    ' App_DateTime is written from the same date and time text, with the time
                    ' untrimmed, rather than from X_App_DateTime.
                    X_SQL = X_SQL & ",'" & Format(CDate(X_DS.Tables(0).Rows(ix_Po)("Appoitment_Date")), "dd-MMM-yyyy") & " " & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("Appoitment_Time").ToString) & "'"
                    X_SQL = X_SQL & ",'" & X_App_DateTime_end & "'"
                    X_SQL = X_SQL & "," & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("Cust_ID"))
                    X_SQL = X_SQL & "," & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("SP_ID"))
                    X_SQL = X_SQL & "," & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("ItemID"))
                    X_SQL = X_SQL & "," & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("UserID"))
                    X_SQL = X_SQL & ",'" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("UserName").ToString.Trim) & "'"
                    X_SQL = X_SQL & "," & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("StationID"))
                    X_SQL = X_SQL & ",'" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("StationName").ToString.Trim) & "'"
                    ' Created_Date takes the server time from M_Proc_Get_Server_Date_Time,
                    ' formatted to the minute.
                    X_SQL = X_SQL & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt") & "'"
                    ' Blank notes are stored as a single space instead of an empty string.
                    If X_DS.Tables(0).Rows(ix_Po)("Notes").ToString.Trim = "" Then
                        X_SQL = X_SQL & ",' '"
                    Else
                        X_SQL = X_SQL & ",'" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("Notes").ToString.Trim) & "'"
                    End If

                    X_SQL = X_SQL & "," & Check_SQL_Number(X_DS.Tables(0).Rows(ix_Po)("ComboID"))
                    X_SQL = X_SQL & ",'" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("Table_Ref_No").ToString.Trim) & "'"
                    X_SQL = X_SQL & ",'" & Quote_SQL_Text(X_DS.Tables(0).Rows(ix_Po)("Loc_code").ToString.Trim) & "'"
                    ' A new appointment always begins as 'Open', which is the only status
                    ' M_Proc_Save_FI_App_Sch_Status_Update will confirm or cancel from.
                    X_SQL = X_SQL & ",'Open'"
                    X_SQL = X_SQL & ")"

                    ExecuteSQL_Current_Session_NEW(X_SQL, X_ERROR_STR)
                    If X_ERROR_STR.Trim <> "" Then
                        Throw New System.Exception(X_ERROR_STR)
                    End If
                    ' X_Return_Ref_no_String is appended to, never reset. The caller gets its
                    ' incoming text followed by each new ID and a trailing comma, e.g. "101,102,".
                    X_Return_Ref_no_String = X_Return_Ref_no_String & X_New_App_ID.ToString.Trim & ","
                Next
            End If
            If pAction = "DELETE" Then
                ' Both DELETE and MODIFY match on App_ID and location together, so an ID belonging
                ' to another loc_code is left untouched.
                X_SQL = "DELETE FROM FI_App_Sch where App_ID=" & pApp_ID & " and loc_code='" & Quote_SQL_Text(X_Loc_code.Trim) & "'"

                ExecuteSQL_Current_Session_NEW(X_SQL, X_ERROR_STR)
                If X_ERROR_STR.Trim <> "" Then
                    Throw New System.Exception(X_ERROR_STR)
                End If
            End If
            If pAction = "MODIFY" Then
                ' MODIFY rewrites only App_DateTime, using the caller's text as given.
                ' App_DateTime_End keeps its stored value.
                X_SQL = "UPDATE  FI_App_Sch  SET App_DateTime ='" & Quote_SQL_Text(X_Modified_Date_dd_mmm_yyyy_hh_mm_tt) & "'" _
                    & " where   App_ID=" & pApp_ID & " And loc_code='" & Quote_SQL_Text(X_Loc_code.Trim) & "'"

                ExecuteSQL_Current_Session_NEW(X_SQL, X_ERROR_STR)
                If X_ERROR_STR.Trim <> "" Then
                    Throw New System.Exception(X_ERROR_STR)
                End If
            End If
        Catch ex As Exception
            ' The rollback and cleanup follow the same provider branch that opened the connection,
            ' so only the objects actually in use are touched.
            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlBeginTrans.Rollback()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            X_Return_String = ex.Message
            Return False
        End Try

        X_DS.Dispose()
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
        ' X_Return_RefNo holds the last ID assigned in the ADD loop, which for a multi-row add is
        ' the highest new ID. For DELETE and MODIFY it stays 0.
        X_Return_RefNo = X_New_App_ID
        X_Return_String = "Successfully Save Appointment............!"

        Return True
    End Function
    ''' <summary>
    ''' Sets the Status of one appointment after checking its current status against the requested
    ''' one. X_Error carries either the rejection reason or the success message.
    ''' </summary>
    Public Function M_Proc_Save_FI_App_Sch_Status_Update(ByVal X_Loc_code As String, ByVal pAction_New_Status As String, ByVal x_App_ID As Integer, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Error As String) As Boolean
        Dim X_DS As New DataSet
        Dim X_DS_AUTO_NO As New DataSet
        Dim X_SQL As String = ""
        Dim X_New_App_ID As Long = 0

        If M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        Dim X_Date As DateTime = M_Proc_Get_Server_Date_Time_Current_Session()
        Try

            ' The current status is read with GetDataSet and filtered by app_id only. The update
            ' below also filters by loc_code.
            X_SQL = "select app_DateTime,Status"
            X_SQL = X_SQL & " from fi_app_sch where app_id =" & x_App_ID
            X_DS = GetDataSet(X_SQL, X_Error, "")
            If X_Error.Trim <> "" Then
                Throw New System.Exception(X_Error)
            End If

            If X_DS.Tables(0).Rows.Count = 0 Then
                Throw New System.Exception("Sorry Appointment not found.....")
            End If

            ' A row with a null Status is rejected before any status comparison.
            If IsDBNull(X_DS.Tables(0).Rows(0)("Status")) Then
                Throw New System.Exception("Sorry Appointment found null.....")
            End If
            ' Confirm needs the raw stored status to be "Open" and App_DateTime not earlier than
            ' Now on the local clock. This comparison does not trim, while the checks below do.
            If pAction_New_Status = "Confirm" Then
                If X_DS.Tables(0).Rows(0)("Status") <> "Open" Then
                    Throw New System.Exception("Sorry Only Confirm from open is possible.....")
                End If
                If CDate(X_DS.Tables(0).Rows(0).Item("App_DateTime")) < Now Then
                    Throw New System.Exception("Sorry Appointment date already over  .....")
                End If
            End If

            ' These Executed, Cancel and Deleted checks apply to every requested status, not just
            ' Confirm and Cancel.
            If X_DS.Tables(0).Rows(0).Item("Status").ToString.Trim = "Executed" Then
                Throw New System.Exception("Sorry Appointment already converted to invoice.....")
            End If
            If X_DS.Tables(0).Rows(0).Item("Status").ToString.Trim = "Cancel" Or X_DS.Tables(0).Rows(0).Item("Status").ToString.Trim = "Deleted" Then
                Throw New System.Exception("Sorry Appointment already Cancel.....")
            End If
            ' The requested value itself becomes the new status. After a Confirm the stored status
            ' is "Confirm", so a later Cancel is refused here.
            If pAction_New_Status = "Cancel" Then
                If X_DS.Tables(0).Rows(0)("Status") <> "Open" Then
                    Throw New System.Exception("Sorry Only Confirm frm open is possible.....")
                End If
            End If


            ' Statuses other than Confirm and Cancel are stored as passed, limited only by the
            ' Executed, Cancel and Deleted checks above.
            X_SQL = "update fi_app_sch set Status='" & Quote_SQL_Text(pAction_New_Status) & "' where app_id=" & x_App_ID & " and loc_code='" & Quote_SQL_Text(X_Loc_code.Trim) & "'"
            ExecuteSQL_Current_Session_NEW(X_SQL, X_Error)
            If X_Error.Trim <> "" Then
                Throw New System.Exception(X_Error)
            End If

        Catch ex As Exception
            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlBeginTrans.Rollback()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            X_Error = ex.Message
            Return False
        End Try

        X_DS.Dispose()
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

        X_Error = "Successfully Change Status............!"

        Return True
    End Function

    ''' <summary>
    ''' Returns one more than the largest App_ID, or 1 when no row comes back or the maximum is null
    ''' (an empty table). For example, a maximum of 41 gives 42. With no declared return type, the
    ''' Long comes back as Object.
    ''' </summary>
    Private Function Get_Next_ID_From_FI_App_Sch()
        Dim X_SQL As String = ""
        Dim X_ERROR_STR As String = ""
        Dim X_Ds As New DataSet
        Dim X_ID As Long = 0

        X_SQL = "select max(App_ID) from FI_App_Sch"

        X_Ds = GetDataSet_FROM_CURRENT_SESSION(X_SQL, X_ERROR_STR)
        If X_ERROR_STR.Trim <> "" Then
            Throw New System.Exception(X_ERROR_STR)
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            X_ID = 1
        Else
            If IsDBNull(X_Ds.Tables(0).Rows(0).Item(0)) Then
                X_ID = 1
            Else
                X_ID = Val(X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim) + 1
            End If
        End If
        Return X_ID
    End Function
    ''' <summary>
    ''' Same rule as Get_Next_ID_From_FI_App_Sch, but queried through
    ''' GetDataSet_FROM_CURRENT_SESSION_NEW, and it disposes the DataSet before returning.
    ''' </summary>
    Private Function Get_Next_ID_From_FI_App_Sch_NEW()
        Dim X_SQL As String = ""
        Dim X_ERROR_STR As String = ""
        Dim X_Ds As New DataSet
        Dim X_ID As Long = 0

        X_SQL = "select max(App_ID) from FI_App_Sch"

        X_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL, X_ERROR_STR, True)
        If X_ERROR_STR.Trim <> "" Then
            Throw New System.Exception(X_ERROR_STR)
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            X_ID = 1
        Else
            If IsDBNull(X_Ds.Tables(0).Rows(0).Item(0)) Then
                X_ID = 1
            Else
                X_ID = Val(X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim) + 1
            End If
        End If
        X_Ds.Dispose()
        Return X_ID
    End Function

    ''' <summary>
    ''' Doubles each apostrophe so the value can sit inside a quoted SQL literal; "Chef's Special"
    ''' becomes "Chef''s Special". Callers add the surrounding quotes themselves.
    ''' </summary>
    Private Function Quote_SQL_Text(ByVal pValue As String) As String
        Return pValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Accepts only an optional leading sign and a decimal point, read with the invariant culture,
    ''' so "-3" and "3.5" pass. Thousands separators, exponents, currency symbols and empty text all
    ''' throw. The trimmed original text is returned, not the parsed Decimal.
    ''' </summary>
    Private Function Check_SQL_Number(ByVal pValue As Object) As String
        Dim X_Value As String = pValue.ToString.Trim
        Dim X_Number As Decimal
        If Not Decimal.TryParse(X_Value, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, X_Number) Then
            Throw New System.Exception("Invalid numeric value : " & X_Value)
        End If
        Return X_Value
    End Function
End Class
