' Shows a delivery date-time picker captioned with the customer name for one reference number,
' looked up once in the constructor through Main.GetDataSet. The process button hides the form
' rather than closing it.
Imports System.Data.SqlClient
Imports PrisaTro.Main


Public Class Frm_Expected_Delivery

    Dim Xx_Ref_no As Int64
    Dim XX_IS_Before_Settle As Boolean
    Public Sub New(ByVal x_Ref_No As Int64, ByVal X_IS_Before_Settle As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Dim Sql_Stmt As String = ""
        Dim ErrMsg As String = ""
        Dim Ds As New DataSet
        Me.lbl_Caption.Text = ""
        Xx_Ref_no = x_Ref_No
        XX_IS_Before_Settle = X_IS_Before_Settle
        Me.lbl_Caption.Text = ""
        Sql_Stmt = "select ref_no,(select FName from fi_caller_master where CallerIDNumber  = a.CustomerID)" _
                + " as [CustomerName] from fi_giishead a where ref_no = " & x_Ref_No
        ' A true flag keeps the pre-settlement header table; otherwise the table name in the query
        ' is swapped for the settled header table.
        If X_IS_Before_Settle = True Then
        Else
            Sql_Stmt = Sql_Stmt.Replace("fi_giishead", "fi_giihead_settled")
        End If
        Ds = Main.GetDataSet(Sql_Stmt, ErrMsg, "", True)
        ' The caption stays blank unless a row comes back with a non-null, non-blank name.
        If Ds.Tables(0).Rows.Count > 0 Then
            If IsDBNull(Ds.Tables(0).Rows(0).Item("CustomerName")) = False Then
                If Ds.Tables(0).Rows(0).Item("CustomerName").ToString.Trim <> "" Then
                    Me.lbl_Caption.Text = "Customer : " & Ds.Tables(0).Rows(0).Item("CustomerName").ToString.Trim
                End If
            End If
        End If
        Ds.Dispose()
        ' Dates more than three months after the form is built cannot be picked.
        Dt_DeliveryDateTime.MaxDate = DateAdd(DateInterval.Month, 3, Now)
        Main.Resize_Form(Me)
    End Sub

    Private Sub Frm_Expected_Delivery_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
    Private Sub Cmd_Process_Click(sender As Object, e As EventArgs) Handles Cmd_Process.Click
        Me.Hide()
    End Sub
End Class
