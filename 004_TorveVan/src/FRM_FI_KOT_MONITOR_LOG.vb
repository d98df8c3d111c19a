''' <summary>
''' Polls the kitchen order log on a timer and shows this display station's unprepared rows in a
''' grid, full-screen on a configured monitor. Each tick runs GetData, which hides the form when
''' nothing is pending. Otherwise GetData rebinds the grid on the first pass, or later only when the
''' new rows differ from X_org_Db, the copy that GridAction keeps of the last bound data. The
''' prepared-food button passes the selected row's ref number and that copy to a dialog.
''' </summary>
Public Class FRM_FI_KOT_MONITOR_LOG
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    ''' <summary>
    ''' Stays True until GetData completes a pass without an exception; while True, every non-empty
    ''' result rebinds the grid unconditionally.
    ''' </summary>
    Dim X_Start_Form As Boolean = True
    ''' <summary>
    ''' Snapshot of the last data bound to fg1, written only by GridAction; compared against each
    ''' fresh query and handed to the prepared-food dialog.
    ''' </summary>
    Dim X_org_Db As Data.DataSet = New Data.DataSet


    Private Sub FI_KOT_MONITOR_LOG_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The monitor index comes from a module-level setting; an index beyond the connected
        ' screens throws here.
        Dim X_Screen = Screen.AllScreens(FRM_FI_KOT_MONITOR_LOG_Screen_Location_No)
        Dim SHeight As Integer
        Dim SWidth As Integer


        SWidth = X_Screen.Bounds.Width
        SHeight = X_Screen.Bounds.Height



        Me.Width = SWidth
        Me.Height = SHeight
        Resize_Form_Second(Me, SHeight, SWidth)
        Me.Location = Screen.AllScreens(FRM_FI_KOT_MONITOR_LOG_Screen_Location_No).Bounds.Location

    End Sub


    Private Sub GetData()
        Application.DoEvents()
        Dim X_Ds As New DataSet
        Try

            Call M_Proc_KOT_Open_Connection_Gloablly()
            X_Str = "select Giisftr_Header_ID AS [Invoice No]"
            X_Str = X_Str & ",kot_no"
            X_Str = X_Str & ",item_desc"
            X_Str = X_Str & ",qty"
            X_Str = X_Str & ",kot_datetime"
            X_Str = X_Str & ",kot_station_name"
            X_Str = X_Str & ",ref_no"
            X_Str = X_Str & ",ItemID"
            X_Str = X_Str & ",D_C_P_REF_NO"
            X_Str = X_Str & ",Giisftr_Header_ID"
            X_Str = X_Str & " From FI_KOT_MONITOR_LOG "

            ' Keeps only rows for this display station that are not yet prepared, oldest first.
            X_Str = X_Str & " where Display_Station_ID = " & M_FI_StationMaster.StationID
            X_Str = X_Str & " and prepared_status = 0"
            X_Str = X_Str & " order by kot_datetime asc"

            X_Ds = KotGetDataSet(X_Str, X_Error, "", True)

            ' With no pending orders the monitor hides itself; a later pass that rebinds through
            ' GridAction shows it again.
            If X_Ds.Tables(0).Rows.Count = 0 Then

                X_Ds.Dispose()
                Me.Hide()

            Else

                If X_Start_Form = True Then
                    GridAction(X_Ds)
                Else
                    ' X_TArr holds every column index, e.g. 0 to 9 for the ten selected columns,
                    ' so CompareTables checks all of them.
                    Dim X_TArr(0 To X_Ds.Tables(0).Columns.Count - 1) As Integer
                    '####  Fill Table Aarry   ####'###################################################################
                    For X_Ctr As Int16 = 0 To X_Ds.Tables(0).Columns.Count - 1
                        X_TArr(X_Ctr) = X_Ctr
                    Next X_Ctr
                    With X_Ds.Tables(0).Columns

                        ' With no snapshot yet, GridAction fills X_org_Db before the comparison
                        ' below reads its Tables(0).
                        If X_org_Db.Tables.Count = 0 Then
                            GridAction(X_Ds)
                            Me.Show()
                            Me.Activate()
                            Me.TopMost = True
                        End If

                        '####  Compare fg1 and Data Set  ####'#############################################################
                        If CompareTables(X_Ds.Tables(0), X_org_Db.Tables(0), X_TArr) = False Then
                            ' The grid is rebound only when the content changed, not on every
                            ' tick.
                            GridAction(X_Ds)
                        End If
                        '#################################################################################################

                    End With
                End If

            End If
            X_Ds.Dispose()
        Catch ex As Exception

            ' The timer waits while the message is up, so a lasting failure shows one box at a time.
            Timer1.Stop()
            Dim pMsg As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            pMsg.ShowDialog()
            pMsg.Dispose()
            Timer1.Start()

            Exit Sub
        End Try
        ' This is reached only after a pass that did not fail, because the handler above leaves
        ' this method early.
        X_Start_Form = False
    End Sub

    Private Sub GridAction(ByVal X_Ds As DataSet)

        fg1.DataSource = X_Ds.Tables(0)
        Call M_Proc_Fg_Beautification(fg1, True)
        fg1.Font = New Font("Arial", 16, FontStyle.Bold)
        ' The copy is taken because the caller disposes X_Ds afterwards, and the snapshot must
        ' outlive it.
        X_org_Db = X_Ds.Copy
        ' Widths are set by column position, so reordering the SELECT list changes which fields
        ' get them.
        fg1.Cols(1).Width = 50
        fg1.Cols(2).Width = 50
        fg1.Cols(3).Width = 400
        fg1.Cols(4).Width = 50
        fg1.Cols(5).Width = 100

        Me.Show()
        Me.Activate()


    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Call GetData()
    End Sub

    Private Sub Cmd_Mb_Hide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Mb_Hide.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Cmd_Prepared_Food_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Prepared_Food.Click

        ' TopMost is cleared so the modal dialog can appear above this form, then restored after
        ' it closes.
        Me.TopMost = False
        Dim X_Ref_No As String = fg1(fg1.Row, fg1.Cols.IndexOf("Ref_No"))
        Dim X_Form = New FRM_FI_KOT_MONITOR_LOG_PREPAREDFOOD(X_Ref_No, X_org_Db)
        X_Form.ShowDialog()
        X_Form.Dispose()
        Me.TopMost = True


    End Sub

    Private Sub fg1_Click(sender As Object, e As EventArgs) Handles fg1.Click

    End Sub
End Class
