''' <summary>
''' Dialog that records which of three buttons was pressed as a code in XX_Return, then hides itself
''' so the caller can read that code afterwards.
''' </summary>
Public Class Frm_Selection_KOT_Print_Mode
    ''' <summary>
    ''' Stays empty until a button is pressed.
    ''' </summary>
    Public XX_Return As String = ""

    Private Sub Cmd_MB_KOT_Click(sender As Object, e As EventArgs) Handles Cmd_MB_KOT.Click
        XX_Return = "KOT"
        Me.Hide()
    End Sub
    Private Sub Cmd_MB_KOT_Monitor_Click(sender As Object, e As EventArgs) Handles Cmd_MB_KOT_Monitor.Click
        XX_Return = "KOT_MONITOR"
        Me.Hide()
    End Sub
    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        XX_Return = "EXIT"
        Me.Hide()
    End Sub
End Class
