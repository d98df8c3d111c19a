''' <summary>
''' A choice dialog where each button stores a word in XX_Selected_Action and hides the form rather
''' than closing it, so the instance and the stored choice stay readable afterwards.
''' </summary>
Public Class Frm_Discount_By_Percentage_OR_By_Amount
    Public XX_Selected_Action
    ''' <summary>
    ''' Language is applied after InitializeComponent, because the controls must exist before their
    ''' text can change.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Call Change_Language(M_Frm_Main_Entry.X_Language_ID_Selected, Me)

    End Sub
    Private Sub Cmd_MB_Percentage_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Percentage.Click
        XX_Selected_Action = "Percentage"
        Me.Hide()
    End Sub
    Private Sub Cmd_MB_Amount_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Amount.Click
        XX_Selected_Action = "Amount"
        Me.Hide()
    End Sub
    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        XX_Selected_Action = "Exit"
        Me.Hide()
    End Sub

    Private Sub Frm_Discount_By_Percentage_OR_By_Amount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A blank value means no button has been pressed yet.
        XX_Selected_Action = ""
        Call Resize_Form(Me)
    End Sub

    Private Sub Cmd_MB_ItemWise_Click(sender As Object, e As EventArgs) Handles Cmd_MB_ItemWise.Click
        XX_Selected_Action = "ItemWise"
        Me.Hide()
    End Sub
End Class
