Public Class Frm_Display_Message
    Public Sub New(X_Message As String)
        ' This call is required by the designer.
        InitializeComponent()
        Label1.Text = X_Message
    End Sub
    Private Sub Frm_Display_Message_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs at Load, after the designer has built the controls.
        Call PrisaTro_General_Variables.Resize_Form(Me)
    End Sub
End Class
