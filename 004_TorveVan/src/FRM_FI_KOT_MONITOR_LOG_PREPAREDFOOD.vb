''' <summary>
''' Shows one row of the first table in the passed DataSet, chosen by ref_no, as labels plus the
''' minutes elapsed since its kot_Datetime, and lets the user confirm it as prepared. On a Yes
''' answer it marks the matching FI_KOT_MONITOR_LOG row prepared with the current station and server
''' time, sets X_Return to True and hides. Hiding through Cmd_Mb_Hide leaves X_Return False, so
''' callers can check it after the form hides.
''' </summary>
Public Class FRM_FI_KOT_MONITOR_LOG_PREPAREDFOOD

    Private X_Passed_DB As New DataSet
    Private X_Passed_Ref_No As Int64 = 0
    Public X_Return As Boolean = False
    Public Sub New(ByVal X_Ref_No As Int64, ByVal X_Db As DataSet)

        ' This call is required by the designer.
        InitializeComponent()
        X_Passed_Ref_No = X_Ref_No
        X_Passed_DB = X_Db.Copy()

        ' The ref_no must exist in the table, since FirstOrDefault gives Nothing on no match and
        ' the field reads below would then fail.
        Dim _Row = X_Db.Tables(0).Select("ref_no =" & X_Passed_Ref_No & "").FirstOrDefault
        lbl_Giisftr_Header_ID.Text = _Row("Giisftr_Header_ID").ToString.Trim

        lbl_Item_Desc.Text = _Row("Item_Desc").ToString.Trim
        lbl_kot_Datetime.Text = Format(CDate(_Row("kot_Datetime").ToString.Trim), "dd-MMM-yyyy hh:mm tt")
        lbl_kot_no.Text = _Row("kot_no").ToString.Trim
        Lbl_Qty.Text = _Row("Qty").ToString.Trim
        lbl_D_C_P_REF_NO.Text = _Row("D_C_P_REF_NO").ToString.Trim

        ' DateDiff counts minute boundaries crossed against the local clock, so 10:00 to 10:45
        ' shows 45.
        lbl_Prepare_Time.Text = DateDiff(DateInterval.Minute, CDate(_Row("kot_Datetime")), Now())
        ' Add any initialization after the InitializeComponent() call.
        lbl_ref_no.Text = _Row("ref_no").ToString.Trim
    End Sub

    Private Sub FRM_FI_KOT_MONITOR_LOG_PREPAREDFOOD_Load(sender As Object, e As EventArgs) Handles Me.Load
        Main.Resize_Form(Me)
    End Sub

    Private Sub Cmd_Mb_Hide_Click(sender As Object, e As EventArgs) Handles Cmd_Mb_Hide.Click
        Me.Hide()
    End Sub

    Private Sub Cmd_Process_For_Handover_Click(sender As Object, e As EventArgs) Handles Cmd_Process_For_Handover.Click
        Dim MSgboxthinksoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you Sure to Confirm For Preparation of " & lbl_Item_Desc.Text.Trim & "   ......?", "YesNo", True, 0, True)
        MSgboxthinksoft.ShowDialog()
        Dim Msgboxresults As Int16 = MSgboxthinksoft.X_Return_Value
        MSgboxthinksoft.Dispose()
        Dim Results As String = ""
        If Msgboxresults = PrisaTro.MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then

            ' Only a Yes answer reaches this update; quotes in the station name are doubled to
            ' keep the SQL literal intact.
            ExecuteSQL("update FI_KOT_MONITOR_LOG set " & _
                       " prepared_station_id =" & M_FI_StationMaster.StationID & _
                       ",prepared_station_name = '" & M_FI_StationMaster.StationName.Trim.Replace("'", "''") & "'" & _
                       ",prepared_datetime ='" & M_Proc_Get_Server_Date_Time() & "'" & _
                       ",prepared_status = 1" & _
                       " where " & _
                       " Ref_No =" & X_Passed_Ref_No, Results)
            X_Return = True
            Me.Hide()
        End If
    End Sub
End Class
