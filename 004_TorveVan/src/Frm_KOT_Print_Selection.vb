''' <summary>
''' Offers three exits (Exit, Pax and Customer) and reports the choice through public fields instead
''' of a dialog result. XX_Return becomes "", "PAX" or "CUSTOMER". The Customer path also puts the
''' final customer id in XX_Return_CustomerID. Each button hides the form rather than disposing it,
''' so those fields can still be read after it closes.
''' </summary>
Public Class Frm_KOT_Print_Selection

    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_DS As New DataSet

    Public XX_Return As String = ""
    Public XX_Return_CustomerID As Long = 0
    Dim XX_CustomerID As Long = 0

    ''' <summary>
    ''' Only the starting id is copied here. Changes made in the Customer flow are reported through
    ''' XX_Return_CustomerID, not written back through this ByRef argument.
    ''' </summary>
    Sub New(ByRef X_CustomerID As Long)

        ' This call is required by the designer.
        InitializeComponent()
        XX_CustomerID = X_CustomerID
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Frm_KOT_Print_Selection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click

        XX_Return = ""
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Pax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Pax.Click

        XX_Return = "PAX"
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Customer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Customer.Click
        Dim XX_CallerID As Long = 0

        ' With a current customer (id > 0), that record is shown first. "Change" opens the
        ' customer list, and "Remove" resets the id to 0. With no customer, the list opens
        ' directly.
        If XX_CustomerID > 0 Then
            X_Str = X_Str_Caller_LOCAL_List_Active_only
            Dim f_CUSTOMER As New Frm_Customer_Selected(XX_CustomerID, True, 0, 0)
            f_CUSTOMER.ShowDialog()
            If f_CUSTOMER.X_Selected_Action = "Change" Then
                Dim f_Emp As New Frm_Help("Customer List", X_Str, Nothing, Nothing, Me, Nothing, "")
                f_Emp.ShowDialog()
                If f_Emp.X_Selected = True Then
                    ' The CallerIDNumber column of the highlighted grid row becomes the new
                    ' customer id. If the list closes without a selection, the previous id is
                    ' kept.
                    XX_CallerID = CLng(f_Emp.fg1(f_Emp.fg1.Row, f_Emp.fg1.Cols.IndexOf("CallerIDNumber")))

                    XX_CustomerID = XX_CallerID
                Else

                End If
                f_Emp.Dispose()
            End If

            If f_CUSTOMER.X_Selected_Action = "Remove" Then
                XX_CustomerID = 0
            End If
            f_CUSTOMER.Dispose()
        Else
            X_Str = X_Str_Caller_LOCAL_List_Active_only
            Dim f_Emp As New Frm_Help("Customer List", X_Str, Nothing, Nothing, Me, Nothing, "")
            f_Emp.ShowDialog()
            If f_Emp.X_Selected = True Then
                XX_CallerID = CLng(f_Emp.fg1(f_Emp.fg1.Row, f_Emp.fg1.Cols.IndexOf("CallerIDNumber")))

                XX_CustomerID = XX_CallerID
            Else

            End If
            f_Emp.Dispose()

        End If

        ' "CUSTOMER" is returned even if every dialog was cancelled. In that case the id is the
        ' unchanged starting value, or 0 after Remove.
        XX_Return = "CUSTOMER"
        XX_Return_CustomerID = XX_CustomerID
        Me.Hide()
    End Sub
End Class
