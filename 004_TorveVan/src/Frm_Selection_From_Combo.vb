''' <summary>
''' Lets the user pick one of a list of strings: the constructor loads the trimmed items into a
''' pick-only combo box and preselects the first, and clicking ThinkSoftLib0011 copies the choice
''' into X_Return_Text and hides the form for the caller to read.
''' </summary>
Public Class Frm_Selection_From_Combo

#Region "Varibale_defining"
    Private XX_Form_Name As String
    Public X_Return_Text As String = ""

#End Region
#Region "Form"
    Public Sub New(ByVal X_Form_Name As String, ByVal X_Combo_Data As ArrayList)

        ' This call is required by the designer.
        InitializeComponent()
        XX_Form_Name = X_Form_Name
        For I As Integer = 0 To X_Combo_Data.Count - 1
            Cbo_Data.Items.Add(X_Combo_Data(I).ToString.Trim)
        Next
        Cbo_Data.DropDownStyle = ComboBoxStyle.DropDownList
        ' The list must hold at least one item, or index 0 throws.
        Cbo_Data.Text = X_Combo_Data(0).ToString.Trim

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub Frm_Selection_From_Combo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub


    Private Sub ThinkSoftLib0011_Click(sender As Object, e As EventArgs) Handles ThinkSoftLib0011.Click
        X_Return_Text = Cbo_Data.Text.Trim
        ' Hiding rather than closing keeps the instance alive, so the caller can still read
        ' X_Return_Text.
        Me.Hide()
    End Sub

#End Region


End Class
