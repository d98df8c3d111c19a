''' <summary>
''' Help window that fills its rich text box with two registry keys and the value change to make
''' under each, sizes itself through Resize_Form, and closes when the exit button is clicked.
''' </summary>
Public Class Frm_Window_Help

    Private Sub Frm_Window_Help_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim STR As String = ""
        ' Each entry is a key path line followed by an instruction line, and the two bare line
        ' breaks leave a blank gap between the entries.
        STR = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Policies\System" & vbCrLf
        STR += "dontdisplaylastusername ----> Make Value 1" & vbCrLf
        STR += vbCrLf
        STR += vbCrLf
        STR += "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Authentication\LogonUI\Background" & vbCrLf
        STR += "Double-click on OEMBackground and set the value to 0"

        RichTextBox1.Text = STR
        Resize_Form(Me)


    End Sub

    Private Sub Cmd_Mb_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_Mb_Exit.Click
        ' Dispose releases the form rather than hiding it, so showing help again needs a new
        ' instance.
        Dispose()
    End Sub

    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged

    End Sub
End Class
