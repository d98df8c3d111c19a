' Helpers for the main module: checking kitchen printer queues for waiting jobs, reading grouped
' tax totals, adding keys and relations to the sale tables, logging invoice events, and reading a
' bill-note file, plus small grid, lookup and image utilities. Every database step goes through
' GetDataSet or ExecuteSQL, which take the SQL text and hand back error text in a string variable,
' so a non-empty message is how failure is detected. Results reach the user through the
' application's message dialog, MsgBox, or the pending-print panel and label on M_Frm_Main_Entry.
' The key and relation routines run their statements in a fixed order, because each key or foreign
' key needs the column and key changes made before it.
Imports System.IO
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Data.OleDb
Imports System.Printing
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions

Partial Module Main
    ''' <summary>
    ''' Reads kitchen printer names and asks the local print server how many jobs each queue holds;
    ''' every queue with jobs adds a "Printer Name :" line, and the panel on the main form is shown
    ''' with those lines or hidden when there are none. X_Msg_To_Be_Displayed is ByRef: each queue
    ''' read without error sets it to False when it has jobs and to True when it is empty, so the
    ''' caller sees the result for the last printer read.
    ''' </summary>
    Public Sub M_Proc_IS_Any_Pending_KOT_Printing_JOB(ByRef X_Msg_To_Be_Displayed As Boolean)

        Dim SQL As String = ""
        Dim LocalMSG As String = ""
        Dim Ds As New DataSet
        Dim TrnFlag As Boolean = False

        ' Printers stored as 'NA' are left out, so kitchens with no printer are never queried.
        SQL = "select Printer_Name from Kitchen_Master where Printer_Name <> 'NA'"

        ' Only the exact value "No" ends the check early; "Yes" and any other value go on to query
        ' the printers.
        If General_Variables.M_Company_Data.KOT_REQUIRED = "Yes" Then
            '--- Not to do check Pending KOT as the KOT no deduction by interface form is done now as default
        ElseIf General_Variables.M_Company_Data.KOT_REQUIRED = "No" Then
            Exit Sub
        End If


        ' The last argument passed as True and the empty third argument are passed the same way by
        ' every GetDataSet call here.
        Ds = GetDataSet(SQL, LocalMSG, "", True)
        If LocalMSG.Trim <> "" Then
            Dim MsgFrm As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, LocalMSG, "", True, 0, True)
            MsgFrm.ShowDialog()

        Else
            ' With no printer rows the method returns without touching the panel, so whatever it
            ' showed before stays.
            If Ds.Tables(0).Rows.Count = 0 Then
                Ds.Dispose()
                Ds = Nothing
                Exit Sub
            End If

            Dim M_PrintJob_To_Be_Displayed As String = ""
            ' AdministrateServer and AdministratePrinter access are requested, so opening a queue
            ' needs those print-system rights on this machine, or the constructor throws into the
            ' Catch below.
            Dim printServer As New System.Printing.LocalPrintServer(PrintSystemDesiredAccess.AdministrateServer)
            ' The Int16 counter limits the loop to 32767 printer rows.
            For X As Int16 = 0 To Ds.Tables(0).Rows.Count - 1
                Try
                    Dim myPrinterQueue As New System.Printing.PrintQueue(printServer, Ds.Tables(0).Rows(X)("Printer_Name").ToString.Trim(), System.Printing.PrintSystemDesiredAccess.AdministratePrinter)
                    Dim Pinfo As System.Printing.PrintJobInfoCollection = myPrinterQueue.GetPrintJobInfoCollection()
                    For Each J As System.Printing.PrintSystemJobInfo In Pinfo
                    Next

                    ' NumberOfJobs is the queue's job count at the time of the call; any non-zero
                    ' count marks the printer as pending.
                    If myPrinterQueue.NumberOfJobs > 0 Then
                        ' FullName is the queue's full name as the print system reports it, which
                        ' can differ from the text stored in Kitchen_Master.
                        M_PrintJob_To_Be_Displayed = M_PrintJob_To_Be_Displayed & "Printer Name : " & myPrinterQueue.FullName.ToString.Trim & vbCrLf
                        If X_Msg_To_Be_Displayed = True Then
                        End If
                        X_Msg_To_Be_Displayed = False
                    Else
                        X_Msg_To_Be_Displayed = True
                    End If
                    myPrinterQueue.Dispose()

                Catch ex As Exception
                    ' A printer named in Kitchen_Master but not installed makes the PrintQueue
                    ' constructor throw; that message text is matched so the user is shown where
                    ' the KOT printer is defined instead of the raw error.
                    If InStr(ex.Message.Trim, "The printer name is invalid") > 0 Then
                        LocalMSG = "KOT Printer : " & Ds.Tables(0).Rows(X)("Printer_Name").ToString.Trim & " not define in System....!" & vbCrLf & "Please goto Setup-->Menu Items -- > Define Kitchen for an items-->KOT Printers"
                    Else
                        LocalMSG = ex.Message.Trim
                    End If

                    ' The shared counter stops the same kind of dialog from coming back on each
                    ' check: it is shown only while the counter is below 1, and each showing adds
                    ' one.
                    If General_Variables.M_KOT_Printer_Available_Message < 1 Then
                        Dim dg1111 As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, LocalMSG, "", True, 0, True)
                        dg1111.ShowDialog()
                        dg1111.Dispose()
                        General_Variables.M_KOT_Printer_Available_Message = General_Variables.M_KOT_Printer_Available_Message + 1
                    Else

                    End If
                    Ds.Dispose()
                End Try

            Next
            printServer.Dispose()

            Ds.Dispose()
            Ds = Nothing
            ' A Trim of the collected text decides visibility: nothing collected hides the panel;
            ' otherwise a heading and an underline go before the printer lines in the label.
            If M_PrintJob_To_Be_Displayed.Trim = "" Then
                M_Frm_Main_Entry.Pnl_Pending_KOT_Print.Visible = False
            Else
                M_Frm_Main_Entry.Pnl_Pending_KOT_Print.Visible = True
                M_PrintJob_To_Be_Displayed = "Pending JOB at KOT Printer/s" & vbCrLf & "=======================" & vbCrLf & M_PrintJob_To_Be_Displayed
                M_Frm_Main_Entry.lbl_Pending_KOT_Print.Text = M_PrintJob_To_Be_Displayed
            End If

            If TrnFlag Then
            End If
        End If

    End Sub
    ''' <summary>
    ''' Scans the table at index X_TableID for the first row whose trimmed F_NAME equals
    ''' x_Filed_Name exactly (case-sensitive, argument not trimmed) and returns that row's trimmed
    ''' value in the column named x_Filed_Value. With a row F_NAME "Tax" and Value " 5 ", asking for
    ''' "Tax" and "Value" returns "5"; no match returns "".
    ''' </summary>
    Private Function M_Sub_Proc_Get_Value_From_Text(ByVal x_ds As DataSet, ByVal X_TableID As Int16, ByVal x_Filed_Name As String, ByVal x_Filed_Value As String) As String
        For x As Int16 = 0 To x_ds.Tables(X_TableID).Rows.Count - 1
            If x_ds.Tables(X_TableID).Rows(x)("F_NAME").ToString.Trim = x_Filed_Name Then
                Return x_ds.Tables(X_TableID).Rows(x)(x_Filed_Value).ToString.Trim
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Turns word wrap on or off for every style of the grid and then recomputes row heights, so
    ''' wrapped text gets taller rows and unwrapped text shrinks back.
    ''' </summary>
    Public Sub UpdateWrapStatus(ByVal fg1 As C1FlexGrid, ByVal PenableWrap As Boolean)
        ' The caller's Redraw setting is saved so the Finally block puts it back as it was, even
        ' if it was already off.
        Dim gr1Redraw As Boolean = fg1.Redraw
        Try
            ' Drawing is paused while each style changes so the grid repaints once, not once per
            ' style.
            fg1.Redraw = False
            Dim uS As CellStyle
            For Each uS In fg1.Styles
                uS.WordWrap = PenableWrap
            Next
            ' AutoSizeRows must come after the wrap change, since row height depends on whether
            ' text wraps.
            fg1.AutoSizeRows()
        Catch ex As Exception

        Finally
            fg1.Redraw = gr1Redraw

        End Try


    End Sub
    ''' <summary>
    ''' Returns one row per distinct TAX1/TAX2 pair of an invoice, with rate times quantity summed
    ''' per pair. Two lines at 5%/5%, Rate_WOT 100 qty 2 and Rate_WOT 50 qty 1, give one row with
    ''' TaxableAmt 250. A query error shows a dialog and returns Nothing, so callers must test for
    ''' Nothing.
    ''' </summary>
    Private Function Create_DataSet_FOR_TAX_BreakUp(ByVal x_Ref_No As Long, ByVal X_Before_Settlement As Boolean) As DataSet
        Dim SQL As String = ""
        Dim LocalMSg As String = ""

        SQL = "select "

        SQL = SQL & " TAX1 as [TAX1Per]"
        SQL = SQL & ",sum(Rate_WOT*qty) as [TaxableAmt]"
        SQL = SQL & ",sum(TAX1_RAmt*qty) as [TAX01Amount]"

        SQL = SQL & ",TAX2 as [TAX2Per]"

        SQL = SQL & ",sum(TAX2_RAmt*qty) as [TAX02Amount]"

        SQL = SQL & ",sum(Rate_WTT*qty) as [TotalAmount]"

        ' True reads the open invoice lines in fi_giisftr; False reads the settled copy in
        ' fi_giisftr_settled, which is grouped and ordered the same way.
        If X_Before_Settlement = True Then
            SQL = SQL & " from  fi_giisftr"
        Else
            SQL = SQL & " from  fi_giisftr_settled"
        End If

        ' x_Ref_No is a Long, so the concatenated text is only digits and sign.
        SQL = SQL & " where ref_no = " & x_Ref_No
        SQL = SQL & " group by tax1,tax2"
        SQL = SQL & " order by tax1,tax2"

        Dim Ds As DataSet = New DataSet
        Ds = GetDataSet(SQL, LocalMSg, "", True)
        If LocalMSg.Trim <> "" Then
            Dim MsgFrm As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, LocalMSg & " at : Create_Data_FOR_TAX_BreakUp", "", True, 0, True)
            MsgFrm.ShowDialog()
            MsgFrm.Dispose()
            Return Nothing
        End If

        Return Ds
    End Function
    ''' <summary>
    ''' Prepares and adds primary and foreign keys on the invoice head and line tables and several
    ''' master tables. Detail rows whose ref_no has no head row are copied aside and deleted first,
    ''' because adding the foreign key fails while such rows exist.
    ''' </summary>
    Public Sub Create_Relation()
        Dim SQL As String = ""
        Dim LocalMSG As String = ""
        Dim Ds As New DataSet

        ' Detail rows with no matching head row are the ones that would block
        ' FK_FI_GIISHEAD_REF_NO.
        SQL = "select ref_no from fi_giisftr where ref_no not in (select ref_no from fi_giishead)"

        Ds = GetDataSet(SQL, LocalMSG, "", True)

        If Ds.Tables(0).Rows.Count > 0 Then
            ' The copy goes to a new table named fi_giisftr_ plus a 14-digit stamp (day, month,
            ' four-digit year, 24-hour hour, minutes, seconds), so each run keeps its own copy of
            ' the removed rows.
            SQL = "select * into fi_giisftr_" & Format(Now, "ddMMyyyyHHmmss") & " from fi_giisftr where ref_no not in (select ref_no from fi_giishead)"
            LocalMSG = ""
            ExecuteSQL(SQL, LocalMSG)
            ' The delete runs only when the copy reported no error, so rows are removed only after
            ' they have been saved.
            If LocalMSG.Trim = "" Then
                SQL = "delete from fi_giisftr where ref_no not in (select ref_no from fi_giishead)"
                ExecuteSQL(SQL, LocalMSG)
            End If
        End If

        ' M_MS_Sql_Database picks the column type: SQL Server takes int, the other engine takes
        ' the long keyword. The column must be NOT NULL before it can be a primary key.
        If General_Variables.M_MS_Sql_Database = True Then
            SQL = "alter table fi_giisftr alter column ref_no int not null"
        Else
            SQL = "alter table fi_giisftr alter column ref_no long not null"
        End If
        ExecuteSQL(SQL, LocalMSG)

        If General_Variables.M_MS_Sql_Database = True Then
            SQL = "alter table fi_giisftr_settled alter column ref_no int not null"
        Else
            SQL = "alter table fi_giisftr_settled alter column ref_no long not null"
        End If
        ExecuteSQL(SQL, LocalMSG)


        If General_Variables.M_MS_Sql_Database = True Then
            SQL = "alter table fi_giishead alter column ref_no int not null"
        Else
            SQL = "alter table fi_giishead alter column ref_no long not null"
        End If
        ExecuteSQL(SQL, LocalMSG)
        If General_Variables.M_MS_Sql_Database = True Then
            SQL = "alter table fi_giishead_settled alter column ref_no int not null"
        Else
            SQL = "alter table fi_giishead_settled alter column ref_no long not null"
        End If
        ExecuteSQL(SQL, LocalMSG)

        ' Primary keys on the head tables are added before the foreign keys below, because a
        ' REFERENCES clause with no column list points at the referenced table's primary key.
        SQL = "alter table fi_giishead add constraint pk_fi_giishead_ref_no primary key(ref_no)"
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If

        SQL = "alter table fi_giishead_settled add constraint pk_fi_giishead_settled_ref_no primary key(ref_no)"
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If

        ' The line table's ref_no must point at an existing head row from here on, which is why
        ' orphans were removed above.
        SQL = "alter table FI_GIISFTR ADD CONSTRAINT FK_FI_GIISHEAD_REF_NO FOREIGN KEY (REF_NO) REFERENCES FI_GIISHEAD "
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If

        SQL = "alter table FI_GIISFTR_SETTLED ADD CONSTRAINT FK_FI_GIISFTR_SETTLED_REF_NO FOREIGN KEY (REF_NO) REFERENCES fi_giishead_settled "
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If

        SQL = "alter table FI_Payment_Method_Master add constraint pk_FI_Payment_Method_Master_Code primary key(Code)"
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If


        ' Both item-link foreign keys go on the same table, one to each item master; each needs
        ' its referenced table's primary key in place.
        SQL = "alter table FI_ITMMAST_LINK_IXBEVO_ITMMAST ADD CONSTRAINT FK_FI_ITMMAST_LINK_IXBEVO_ITMMAST_ITEM_CD FOREIGN KEY (IXBEVO_ITEM_CD) REFERENCES ITMMAST "
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If


        SQL = "alter table FI_ITMMAST_LINK_IXBEVO_ITMMAST ADD CONSTRAINT FK_FI_ITMMAST_LINK_IXBEVO_ITMMAST_IXBEVO_ITEM_CD FOREIGN KEY (ITEM_CD) REFERENCES FI_ITMMAST "
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If

        SQL = "alter table FI_Caller_Master_Images ADD CONSTRAINT FK_FI_Caller_Master_Images_CallerIDNumber FOREIGN KEY (CallerIDNumber) REFERENCES FI_Caller_Master "
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If

    End Sub
    ''' <summary>
    ''' Changes the head, line, cashier-log and payment tables to keys that start with loc_code,
    ''' using SQL Server syntax (varchar, drop index table.index) whatever M_MS_Sql_Database holds.
    ''' No error is shown, so each statement that fails is simply passed over.
    ''' </summary>
    Public Sub Create_Relation_FOR_SERVER_ONLY()
        Dim SQL As String = ""
        Dim LocalMSG As String = ""

        ' The foreign key must go first, because the head table's primary key cannot be dropped
        ' while a foreign key references it.
        SQL = "alter table FI_GIISFTR drop CONSTRAINT FK_FI_GIISHEAD_REF_NO "
        ExecuteSQL(SQL, LocalMSG)

        SQL = "alter table fi_giishead drop constraint pk_fi_giishead_ref_no"
        ExecuteSQL(SQL, LocalMSG)
        ' Indexes on loc_code and ref_no are dropped before those columns are altered, since SQL
        ' Server will not alter a column an index uses.
        SQL = "drop index fi_giishead.idx_FI_GIISHEAD_LOC_CODE_REF_NO "
        ExecuteSQL(SQL, LocalMSG)

        ' loc_code and ref_no become NOT NULL before the composite key, since every primary key
        ' column must be NOT NULL.
        SQL = "alter table fi_giishead alter column loc_code varchar(80) not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table fi_giishead alter column ref_no int not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table fi_giishead add  CONSTRAINT PK_FI_GIISHEAD_LOC_CODE_REF_NO primary key(loc_code,ref_no)"
        ExecuteSQL(SQL, LocalMSG)


        SQL = "drop index FI_GIISFTR.idx_FI_GIISFTR_LOC_CODE_REF_NO_Record_No"
        ExecuteSQL(SQL, LocalMSG)

        SQL = "alter table fi_giisftr alter column loc_code varchar(80) not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table fi_giisftr alter column ref_no int not null"
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table fi_giisftr alter column RECORD_NO int not null"
        ExecuteSQL(SQL, LocalMSG)
        ' Line rows are keyed by location, invoice and RECORD_NO, so two lines of one invoice
        ' differ only in RECORD_NO.
        SQL = "alter table fi_giisftr add  CONSTRAINT PK_FI_GIISFTR_LOC_CODE_REF_NO_RECORD_NO primary key(loc_code,ref_no,RECORD_NO)"
        ExecuteSQL(SQL, LocalMSG)


        SQL = " alter table FI_GIISFTR_SETTLED drop constraint FK_FI_GIISFTR_SETTLED_REF_NO"
        ExecuteSQL(SQL, LocalMSG)

        SQL = "alter table fi_giishead_settled drop CONSTRAINT pk_fi_giishead_settled_ref_no "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "drop index fi_giishead_settled.IDX_FI_giishead_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log_loc_code"
        ExecuteSQL(SQL, LocalMSG)
        SQL = "drop index fi_giishead_settled.IDX_FI_giishead_SETTLED_Cash_st_date_Loc_code"
        ExecuteSQL(SQL, LocalMSG)

        SQL = "alter table fi_giishead_settled alter column loc_code varchar(80) not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table fi_giishead_settled alter column ref_no int not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table fi_giishead_settled add  CONSTRAINT PK_FI_GIISHEAD_SETTLED_LOC_CODE_REF_NO primary key(loc_code,ref_no)"
        ExecuteSQL(SQL, LocalMSG)


        SQL = "DROP INDEX  fi_giisftr_settled.IDX_FI_GIISFTR_SETTLED_Record_ID_FI_Cashier_IN_OUT_Log_LOC_CODE"
        ExecuteSQL(SQL, LocalMSG)

        SQL = "alter table fi_giisftr_settled alter column loc_code varchar(80) not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table fi_giisftr_settled alter column ref_no int not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table fi_giisftr_settled alter column Record_No int not null "
        ExecuteSQL(SQL, LocalMSG)

        SQL = "alter table fi_giisftr_settled add CONSTRAINT PK_FI_GIISFTR_SETTLED_LOC_CODE_REF_NO_RECORD_NO primary key(loc_code,ref_no,Record_No)"

        ExecuteSQL(SQL, LocalMSG)

        SQL = "alter table FI_Cashier_IN_OUT_Log alter column loc_code varchar(80) not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table FI_Cashier_IN_OUT_Log alter column Record_ID int not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table FI_Cashier_IN_OUT_Log add CONSTRAINT PK_FI_Cashier_IN_OUT_Log_LOC_CODE_Record_ID primary key(loc_code,Record_ID)"
        ExecuteSQL(SQL, LocalMSG)

        SQL = "alter table FI_Payment alter column loc_code varchar(80) not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table FI_Payment alter column Payment_ID int not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table FI_Payment add CONSTRAINT PK_FI_Payment_LOC_CODE_Payment_ID primary key(loc_code,Payment_ID)"
        ExecuteSQL(SQL, LocalMSG)

        ' This key is also sent again after the index drop and column changes below.
        SQL = "alter table FI_payment_SETTLED add CONSTRAINT PK_FI_payment_SETTLED_LOC_CODE_Payment_ID primary key(loc_code,Payment_ID)"
        ExecuteSQL(SQL, LocalMSG)

        SQL = "DROP INDEX  FI_payment_SETTLED.FI_Payment_SETTLED_inv_no_loc_code"
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table FI_payment_SETTLED alter column loc_code varchar(80) not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table FI_payment_SETTLED alter column Payment_ID int not null "
        ExecuteSQL(SQL, LocalMSG)
        SQL = "alter table FI_payment_SETTLED add CONSTRAINT PK_FI_payment_SETTLED_LOC_CODE_Payment_ID primary key(loc_code,Payment_ID)"
        ExecuteSQL(SQL, LocalMSG)


        ' Added last, after both composite head keys exist; the (loc_code, REF_NO) pair matches
        ' the new primary key of each head table.
        SQL = "alter table FI_GIISFTR ADD CONSTRAINT FK_FI_GIISHEAD_LOC_CODE_REF_NO FOREIGN KEY (loc_code,REF_NO) REFERENCES FI_GIISHEAD "
        ExecuteSQL(SQL, LocalMSG)


        SQL = "alter table FI_GIISFTR_SETTLED ADD CONSTRAINT FK_FI_GIISFTR_SETTLED_LOC_CODE_REF_NO FOREIGN KEY (loc_code,REF_NO) REFERENCES FI_GIISHEAD_SETTLED "
        ExecuteSQL(SQL, LocalMSG)


    End Sub
    ''' <summary>
    ''' Runs the same cleanup and key steps as Create_Relation, except that LocalMSG is not cleared
    ''' before the orphan copy, so an error text left by the orphan query also stops the delete.
    ''' </summary>
    Public Sub Create_Relation_BACKUP_09_MAY_2020()
        Dim SQL As String = ""
        Dim LocalMSG As String = ""
        Dim Ds As New DataSet

        SQL = "select ref_no from fi_giisftr where ref_no not in (select ref_no from fi_giishead)"

        Ds = GetDataSet(SQL, LocalMSG, "", True)

        If Ds.Tables(0).Rows.Count > 0 Then
            SQL = "select * into fi_giisftr_" & Format(Now, "ddMMyyyyHHmmss") & " from fi_giisftr where ref_no not in (select ref_no from fi_giishead)"
            ExecuteSQL(SQL, LocalMSG)
            If LocalMSG.Trim = "" Then
                SQL = "delete from fi_giisftr where ref_no not in (select ref_no from fi_giishead)"
                ExecuteSQL(SQL, LocalMSG)
            End If
        End If

        If General_Variables.M_MS_Sql_Database = True Then
            SQL = "alter table fi_giisftr alter column ref_no int not null"
        Else
            SQL = "alter table fi_giisftr alter column ref_no long not null"
        End If
        ExecuteSQL(SQL, LocalMSG)

        If General_Variables.M_MS_Sql_Database = True Then
            SQL = "alter table fi_giisftr_settled alter column ref_no int not null"
        Else
            SQL = "alter table fi_giisftr_settled alter column ref_no long not null"
        End If
        ExecuteSQL(SQL, LocalMSG)


        If General_Variables.M_MS_Sql_Database = True Then
            SQL = "alter table fi_giishead alter column ref_no int not null"
        Else
            SQL = "alter table fi_giishead alter column ref_no long not null"
        End If
        ExecuteSQL(SQL, LocalMSG)
        If General_Variables.M_MS_Sql_Database = True Then
            SQL = "alter table fi_giishead_settled alter column ref_no int not null"
        Else
            SQL = "alter table fi_giishead_settled alter column ref_no long not null"
        End If
        ExecuteSQL(SQL, LocalMSG)

        SQL = "alter table fi_giishead add constraint pk_fi_giishead_ref_no primary key(ref_no)"
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If

        SQL = "alter table fi_giishead_settled add constraint pk_fi_giishead_settled_ref_no primary key(ref_no)"
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If
        SQL = "alter table FI_GIISFTR ADD CONSTRAINT FK_FI_GIISHEAD_REF_NO FOREIGN KEY (REF_NO) REFERENCES FI_GIISHEAD "
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If

        SQL = "alter table FI_GIISFTR_SETTLED ADD CONSTRAINT FK_FI_GIISFTR_SETTLED_REF_NO FOREIGN KEY (REF_NO) REFERENCES fi_giishead_settled "
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If

        SQL = "alter table FI_Payment_Method_Master add constraint pk_FI_Payment_Method_Master_Code primary key(Code)"
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If


        SQL = "alter table FI_ITMMAST_LINK_IXBEVO_ITMMAST ADD CONSTRAINT FK_FI_ITMMAST_LINK_IXBEVO_ITMMAST_ITEM_CD FOREIGN KEY (IXBEVO_ITEM_CD) REFERENCES ITMMAST "
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If


        SQL = "alter table FI_ITMMAST_LINK_IXBEVO_ITMMAST ADD CONSTRAINT FK_FI_ITMMAST_LINK_IXBEVO_ITMMAST_IXBEVO_ITEM_CD FOREIGN KEY (ITEM_CD) REFERENCES FI_ITMMAST "
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If

        SQL = "alter table FI_Caller_Master_Images ADD CONSTRAINT FK_FI_Caller_Master_Images_CallerIDNumber FOREIGN KEY (CallerIDNumber) REFERENCES FI_Caller_Master "
        ExecuteSQL(SQL, LocalMSG)
        If LocalMSG.Trim <> "" Then
            MsgBox(LocalMSG, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If

    End Sub
    ''' <summary>
    ''' Opens the additional-address picker for the customer and invoice, modally, only when the
    ''' customer ID is positive and FI_Caller_Master_Additional_Add has at least one row for that
    ''' caller. Zero or negative IDs do nothing.
    ''' </summary>
    Public Sub M_Proc_Add_Additional_Address(ByVal XCustomerID As Short, ByVal X_Ref_no As Long)
        Dim M_SQLQuery As String = ""
        Dim M_ErrorMessage As String = ""
        Dim ds As New DataSet
        If XCustomerID > 0 Then
            M_SQLQuery = "select count(*) from FI_Caller_Master_Additional_Add where CallerIDNumber=" & XCustomerID
            ds = GetDataSet(M_SQLQuery, M_ErrorMessage, "", True)
            ' count(*) always returns one row, so Rows(0) exists when the query succeeds; Val
            ' turns the count into a number.
            If Val(ds.Tables(0).Rows(0)(0)) > 0 Then
                Dim M_Frm_Additional_Address As New Frm_Select_Customer_Additional_Address(XCustomerID, X_Ref_no)
                M_Frm_Additional_Address.ShowDialog()
                M_Frm_Additional_Address.Dispose()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes one row to FI_Events_Action for an action on an invoice, stamped with the server's
    ''' date and time and the name of the acting user. An insert error is shown in a message box and
    ''' is not passed back.
    ''' </summary>
    Public Sub M_Add_FI_Events_Action(ByVal X_Loc_code As String, ByVal XInvoice_ID As Long, ByVal X_ActionName As String, ByVal X_User_ID As Long, ByVal X_Reason As String, ByVal X_Cashier_DT As String)

        Dim SQLString As String = ""
        Dim M_ErrorMessage As String = ""

        Dim ds As New DataSet
        Dim X_ID As Long = 0
        ' The entry time comes from the server, not the local clock, so rows from different
        ' terminals share one time source.
        Dim X_entry_Date_Time As String = M_Proc_Get_Server_Date_Time()
        Dim X_User_Name As String = M_Proc_Get_User_Name_From_User_ID(X_User_ID)
        Dim X_Mod_User_Name As String = M_Proc_Get_User_Name_From_User_ID(X_User_ID)


        ' The new ID is the table's highest ID plus one: a highest ID of 41 gives 42.
        SQLString = "select max(ID) FROM FI_Events_Action"
        ds = GetDataSet(SQLString, M_ErrorMessage, "", True)
        If ds IsNot Nothing Then
            ' max() with no GROUP BY returns one row even on an empty table, holding NULL; its
            ' text is empty, Val gives 0, and the ID becomes 1.
            If ds.Tables(0).Rows.Count = 0 Then
                X_ID = 1
            Else
                X_ID = Val(ds.Tables(0).Rows(0)(0).ToString.Trim) + 1
            End If
        Else
            X_ID = 1
        End If



        SQLString = "insert into FI_Events_Action("
        SQLString = SQLString & " loc_code"
        SQLString = SQLString & ",ID"
        SQLString = SQLString & ",InvoiceID"
        SQLString = SQLString & ",Action_Name"
        SQLString = SQLString & ",Entry_DateAndTime"
        SQLString = SQLString & ",User_ID"
        SQLString = SQLString & ",User_Name"
        SQLString = SQLString & ",Reason"
        SQLString = SQLString & ",Cashier_DateAndTime"

        SQLString = SQLString & ") values("

        ' Location, action name, user name and reason have single quotes doubled so they fit inside the SQL
        ' string literals. The date strings are inserted as they are.
        SQLString = SQLString & "'" & X_Loc_code.Trim.Replace("'", "''") & "'"

        SQLString = SQLString & "," & X_ID
        SQLString = SQLString & "," & XInvoice_ID
        SQLString = SQLString & ",'" & X_ActionName.Trim.Replace("'", "''") & "'"

        SQLString = SQLString & ",'" & X_entry_Date_Time & "'"
        SQLString = SQLString & "," & X_User_ID
        ' The User_Name column receives the name looked up for X_User_ID.
        SQLString = SQLString & ",'" & X_Mod_User_Name.Replace("'", "''") & "'"
        SQLString = SQLString & ",'" & X_Reason.Trim.Replace("'", "''") & "'"
        SQLString = SQLString & ",'" & X_Cashier_DT & "'"


        SQLString = SQLString & ")"
        ExecuteSQL(SQLString, M_ErrorMessage)

        If M_ErrorMessage.Trim <> "" Then
            MsgBox(M_ErrorMessage, MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
        End If

    End Sub
    ''' <summary>
    ''' Returns the text of BillRemark.txt from the program's folder, decoded as UTF-8, or "" when
    ''' the file is missing. Any text containing "CAR" in any case is replaced by "Car No".
    ''' </summary>
    Public Function Get_Bill_Notes() As String
        Dim Notes_Filename As String = ""
        Dim Bill_Note As String = ""
        Dim uu As String

        Dim ss As UTF8Encoding
        Notes_Filename = My.Application.Info.DirectoryPath & "\BillRemark.txt"

        If IO.File.Exists(Notes_Filename) Then
            Dim fs As System.IO.FileStream
            fs = System.IO.File.Open(Notes_Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            ' The buffer holds 1025 bytes because a VB array bound is inclusive. Each pass
            ' appends the text of the bytes actually read to Bill_Note.
            Dim bData(1024) As Byte

            ' One decoder is used for every read; it keeps the bytes of a character split across
            ' two reads and finishes it on the next one.
            ss = New UTF8Encoding(True)
            Dim dec As Decoder = ss.GetDecoder()
            ' The char buffer is sized for the most characters 1025 bytes can decode to, so
            ' GetChars always has room.
            Dim cData(ss.GetMaxCharCount(bData.Length)) As Char
            Dim nRead As Integer = fs.Read(bData, 0, bData.Length)

            Do While nRead > 0
                uu = New String(cData, 0, dec.GetChars(bData, 0, nRead, cData, 0))
                Bill_Note = Bill_Note & uu
                nRead = fs.Read(bData, 0, bData.Length)
            Loop

            fs.Close()
        End If
        ' The match is on the uppercase text and on any position, so a note such as "Scarf" also
        ' becomes "Car No".
        If InStr(Bill_Note.ToUpper, "CAR") > 0 Then
            Bill_Note = "Car No"
        End If
        Return Bill_Note
    End Function
    ''' <summary>
    ''' Returns the trimmed TAX_Country of the first row in FI_Company_MASTER. With no rows an
    ''' exception is raised on purpose so the shared Catch shows "Record not found" and "" is
    ''' returned.
    ''' </summary>
    Public Function M_Get_TAX_Country() As String
        Dim SQl As String = ""
        Dim LocalMsg As String = ""

        Dim Ds As New DataSet

        Try
            SQl = "select TAX_Country from FI_Company_MASTER"
            Ds = GetDataSet(SQl, LocalMsg, "", True)
            If Ds.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Record not found")
            End If
        Catch ex As Exception
            Dim dg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            dg.ShowDialog()
            dg.Dispose()
            Return ""
        End Try

        ' The SQl variable is reused to hold the value returned.
        SQl = Ds.Tables(0).Rows(0)(0).ToString.Trim
        Ds.Dispose()
        Ds = Nothing

        Return SQl
    End Function
    ''' <summary>
    ''' Encodes the image into bytes using its own RawFormat, so an image loaded from a JPEG file is
    ''' saved back as JPEG bytes.
    ''' </summary>
    Public Function imgToByteArray(ByVal img As System.Drawing.Image) As Byte()
        Using mStream As New System.IO.MemoryStream()
            img.Save(mStream, img.RawFormat)
            Return mStream.ToArray()
        End Using
    End Function

End Module
