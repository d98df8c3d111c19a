''' <summary>
''' Lists the rows of a dataset's first table in grid fg1 so the user can tick rows in column 1,
''' then asks for confirmation before reporting the choice back. The form only hides and never
''' closes, so the public XX_Selected flag and XX_Selected_Count_Number stay readable afterwards.
''' XX_Selected becomes True only on a confirmed Yes. The action name passed to the constructor
''' picks the confirmation wording.
''' </summary>
Public Class Frm_Model_Form
    Public XX_Selected As Boolean = False
    Public XX_Selected_Count_Number As Long = 0
    Dim XX_Action_Name As String
    Public Sub New(ByVal X_Caption As String, ByVal X_Action_Name As String, ByVal x_ds As DataSet)

        InitializeComponent()
        Me.Text = X_Caption
        XX_Action_Name = X_Action_Name
        ' Only Tables(0) is bound, so any further tables in the dataset are ignored.
        fg1.DataSource = x_ds.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)
        fg1.Refresh()
        Call Resize_Form(Me)
    End Sub

    Private Sub Cmd_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click
        ' Hiding here leaves XX_Selected at False.
        Me.Hide()
    End Sub

    Private Sub Cmd_Procss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Procss.Click
        Dim x As Boolean = False
        XX_Selected_Count_Number = 0
        ' Counting starts at row 1, the same range Chk_SelectAll writes. A cell counts when it is
        ' exactly "Select" or is "True" in any case; column 1 values True, Select and False give a
        ' count of 2. The count is kept even if the user later answers No.
        For i = 1 To fg1.Rows.Count - 1
            If fg1(i, 1) IsNot Nothing AndAlso (fg1(i, 1).ToString = "Select" OrElse String.Equals(fg1(i, 1).ToString, "True", StringComparison.OrdinalIgnoreCase)) Then
                x = True
                XX_Selected_Count_Number = XX_Selected_Count_Number + 1
            End If
        Next
        If x = False Then
            MsgBox("Please select..................", MsgBoxStyle.Information, M_MsgBox_Title)
            Exit Sub
        End If
        Dim X_Message As String = ""
        ' Action names other than these two leave the prompt text empty.
        If XX_Action_Name = "DELETE_BO_INVOICE_GENERATE_FROM_POS_DO" Then
            X_Message = "Are you sure to delete for seleceted DO/s......?"
        End If
        If XX_Action_Name = "DELETE_BO_INVOICE_GENERATE_FROM_POS_INVOICE" Then
            X_Message = "Are you sure to delete for seleceted invoice......?"
        End If
        Dim X_MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, X_Message, "YesNo", False, 0, True)
        X_MsgBoxThinkSoft.ShowDialog()
        ' Only a Yes answer marks the selection confirmed and hides the form; any other
        ' answer leaves it open.
        If X_MsgBoxThinkSoft.X_Return_Value <> MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
            X_MsgBoxThinkSoft.Dispose()
        Else
            X_MsgBoxThinkSoft.Dispose()
            XX_Selected = True
            Me.Hide()
        End If
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        Dim x As Boolean = False
        If Chk_SelectAll.Checked = True Then
            x = True
        Else
            x = False
        End If
        For i = 1 To fg1.Rows.Count - 1
            ' Writes a Boolean into column 1 of every row from 1 on, which Cmd_Procss reads back
            ' through ToString as "True" or "False".
            fg1(i, 1) = x
        Next
    End Sub    
End Class
