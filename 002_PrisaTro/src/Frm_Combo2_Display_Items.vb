Imports C1.Win.C1FlexGrid
''' <summary>
''' Shows the items a combo offers, read from the definition grid as it stands (the rows with an
''' offered quantity), so edits not yet saved show too.
''' </summary>
Public Class Frm_Combo2_Display_Items
    Public Sub New(ByVal X_ComboID As Long, ByVal X_Fg_Combo_Selection As C1FlexGrid)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim X_Table As New DataTable("Combo")
        X_Table.Columns.Add("Item", GetType(String))
        X_Table.Columns.Add("Qty", GetType(Double))
        X_Table.Columns.Add("Rate", GetType(Double))
        With X_Fg_Combo_Selection
            For I As Integer = 1 To .Rows.Count - 1
                If Val(.Item(I, .Cols.IndexOf("Offered_Qty")) & "") > 0 Then
                    X_Table.Rows.Add(.Item(I, .Cols.IndexOf("item_desc")) & "", Val(.Item(I, .Cols.IndexOf("Offered_Qty")) & ""), Val(.Item(I, .Cols.IndexOf("Offered_Price")) & ""))
                End If
            Next
        End With
        fg1.DataSource = X_Table
        Me.Text = "Combo Items (Combo ID : " & X_ComboID & ")"
    End Sub

    Private Sub Frm_Combo2_Display_Items_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        M_Proc_Fg_Beautification(fg1, True)
        Resize_Form(Me)
    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        Me.Hide()
    End Sub
End Class
