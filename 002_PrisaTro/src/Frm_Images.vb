''' <summary>
''' Subscribes to the base class Load event with a handler that runs no statements.
''' </summary>
Public Class Frm_Images

    Private Sub Frm_Images_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
