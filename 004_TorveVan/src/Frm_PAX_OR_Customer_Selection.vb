''' <summary>
''' Lets the user choose between a passenger and a customer, and reports the choice through the
''' public XX_Return field as "PAX", "CUSTOMER", or an empty string on exit. Each button hides the
''' form rather than closing it, so the caller can read XX_Return afterwards. The constructor keeps
''' the passed customer ID in XX_CustomerID.
''' </summary>
Public Class Frm_PAX_OR_Customer_Selection
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_DS As New DataSet
    Public XX_Return As String = ""
    Public XX_Return_CustomerID As Long = 0
    Dim XX_CustomerID As Long = 0
    Public Sub New(ByRef X_CustomerID As Long)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        XX_CustomerID = X_CustomerID

    End Sub

    Private Sub Frm_PAX_OR_Customer_Selection_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        XX_Return = ""
        Me.Hide()
    End Sub
    Private Sub Cmd_MB_Pax_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Pax.Click
        XX_Return = "PAX"
        Me.Hide()
    End Sub
    Private Sub Cmd_MB_Customer_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Customer.Click
        XX_Return = "CUSTOMER"
        Me.Hide()
    End Sub
End Class
