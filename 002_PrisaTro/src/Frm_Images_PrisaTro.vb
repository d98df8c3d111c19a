''' <summary>
''' Its handler for the base Load event contains no statements and changes nothing.
''' </summary>
Public Class Frm_Images_PrisaTro

    Private Sub Frm_Images_PrisaTro_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
