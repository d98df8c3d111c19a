Imports C1.Win.C1FlexGrid
''' <summary>
''' Shows a report's DataSet in a grid. With Tag "ExitEnable" the clip button leaves the viewer
''' (hidden, not closed), so the caller can still read the row picked in fg1.
''' </summary>
Public Class Frm_Report_Viewer
    Dim X_DG_Chractor As String = ""

    ''' <summary>
    ''' The title may carry "|" and a date-range tag after it; the caption shows the part before it.
    ''' </summary>
    Public Sub New(ByVal X_Title As String, ByVal X_Ds As DataSet, ByVal X_Report_Name As String, ByVal X_StationID As Integer, Optional ByVal X_LanguageID As Integer = 1)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Lbl_Title.Text = X_Title.Split("|"c)(0).Trim
        Me.Text = Lbl_Title.Text.Replace(vbCrLf, " ")
        Me.fg1.DataSource = X_Ds.Tables(0)
    End Sub

    Private Sub Frm_Report_Viewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        M_Proc_Fg_Beautification_for_REPORT(Me.fg1, True)
    End Sub

    Private Sub fg1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles fg1.KeyPress
        M_Proc_Grid_Filter_Report(Me.fg1, e, X_DG_Chractor, Me.LBL_DISPALY, "Global")
    End Sub

    Private Sub Cmd_MN_Clip_To_memory_Click(sender As Object, e As EventArgs) Handles Cmd_MN_Clip_To_memory.Click
        If Me.Tag = "ExitEnable" Then
            Me.Hide()
        Else
            M_Proc_C1FlexGrid_To_Clipboard(Me.fg1)
        End If
    End Sub
End Class
