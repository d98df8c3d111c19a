''' <summary>
''' Offers three buttons (Download, Upload, Exit) that each record the choice as a string in a
''' public field and then hide the form, so the calling code can read the choice afterwards.
''' </summary>
Public Class Frm_Selection_DownLoad_UpLoad
    ''' <summary>
    ''' Stays an empty string until one of the three buttons sets it.
    ''' </summary>
    Public XX_Selected_Actions As String = ""
    Private Sub Frm_Selection_DownLoad_UpLoad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Resize_Form(Me)

    End Sub


    Private Sub Cmd_MB_Download_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Download.Click
        XX_Selected_Actions = "Download"
        ' Hiding rather than closing keeps this instance alive, so the chosen action can still be
        ' read from it.
        Me.Hide()
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub Cmd_MB_Upload_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Upload.Click
        XX_Selected_Actions = "Upload"
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        XX_Selected_Actions = "Exit"
        Me.Hide()
    End Sub
End Class
