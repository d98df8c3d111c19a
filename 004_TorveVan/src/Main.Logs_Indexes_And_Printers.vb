' Gathers the module-level helpers for file and event logging, usage tracking, schema maintenance
' and printer listing. Two text loggers write under the application folder. One appends a
' timestamped line to a single KOT file. The other writes a framed block to one file per socket
' under Log and switches itself off through gShouldLogEvent after its first failure. Both fall
' back to the Windows Application event log when the file write throws. The click recorder and
' CreateIndex build SQL text and send each statement through ExecuteSQL, and CreateIndex picks its
' drop syntax from the M_MS_Sql_Database and M_MS_Access_Database flags.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Management
Imports System.Printing
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
''' <summary>
''' Shared logging, usage-tracking, schema-maintenance and printer helpers used across the
''' point-of-sale screens.
''' </summary>
Partial Module Main
    ''' <summary>
    ''' Appends one line per call to &lt;AssemblyName&gt;_KOT.log in the application folder. Unlike
    ''' the TCP/IP log, it ignores gShouldLogEvent and M_Log2File, so it always tries to write.
    ''' </summary>
    Public Sub Logevent_KOT_RECORDS(ByVal pEvent As String)
        ' Opening, writing and closing all sit inside the Try, so a locked file, a missing
        ' permission or a bad path goes to the event log instead of reaching the caller.
        Try
            ' The second argument True opens the file for appending and creates it if it does not
            ' exist yet.
            Using ioStream As New StreamWriter(My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & "_KOT" & ".log", True)
            ' The hh and tt parts give a 12-hour clock, so 14:05:09 is written as 02:05:09 PM. The
            ' month abbreviation follows the current culture.
            ioStream.WriteLine(Format(Now(), "dd-MMM-yyyy hh:mm:ss tt") & vbTab & pEvent)
            ioStream.Close()
            End Using
        Catch ex As Exception
            Dim objLog As New EventLog("Application")
            ' This writes through the shared EventLog.WriteEntry with the assembly name as the
            ' source. If that call throws as well, for example because the source cannot be
            ' registered, the exception leaves this method.
            EventLog.WriteEntry(My.Application.Info.AssemblyName, "Logevent:" & ex.Message, EventLogEntryType.Error)
            objLog.Close()
            objLog.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes a block to Log\&lt;pSockID&gt;.log, giving one file per socket ID. The block is a
    ''' timestamp, a line of '=', the event text and a line of '_'.
    ''' </summary>
    Public Sub Logevent_TCPIP_RECORDS(ByVal pSockID As String, ByVal pModuleName As String, ByVal pEvent As String)
        ' This check sits outside the Try. Once the Catch below sets the flag to False, every
        ' later call leaves here without touching the disk, until other code sets the flag again.
        If gShouldLogEvent = False Then Exit Sub

        Try

            ' Only the exact value "Y" enables file logging. Any other value, including an empty
            ' one, skips it without touching the flag.
            If M_Log2File <> "Y" Then Exit Sub
            ' The Log folder is created on first use. CreateDirectory would also succeed on a
            ' folder that already exists, so the Exists test only saves that call.
            If Not System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\Log") Then
                System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Log")
            End If
            ' The trimmed socket ID becomes the file name. A Nothing ID, or one with characters
            ' not allowed in file names, throws here and lands in the Catch. FileMode.Append
            ' creates the file when it is missing.
            Using fs As New FileStream(My.Application.Info.DirectoryPath & "\Log\" & pSockID.Trim & ".log", FileMode.Append)
            Using ioStream As New StreamWriter(fs)
            ' This log uses a 24-hour clock (HH) and the full weekday name, unlike the 12-hour
            ' format of the KOT log.
            ioStream.WriteLine(Format(Now(), "dddd, dd-MMM-yyyy HH:mm:ss"))
            ' The '=' line separates the timestamp from the event text and the '_' line closes the
            ' entry, so consecutive calls for the same socket read as separate blocks in one file.
            ioStream.WriteLine("========================================")
            ioStream.WriteLine(pEvent)
            ioStream.WriteLine("________________________________________")
            ioStream.Close()
            fs.Close()
            End Using
            End Using

        Catch ex As Exception
            ' After the first failure, file logging is switched off for the later calls described
            ' above. Each failure therefore produces one event-log entry rather than one per call.
            gShouldLogEvent = False
            Dim objLog As New EventLog("Application")
            ' The entry holds the event text, not the exception message. If pEvent is Nothing,
            ' pEvent.Trim throws inside the Catch and the exception leaves this method.
            EventLog.WriteEntry(My.Application.Info.AssemblyName, pEvent.Trim, EventLogEntryType.Error, 234, CShort(99))
            objLog.Close()
            objLog.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Inserts one FI_C_001 row recording which user at which station opened the report or menu
    ''' item X_Report_Menu. The time comes from M_Proc_Get_Server_Date_Time rather than the local
    ''' clock.
    ''' </summary>
    Public Sub M_Proc_Write_Report_Click_Record(ByVal X_Report_Menu As String)
        ' The statement is assembled in L_Sql_Text piece by piece and sent once at the end, so
        ' nothing reaches the database until every value has been formatted.
        Dim L_Sql_Text As String = ""
        Dim L_RPT_SQL As String = ""
        ' The column list and the values list follow the same order, six entries each. Adding a
        ' column means adding its value at the matching position further down.
        L_Sql_Text = "insert into FI_C_001("
        L_Sql_Text = L_Sql_Text & " user_id"
        L_Sql_Text = L_Sql_Text & ",user_name"
        L_Sql_Text = L_Sql_Text & ",Station_ID"
        L_Sql_Text = L_Sql_Text & ",Station_Name"
        L_Sql_Text = L_Sql_Text & ",C_name"
        L_Sql_Text = L_Sql_Text & ",Click_DT"
        L_Sql_Text = L_Sql_Text & ") values("
        ' M_User_ID and StationID are concatenated without quotes, so they must render as numeric
        ' literals for the statement to parse. For example, user 7 named ab'c at station 3 called
        ' Bar opening " Sales " sends values(7,'ab''c',3,'Bar','Sales', followed by the quoted
        ' server time.
        L_Sql_Text = L_Sql_Text & M_User_ID
        ' Doubling each single quote keeps a name containing an apostrophe inside the string
        ' literal. For example, ab'c is sent as 'ab''c'.
        L_Sql_Text = L_Sql_Text & ",'" & Replace(M_User_Name, "'", "''") & "'"
        L_Sql_Text = L_Sql_Text & "," & M_FI_StationMaster.StationID
        L_Sql_Text = L_Sql_Text & ",'" & Replace(M_FI_StationMaster.StationName, "'", "''") & "'"
        ' The menu name is trimmed before its quotes are doubled, so surrounding spaces never
        ' reach C_name.
        L_Sql_Text = L_Sql_Text & ",'" & Replace(X_Report_Menu.Trim, "'", "''") & "'"
        ' The date is sent as text in dd-MMM-yyyy hh:mm:ss tt form, so the server must be able to
        ' parse a month abbreviation in the client's culture.
        L_Sql_Text = L_Sql_Text & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt") & "'"
        L_Sql_Text = L_Sql_Text & ")"
        ' L_RPT_SQL is not read after this call, so nothing here reacts to a failed insert.
        ExecuteSQL(L_Sql_Text, L_RPT_SQL)
    End Sub

    ''' <summary>
    ''' Sends a fixed sequence of DDL statements through ExecuteSQL, one per call, in the order
    ''' written. With X_Create_Index True each guarded block creates its index, key or column
    ''' change. With False only the blocks that have an Else branch drop their index, while
    ''' statements outside any If are still sent. Each statement is a constant string, so a failed
    ''' statement never changes the text of the next one. The only order that matters is the column
    ''' ALTERs that come before each primary key.
    ''' </summary>
    Public Sub CreateIndex(ByVal X_Create_Index As Boolean)
        If X_Create_Index = True Then

        Else
        End If

        ' L_Sql_String is overwritten before every call. The same L_RPT_SQL is passed as the
        ' second argument to every ExecuteSQL call, and only the FI_ITMMAST block reads it
        ' afterwards.
        Dim L_Sql_String As String = ""
        Dim L_RPT_SQL As String = ""

        ' Each index name is fixed, so the create and drop branches name the same object. A call
        ' with True followed later by one with False removes exactly the indexes that have a drop
        ' branch.
        If X_Create_Index = True Then
            L_Sql_String = "create index IDX_FI_giishead_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log ON FI_giishead_SETTLED(Record_ID_FI_Cashier_IN_OUT_Log)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            ' SQL Server gets the table.index form of DROP INDEX. Elsewhere the other branch uses
            ' the index ON table form.
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_giishead_SETTLED.IDX_FI_giishead_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index IDX_FI_giishead_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log on FI_giishead_SETTLED"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If

        ' This composite index leads with the same column as the one above, so both serve lookups
        ' by Record_ID_FI_Cashier_IN_OUT_Log. This one also serves filters that add loc_code.
        If X_Create_Index = True Then
            L_Sql_String = "create index IDX_FI_giishead_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log_loc_code ON FI_giishead_SETTLED(Record_ID_FI_Cashier_IN_OUT_Log,loc_code)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_giishead_SETTLED.IDX_FI_giishead_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log_loc_code"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index IDX_FI_giishead_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log_loc_code on FI_giishead_SETTLED"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If

        ' Column order matters here: Cashier_Settled_Date first serves searches by settle date
        ' alone or by date plus LOC_CODE, but not by LOC_CODE alone.
        If X_Create_Index = True Then
            L_Sql_String = "create index IDX_FI_giishead_SETTLED_Cash_st_date_Loc_code ON FI_giishead_SETTLED(Cashier_Settled_Date,LOC_CODE)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_giishead_SETTLED.IDX_FI_giishead_SETTLED_Cash_st_date_Loc_code"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index IDX_FI_giishead_SETTLED_Cash_st_date_Loc_code on FI_giishead_SETTLED"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If

        ' The same pair of cashier-log indexes built for FI_giishead_SETTLED is repeated for
        ' FI_GIISFTR_SETTLED, with the same create and drop pattern.
        If X_Create_Index = True Then
            L_Sql_String = "create index IDX_FI_GIISFTR_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log ON FI_GIISFTR_SETTLED(Record_ID_FI_Cashier_IN_OUT_Log)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_GIISFTR_SETTLED.IDX_FI_GIISFTR_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index IDX_FI_GIISFTR_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log ON FI_GIISFTR_SETTLED"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If
        If X_Create_Index = True Then
            L_Sql_String = "create index IDX_FI_GIISFTR_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log_LOC_CODE ON FI_GIISFTR_SETTLED(Record_ID_FI_Cashier_IN_OUT_Log,loc_code)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_GIISFTR_SETTLED.IDX_FI_GIISFTR_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log_LOC_CODE"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index IDX_FI_GIISFTR_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log_LOC_CODE ON FI_GIISFTR_SETTLED"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If
        ' Unlike the FI_ITMMAST index further down, this one is not unique, so repeated
        ' descriptions in settled item rows do not stop it from being built.
        If X_Create_Index = True Then
            L_Sql_String = "create index IDX_FI_GIISFTR_SETTLED_ITEM_DESC ON FI_GIISFTR_SETTLED(ITEM_DESC)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_GIISFTR_SETTLED.IDX_FI_GIISFTR_SETTLED_ITEM_DESC"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index IDX_FI_GIISFTR_SETTLED_ITEM_DESC ON FI_GIISFTR_SETTLED"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If
        ' The REF_NO,KOTNO index and the REF_NO-only index below both lead with REF_NO, so
        ' dropping one still leaves lookups by REF_NO covered by the other.
        If X_Create_Index = True Then
            L_Sql_String = "Create index IDX_FI_GISIFTR_REF_NO_KOTNO ON FI_GIISFTR(REF_NO,KOTNO)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_GIISFTR.IDX_FI_GISIFTR_REF_NO_KOTNO"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index IDX_FI_GISIFTR_REF_NO_KOTNO ON FI_GIISFTR"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If

        If X_Create_Index = True Then
            L_Sql_String = "Create index IDX_FI_GISIFTR_REF_NO ON FI_GIISFTR(REF_NO)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_GIISFTR.IDX_FI_GISIFTR_REF_NO"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index IDX_FI_GISIFTR_REF_NO ON FI_GIISFTR"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If

        ' KOTNO, KOT_Print_Seq_No, ITEM_DESC and several later indexes and keys have no drop
        ' branch, so calling with False leaves them in place.
        If X_Create_Index = True Then
            L_Sql_String = "Create index IDX_FI_GISIFTR_KOTNO ON FI_GIISFTR(KOTNO)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        ' The print-sequence index has no drop branch either, so it survives a call with False.
        If X_Create_Index = True Then
            L_Sql_String = "Create index IDX_FI_GISIFTR_KOT_Print_Seq_No ON FI_GIISFTR(KOT_Print_Seq_No)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            ' A unique index on ITEM_DESC cannot be built while two items share a description.
            L_Sql_String = "create unique index IDX_FI_ITMMAST_ITEM_DESC ON FI_ITMMAST(ITEM_DESC)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
            If L_RPT_SQL.Trim <> "" Then
                ' A non-empty error that does not name the index is shown as a
                ' duplicate-description warning. An error text that contains the index name
                ' produces no message box.
                If InStr(L_RPT_SQL, "IDX_FI_ITMMAST_ITEM_DESC") = 0 Then
                    ' For example, an error text E is shown as "Item Description found double as
                    ' table :FI_ITMMAST E", with the title taken from M_MsgBox_Title.
                    L_RPT_SQL = "Item Description found double as table :FI_ITMMAST " & L_RPT_SQL
                    MsgBox(L_RPT_SQL, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                End If
            End If
        Else
        End If

        If X_Create_Index = True Then
            ' Adding this primary key fails while Curr_Notes holds duplicate or null values.
            L_Sql_String = "Alter table Curr_Deno_Mast add CONSTRAINT PK_Curr_NOTES primary key(Curr_Notes)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        ' The single-column Punch_DT index and the Punch_DT,Station_ID index below both lead with
        ' Punch_DT, and neither has a drop branch.
        If X_Create_Index = True Then
            L_Sql_String = "create index Punch_DT_FI_DELETED_ITEM_BF_SAVE on FI_DELETED_ITEM_BF_SAVE(Punch_DT)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            L_Sql_String = "create index Punch_DT_FI_DELETED_ITEM_BF_SAVE_2 on FI_DELETED_ITEM_BF_SAVE(Punch_DT,Station_ID)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        ' This FI_giishead index goes back to the create-or-drop pattern, using the SQL Server
        ' flag to choose the drop syntax.
        If X_Create_Index = True Then
            L_Sql_String = "create index IDX_FI_giishead_ref_no_StationID ON FI_giishead(Ref_no,StationID)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_giishead.IDX_FI_giishead_ref_no_StationID"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index IDX_FI_giishead_ref_no_StationID ON FI_giishead"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If
        If X_Create_Index = True Then
            L_Sql_String = "alter table FI_Rights_Master_Oth_lan alter column Right_ID int not null"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        ' Both key columns are made NOT NULL before the composite primary key is added, because a
        ' primary key column may not be nullable. If either ALTER fails, for example because a row
        ' holds a null, the ADD CONSTRAINT that follows fails as well.
        If X_Create_Index = True Then
            L_Sql_String = "alter table FI_Rights_Master_Oth_lan alter column Language_ID int not null"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)

            L_Sql_String = "alter table FI_Rights_Master_Oth_lan alter column Right_ID int not null"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)

            ' The key requires each Right_ID and Language_ID pair to appear once, and it cannot be
            ' added while the table already has a primary key.
            L_Sql_String = "alter table FI_Rights_Master_Oth_lan add constraint PK_FI_Rights_Master_Oth_lan primary key(Right_ID,Language_ID)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_Rights_Master_Oth_lan_Right_name on FI_Rights_Master_Oth_lan(Right_name)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            ' This index covers REF_NO only. The two that follow cover Display_Station_ID alone
            ' and Display_Station_ID with prepared_status.
            L_Sql_String = "create index FI_KOT_MONITOR_LOG_Station_ID_REF_NO on FI_KOT_MONITOR_LOG(REF_NO)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_KOT_MONITOR_LOG_Station_ID_STID on FI_KOT_MONITOR_LOG(Display_Station_ID)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_KOT_MONITOR_LOG_Station_ID_STID_Stat on FI_KOT_MONITOR_LOG(Display_Station_ID,prepared_status)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_PAY_REC_OTHERS_MOTRI on FI_PAY_REC_OTHERS(MONTHLY_OFFER_TRANS_Record_ID)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        ' This index has the same column list as FI_KOT_MONITOR_LOG_Station_ID_STID_Stat but a
        ' different name, so the engine builds it as a separate index. The unguarded
        ' IDX_FI_KOT_MONITOR_LOG_SID_Status further down uses the same columns again.
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_KOT_MONITOR_LOG_001 on FI_KOT_MONITOR_LOG(Display_Station_ID,prepared_status)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_Payment_SETTLED_inv_no_loc_code on FI_Payment_SETTLED(Invoice_ID,LOC_CODE)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If

        If X_Create_Index = True Then
            ' This block and the next assign the shared M_Sql_String rather than L_Sql_String, so
            ' whatever it held before is replaced.
            M_Sql_String = "Create unique Index idx_FI_GIISFTR_LOC_CODE_REF_NO_Record_No on FI_GIISFTR(LOC_CODE,REF_NO,Record_No)"
            ExecuteSQL(M_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_GIISFTR.idx_FI_GIISFTR_LOC_CODE_REF_NO_Record_No"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index idx_FI_GIISFTR_LOC_CODE_REF_NO_Record_No on FI_GIISFTR"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If

        ' This unique index fails while any LOC_CODE and REF_NO pair occurs in more than one
        ' fi_giishead row. The one above only needs each LOC_CODE, REF_NO and Record_No triple to
        ' be distinct.
        If X_Create_Index = True Then
            M_Sql_String = "Create unique Index idx_FI_GIISHEAD_LOC_CODE_REF_NO on fi_giishead(LOC_CODE,REF_NO)"
            ExecuteSQL(M_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index fi_giishead.idx_FI_GIISHEAD_LOC_CODE_REF_NO"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index idx_FI_GIISHEAD_LOC_CODE_REF_NO on fi_giishead"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If

        ' From here on, every statement not inside an If X_Create_Index block runs on both the
        ' create and the drop path.
        L_Sql_String = "create index FI_CallerLog_CallerID on FI_CallerLog(CallerID)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        L_Sql_String = "create index FI_CallerLog_CallerIDNumber on FI_CallerLog(CallerIDNumber)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        ' The Payment_Date index is unguarded, unlike the Invoice_ID,LOC_CODE index on the same
        ' table, which is sent only on the create path.
        L_Sql_String = "create index FI_Payment_SETTLED_Payment_Date on FI_Payment_SETTLED(Payment_Date)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        ' The settled-head REF_NO index has a drop branch, while the caller indexes around it do
        ' not.
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_giishead_SETTLED_REF_NO on FI_giishead_SETTLED(REF_NO)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_giishead_SETTLED.FI_giishead_SETTLED_REF_NO"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index FI_giishead_SETTLED_REF_NO on FI_giishead_SETTLED"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If

        ' A unique index on CallerID fails while FI_Caller_Master holds repeated caller IDs.
        L_Sql_String = "create unique index idx_FI_Caller_Master_CallerID on FI_Caller_Master(CallerID)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        L_Sql_String = "create index FI_CallerLog_CallerID on FI_CallerLog(CallerID)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        L_Sql_String = "create index FI_CallerLog_CallerIDNumber on FI_CallerLog(CallerIDNumber)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        ' The second Caller_Type,Status index extends the first with CALLERID, so a lookup that
        ' also filters by caller ID can be answered from the index alone.
        L_Sql_String = "create index IDX_FI_Caller_Master_Caller_Type_Staus ON FI_Caller_Master(Caller_Type,Status)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        L_Sql_String = "create index IDX_FI_Caller_Master_Caller_Type_Staus_CALLERID ON FI_Caller_Master(Caller_Type,Status,CALLERID)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        If X_Create_Index = True Then
            L_Sql_String = "create index FI_giishead_REF_NO_D_C_P_REF_NO on FI_giishead(D_C_P_REF_NO)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            ' This block and the next two test the Access flag, not the SQL Server flag. Any
            ' database not flagged as Access gets the table.index form.
            If M_MS_Access_Database = True Then
                L_Sql_String = "drop index FI_giishead_REF_NO_D_C_P_REF_NO on FI_giishead "
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index FI_giishead.FI_giishead_REF_NO_D_C_P_REF_NO "
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If

        If X_Create_Index = True Then
            L_Sql_String = "create index FI_giishead_Print_Seq_Number_Bill_D_C_P_REF_NO on FI_giishead(Print_Seq_Number_Bill,D_C_P_REF_NO)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Access_Database = True Then
                L_Sql_String = "drop index FI_giishead_Print_Seq_Number_Bill_D_C_P_REF_NO on FI_giishead "
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index FI_giishead.FI_giishead_Print_Seq_Number_Bill_D_C_P_REF_NO "
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If

        End If
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_giishead_REF_NO_D_C_P_REF_NO_OrderType on FI_giishead(D_C_P_REF_NO,OrderType)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Access_Database = True Then
                L_Sql_String = "drop index FI_giishead_REF_NO_D_C_P_REF_NO_OrderType on FI_giishead "
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index FI_giishead.FI_giishead_REF_NO_D_C_P_REF_NO_OrderType "
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If
        ' These four table-layout indexes are unguarded. FI_Table_Master is indexed on the
        ' template sr_no column alone, with TABLE_GRP_CD, and on Table_Grp_cd with Table_no.
        L_Sql_String = "CREATE INDEX FI_Table_Master_Table_Template_Master_sr_no ON FI_Table_Master(FI_Table_Template_Master_sr_no)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        L_Sql_String = "CREATE INDEX FI_Table_Template_Master_SR_NO ON FI_Table_Template_Master(sr_no)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        L_Sql_String = "Create index FI_Table_Master_tablt_grp_cd_table_no on FI_Table_Master(Table_Grp_cd,Table_no)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        L_Sql_String = "Create index FI_Table_Master_FI_Table_Template_Master_sr_no_TABLE_GRP_CD on FI_Table_Master(FI_Table_Template_Master_sr_no,TABLE_GRP_CD)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)


        ' Both head tables are indexed on IXBEVO_REF_NO_SI_NO in one block, and the drop branch
        ' removes both. If the first drop fails, the second is still sent.
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_giishead_IXBEVO_IXBEVO_REF_NO_SI_NO on FI_giishead(IXBEVO_REF_NO_SI_NO)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
            L_Sql_String = "create index FI_giishead_SETTLED_IXBEVO_IXBEVO_REF_NO_SI_NO on FI_giishead_SETTLED(IXBEVO_REF_NO_SI_NO)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_giishead.FI_giishead_IXBEVO_IXBEVO_REF_NO_SI_NO"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
                L_Sql_String = "drop index FI_giishead_SETTLED.FI_giishead_SETTLED_IXBEVO_IXBEVO_REF_NO_SI_NO"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index FI_giishead_IXBEVO_IXBEVO_REF_NO_SI_NO on FI_giishead"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
                L_Sql_String = "drop index FI_giishead_SETTLED_IXBEVO_IXBEVO_REF_NO_SI_NO on FI_giishead_SETTLED"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If
        ' The group-master and Table_no indexes follow the SQL Server flag for their drop syntax,
        ' unlike the three D_C_P_REF_NO blocks above, which follow the Access flag.
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_TABLE_GROUP_MASTER_TABLE_GRP_CD on FI_TABLE_GROUP_MASTER(TABLE_GRP_CD)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_TABLE_GROUP_MASTER.FI_TABLE_GROUP_MASTER_TABLE_GRP_CD"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index FI_TABLE_GROUP_MASTER_TABLE_GRP_CD on FI_TABLE_GROUP_MASTER"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_Table_Master_Table_no on FI_Table_Master(Table_no)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_Table_Master.FI_Table_Master_Table_no"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index FI_Table_Master_Table_no on FI_Table_Master"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If

        ' The C_Name index serves lookups on the rows written by M_Proc_Write_Report_Click_Record,
        ' which stores the trimmed menu name in that column.
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_C_001_C_Name on FI_C_001(C_Name)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            ' The unique Auth_Code index fails to build while two drivers share a code.
            L_Sql_String = "create unique index FI_Driver_Master_Auth_Code on FI_Driver_Master(Auth_Code)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_Driver_Master.FI_Driver_Master_Auth_Code"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index FI_Driver_Master_Auth_Code on FI_Driver_Master"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If

        ' The event and delivery indexes in the next blocks cover invoice IDs and timestamps, and
        ' they are created only on the True path.
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_Events_Action_InvoiceID on FI_Events_Action(InvoiceID)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If

        If X_Create_Index = True Then
            L_Sql_String = "create index FI_Events_Action_Cashier_DateAndTime on FI_Events_Action(Cashier_DateAndTime)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_Delivery_Management_Invoice_ID on FI_Delivery_Management(InvoiceID)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_Delivery_Management_Start_Delivery_DT on FI_Delivery_Management(Start_Delivery_DT)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If

        If X_Create_Index = True Then
            L_Sql_String = "create index FI_Delivery_Management_End_Delivery_DT on FI_Delivery_Management(End_Delivery_DT)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        ' Like the other unique indexes here, this one fails while two payment methods share a
        ' Name, and it has no drop branch.
        If X_Create_Index = True Then
            L_Sql_String = "create unique index FI_Payment_Method_Master_Name on FI_Payment_Method_Master(Name)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        If X_Create_Index = True Then
            ' These three unique indexes each require distinct values in their column. Any one can
            ' fail on its own while the others succeed.
            L_Sql_String = "create unique index FI_RDC_CUST_LOGIN_RDC_USER_NAME on FI_RDC_CUST_LOGIN(RDC_USER_NAME)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
            L_Sql_String = "create unique index FI_RDC_CUST_LOGIN_TABLE_NO on FI_RDC_CUST_LOGIN(TABLE_NO)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
            L_Sql_String = "create unique index FI_RDC_CUST_LOGIN_USER_Name on FI_RDC_CUST_LOGIN(USER_Name)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        L_Sql_String = "Create index IDX_FI_KOT_MONITOR_LOG_SID_Status ON FI_KOT_MONITOR_LOG(Display_Station_ID,prepared_status)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        L_Sql_String = "Create index IDX_FI_ServiceP_ItemS_Service_Provider_ID ON FI_ServiceP_ItemS(Service_Provider_ID)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        L_Sql_String = "Create index IDX_FI_ServiceP_ItemS_ItemID ON FI_ServiceP_ItemS(ItemID)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        ' The extra space in "create  index" is harmless, because SQL ignores repeated whitespace
        ' between keywords.
        If X_Create_Index = True Then
            L_Sql_String = "create  index IDX_FI_ITMMAST_LINK_IXBEVO_ITMMAST_ITEM_CD on FI_ITMMAST_LINK_IXBEVO_ITMMAST(ITEM_CD)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
        End If
        ' The four FI_Account_Transactions indexes are unguarded: Customer_ID alone, Customer_ID
        ' with Ref_Date, Ref_Date alone, and Org_Doc_Ref_No with Ttype_Cd and Type.
        L_Sql_String = "Create index IDX_FI_Account_Transactions_CustomerID ON FI_Account_Transactions(Customer_ID)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        L_Sql_String = "Create index IDX_FI_Account_Transactions_CustID_Ref_Date_Current ON FI_Account_Transactions(Customer_ID,Ref_Date)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        L_Sql_String = "Create index IDX_FI_Account_Transactions_Ref_Date_Current ON FI_Account_Transactions(Ref_Date)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        L_Sql_String = "Create index IDX_FI_Account_Transactions_Org_Doc_Ref_No_Type_Ttype ON FI_Account_Transactions(Org_Doc_Ref_No,Ttype_Cd,Type)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        ' Both head tables get an IXBEVO_REF_NO,LOC_CODE index here, paired in the same way as the
        ' IXBEVO_REF_NO_SI_NO block above.
        If X_Create_Index = True Then
            L_Sql_String = "create index FI_giishead_IXBEVO_IXBEVO_REF_NO_LOC_CODE on FI_giishead(IXBEVO_REF_NO,LOC_CODE)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
            L_Sql_String = "create index FI_giishead_SETTLED_IXBEVO_IXBEVO_REF_NO_LOC_CODE on FI_giishead_SETTLED(IXBEVO_REF_NO,LOC_CODE)"
            ExecuteSQL(L_Sql_String, L_RPT_SQL)
        Else
            If M_MS_Sql_Database = True Then
                L_Sql_String = "drop index FI_giishead.FI_giishead_IXBEVO_IXBEVO_REF_NO_LOC_CODE"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
                L_Sql_String = "drop index FI_giishead_SETTLED.FI_giishead_SETTLED_IXBEVO_IXBEVO_REF_NO_LOC_CODE"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            Else
                L_Sql_String = "drop index FI_giishead_IXBEVO_IXBEVO_REF_NO_LOC_CODE on FI_giishead"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
                L_Sql_String = "drop index FI_giishead_SETTLED_IXBEVO_IXBEVO_REF_NO_LOC_CODE on FI_giishead_SETTLED"
                ExecuteSQL(L_Sql_String, L_RPT_SQL)
            End If
        End If
        ' Two rows that collide on the three-column unique index below also share GRP_CD. So
        ' whenever that index fails for duplicates, this GRP_CD index fails too. Both are
        ' unguarded.
        L_Sql_String = "create unique index FI_GRP_MASTER_IDX_GRP_CODE ON FI_GRP_MASTER(GRP_CD)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        L_Sql_String = "create unique index FI_GRP_MASTER_IDX_for_grp_cd_grp_cd_Status ON FI_GRP_MASTER(for_grp_cd,grp_cd,Status)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        L_Sql_String = "create index IDX_FI_Caller_Master_Access_Card_No ON FI_Caller_Master(Access_Card_No)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        ' Record_ID and Loc_Code are made NOT NULL first because the composite primary key needs
        ' non-null columns. Loc_Code is also redefined as varchar(30), so longer existing values
        ' or nulls stop the change, and the key after it then fails as well.
        L_Sql_String = "ALTER Table FI_Cashier_IN_OUT_Log ALTER COLUMN Record_ID INT Not null"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        L_Sql_String = " ALTER Table FI_Cashier_IN_OUT_Log ALTER COLUMN Loc_Code varchar(30) Not null"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        ' The key requires each Record_ID and Loc_Code pair to be unique. It fails while
        ' duplicates exist or while the table already has a primary key, and it is sent on both
        ' the create and the drop path.
        L_Sql_String = " ALTER Table FI_Cashier_IN_OUT_Log ADD CONSTRAINT PK_FI_Cashier_IN_OUT_Record_ID_Loc_Code  PRIMARY KEY(Record_ID, Loc_Code)"
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        ' The cashier-log indexes cover StationID with Cashier_OUT_Datetime and user_id alone. The
        ' ref_no_with_ps index is then built on both the open and the settled head tables.
        L_Sql_String = "Create index  FI_Cashier_IN_OUT_Log_StationID_Cashier_OUT_Datetime on FI_Cashier_IN_OUT_Log(StationID,Cashier_OUT_Datetime) "
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        L_Sql_String = "Create index  FI_Cashier_IN_OUT_Log_user_id on FI_Cashier_IN_OUT_Log(user_id) "
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        L_Sql_String = "Create index  IDX_Fi_Giishead_ref_no_with_ps on FI_Giishead(ref_no_with_ps) "
        ExecuteSQL(L_Sql_String, L_RPT_SQL)

        L_Sql_String = "Create index  IDX_FI_Giishead_Settled_ref_no_with_ps on FI_Giishead_Settled(ref_no_with_ps) "
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
        L_Sql_String = "Create index  IDX_FI_Payment_SETTLED_Payment_Code on FI_Payment_SETTLED(Payment_Code) "
        ExecuteSQL(L_Sql_String, L_RPT_SQL)
    End Sub
    ''' <summary>
    ''' Returns the names of all installed printers, trimmed and sorted with the default ArrayList
    ''' comparer. The list is empty when no printer is installed.
    ''' </summary>
    Public Function M_Proc_Get_Printers() As ArrayList
        Dim l_PrintDocument As New System.Drawing.Printing.PrintDocument
        Dim l_Default_printer As String = l_PrintDocument.PrinterSettings.PrinterName
        Dim l_GroupSets() As String = Nothing
        Dim l_InstalledPrinters As New ArrayList
        Dim l_PrinterName As String = ""

        ' The loop bound is evaluated once when the loop starts. Each name is then read by index
        ' and trimmed before it is added.
        For l_inti As Integer = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            l_PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(l_inti).Trim
            l_InstalledPrinters.Add(l_PrinterName)
        Next
        ' ArrayList.Sort with no comparer compares the strings by the current culture, so the
        ' order of names that differ only in case or accents follows that culture's rules.
        l_InstalledPrinters.Sort()
        Return l_InstalledPrinters
    End Function

End Module
