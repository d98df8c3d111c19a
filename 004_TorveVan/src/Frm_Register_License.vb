''' <summary>
''' Shows this machine's reference number, the one a licence would be issued against, and takes a
''' licence key. No licence key exists for this program here, so every key typed is refused and
''' nothing registers: the program stays the demo version.
''' </summary>
Public Class Frm_Register_License

    Private Sub Frm_Register_License_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Txt_Reference_No.Text = License_Module.M_Proc_Get_Volume_SR()
    End Sub

    Private Sub Cmd_MB_Register_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Register.Click
        Dim X_Message As String = "Sorry invalid license key for Reference No : " & Txt_Reference_No.Text & "......!"
        If Txt_License_Key.Text.Trim = "" Then X_Message = "Please enter License Key........!"
        Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Message, "", True, 0, True)
        X_MsgBox.ShowDialog()
        X_MsgBox.Dispose()
        Txt_License_Key.Focus()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Close()
    End Sub

End Class
