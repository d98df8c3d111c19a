' Fills a drop-down-only combo box with the given strings, preselects the first one, and returns
' the chosen text in X_Return_Text when the button is clicked.
Imports ThinkSoftLib001
Public Class Frm_Selection_From_Combo
    Dim XX_Form_Name As String
    Public X_Return_Text As String = ""
    Public Sub New(ByVal X_Form_Name As String, ByVal X_Combo_Data As ArrayList, ByVal XMe_Caption As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_Form_Name = X_Form_Name
        For I = 0 To X_Combo_Data.Count - 1
            Cbo_Data.Items.Add(X_Combo_Data.Item(I).ToString.Trim)
        Next
        Cbo_Data.DropDownStyle = ComboBoxStyle.DropDownList
        ' This reads item 0, so the list needs at least one entry.
        Cbo_Data.Text = X_Combo_Data.Item(0).ToString.Trim
        If XMe_Caption.Trim <> "" Then Me.Text = XMe_Caption.Trim
    End Sub

    Private Sub Frm_Selection_From_Combo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ThinkSoftLib0011_Click(sender As Object, e As EventArgs) Handles ThinkSoftLib0011.Click
        X_Return_Text = Cbo_Data.Text.Trim
        ' The form is hidden rather than disposed, so the caller can still read X_Return_Text
        ' afterwards.
        Me.Hide()
    End Sub
End Class
