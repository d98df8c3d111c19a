Imports C1.Win.C1FlexGrid
''' <summary>
''' PrisaTro's own lookup list (TorveVan's Frm_Help stands on TorveVan's Main). It hides instead of
''' closing, so the caller can still read X_Selected, Return_value and fg1 after ShowDialog.
''' </summary>
Public Class Frm_Help
    Dim X_DG_Chractor As String = ""
    Dim X_Ogr_Str As String = ""
    Dim X_Get_DS As DataSet
    Dim X_Array(2) As String
    Public X_Selected As Boolean

    ''' <summary>
    ''' A passed DataSet is shown as it is; otherwise X_Str is run when the form loads.
    ''' </summary>
    Sub New(ByVal X_Form_Caption As String, X_Str As String, ByVal X_From_dt As Date, ByVal X_To_Dt As Date, ByVal Sender_Form As Object, ByVal X_PASS_Ds As DataSet)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.Text = X_Form_Caption.Trim
        X_Ogr_Str = X_Str
        X_Get_DS = X_PASS_Ds
        AddHandler fg1.GotFocus, AddressOf M_Proc_Last_Activated_Object
    End Sub

    Private Sub Frm_Help_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim errstr As String = ""
        If X_Get_DS Is Nothing Then
            X_Get_DS = GetDataSet(X_Ogr_Str, errstr, "", True)
            If errstr.Trim <> "" Then
                MyBase.Dispose()
                Exit Sub
            End If
        End If
        Me.fg1.DataSource = X_Get_DS.Tables(0)
        M_Proc_Fg_Beautification(Me.fg1, True)
        Me.fg1.KeyActionEnter = KeyActionEnum.None
        Resize_Form(Me)
    End Sub

    ''' <summary>
    ''' Takes columns 1 to 3 of the current row (column 0 is the fixed column); Escape, Exit or no
    ''' data row gives empty strings.
    ''' </summary>
    Private Sub Assign_Result(ByVal X_Take_Row As Boolean)
        ReDim X_Array(2)
        For I = 0 To 2
            X_Array(I) = ""
            If X_Take_Row AndAlso Me.fg1.Row > 0 AndAlso I + 1 < Me.fg1.Cols.Count Then X_Array(I) = Me.fg1(Me.fg1.Row, I + 1).ToString.Trim
        Next
    End Sub

    Function Return_value() As Array
        Return X_Array
    End Function

    Private Sub fg1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles fg1.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Escape) Then
            X_Selected = (e.KeyChar = ChrW(Keys.Enter) AndAlso Me.fg1.Row > 0)
            Call Assign_Result(X_Selected)
            Me.Hide()
        Else
            M_Proc_Grid_Filter(Me.fg1, e, X_DG_Chractor, Me.LBL_DISPALY, "Global")
        End If
    End Sub

    Private Sub Cmd_Select_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_Select.Click
        If Me.fg1.Rows.Count <= 1 Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry no any record found......!", "", True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
            Exit Sub
        End If
        X_Selected = True
        Call Assign_Result(True)
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_MB_Exit.Click
        X_Selected = False
        Call Assign_Result(False)
        Me.Hide()
    End Sub

    Private Sub MB_Cmd_Copy_To_Clip_Board_Click(sender As System.Object, e As System.EventArgs) Handles MB_Cmd_Copy_To_Clip_Board.Click
        M_Proc_C1FlexGrid_To_Clipboard_HELP(Me.fg1)
    End Sub
End Class
