''' <summary>
''' Lists billing-request log entries for the current station, paired with each caller's name, and
''' records which button the user pressed. The constructor fills the grid before the form is shown.
''' Each button stores its choice in X_Selected_Action and hides the form rather than closing it, so
''' the opener can still read that choice afterwards.
''' </summary>
Public Class Frm_FI_Caller_Billing_Request_log_PENDING
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_Ds As New DataSet
    Public X_Selected_Action As String = ""
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        LoadData()
    End Sub
    Private Sub Frm_FI_Caller_Billing_Request_log_PENDING_Load(sender As Object, e As EventArgs) Handles Me.Load
        Main.Resize_Form(Me)

    End Sub
    Private Sub LoadData()
        X_Str = "select b.FName,b.CallerID,a.CallerIDNumber,a.Repeat_Ref_no from  "
        X_Str += " FI_Caller_Billing_Request_log a"
        X_Str += " ,FI_Caller_Master b "
        X_Str += " where a.CallerIDNumber=b.CallerIDNumber "
        ' The station ID is appended without quotes, so it is compared as a number.
        X_Str += " and a.StationID=" & M_FI_StationMaster.StationID & ""

        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim = "" Then
            ' When no rows are returned, the grid is left as it was.
            If X_Ds.Tables(0).Rows.Count > 0 Then

                fg1.DataSource = X_Ds.Tables(0)
                M_Proc_Fg_Beautification(fg1, True)
                Dim f2 As New Font("Arial", 15, FontStyle.Bold)
                fg1.Font = f2
                fg1.Cols(1).Width = 250
                fg1.Cols(2).Width = 150
            End If
        Else
            ' On a query error, the grid's columns are removed so that no stale data stays
            ' visible.
            fg1.Cols.Count = 0
        End If
    End Sub
    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        X_Selected_Action = ""
        Me.Hide()
    End Sub
    Private Sub Cmd_MB_Select_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Select.Click
        X_Selected_Action = "Select"
        Me.Hide()
    End Sub
    Private Sub Cmd_MB_Customer_List_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Customer_List.Click
        X_Selected_Action = "Customers"
        Me.Hide()
    End Sub

End Class
