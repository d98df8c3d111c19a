''' <summary>
''' Each of the three buttons stores "Cancel", "Summary" or "Detail" in the public
''' XX_Selected_Option field and then hides the form instead of closing it. Because the form is only
''' hidden, code that holds the instance can still read the choice afterwards.
''' </summary>
Public Class Frm_Select_Bill_Summary_Detail
    Dim Cmd_MB_Button_Array() As ThinkSoftLib001.ThinkSoftLib001
    ''' <summary>
    ''' This stays Nothing until one of the three buttons is clicked.
    ''' </summary>
    Public XX_Selected_Option As String
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub Frm_Select_Bill_Summary_Detail_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub Button_Action(sender As Object, e As EventArgs)

    End Sub

    Private Sub Cmd_MB_Cancel_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Cancel.Click
        XX_Selected_Option = "Cancel"
        Me.Hide()
    End Sub

    Private Sub Cmd_Mb_Button_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_Mb_Button_Summary.Click
        XX_Selected_Option = "Summary"
        Me.Hide()

    End Sub

    Private Sub Cmd_Mb_Button_Detail_Click(sender As Object, e As EventArgs) Handles Cmd_Mb_Button_Detail.Click
        XX_Selected_Option = "Detail"
        Me.Hide()
    End Sub
End Class
