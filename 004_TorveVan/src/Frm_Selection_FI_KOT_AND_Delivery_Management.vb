Public Class Frm_Selection_FI_KOT_AND_Delivery_Management

    ''' <summary>
    ''' The grid is bound directly to x_Ds; this form neither loads nor disposes data.
    ''' </summary>
    Public Sub New(ByVal x_Ds As DataSet)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.fg1.DataSource = x_Ds

    End Sub

    Private Sub Frm_Selection_FI_KOT_AND_Delivery_Management_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
