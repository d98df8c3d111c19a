''' <summary>
''' A form that keeps a Boolean from its constructor for its Load handler, disposes itself on exit
''' and shows a message box on save.
''' </summary>
Public Class Frm_Location_Information
    Dim X_Local_POS As Boolean
    Sub New(ByVal Y_Local_POS As Boolean)

        ' Kept in a field because Load runs only after the constructor has returned.
        X_Local_POS = Y_Local_POS
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Frm_Location_Information_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If X_Local_POS = True Then
        Else
        End If
    End Sub

    Private Sub Cmd_MD_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Exit.Click
        ' Disposing closes the form and frees its controls, so this instance cannot be shown
        ' again.
        Me.Dispose()
    End Sub

    Private Sub Cmd_MD_Save_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Save.Click
        MsgBox("Save")
    End Sub
End Class
