''' <summary>
''' The menu group master (FI_GRP_MASTER): lists the groups, and adds, modifies or deletes one
''' through VelriTia's M_Proc_Transaction_FI_GRP_MASTER, which checks the data, makes the code of a
''' new group and its LEVEL_TEXT under the parent group, and refuses to delete the primary group or
''' a group that still has items or groups under it.
''' </summary>
Public Class Frm_FI_GRP_MASTER
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String

    ''' <summary>
    ''' The connection arguments as Frm_FI_Itmmast takes them; X_POS_Local and X_Loc_Code are not
    ''' needed for groups, which belong to no location.
    ''' </summary>
    Public Sub New(ByVal X_POS_Local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String)
        InitializeComponent()
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
    End Sub

    Private Sub Frm_FI_GRP_MASTER_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cbo_Group_YN.Items.Add("N")
        Cbo_Group_YN.Items.Add("Y")
        Fill_Data()
        Clear_Objects()
    End Sub

    Private Sub Fill_Data()
        Dim X_Error As String = ""
        Dim X_Ds As DataSet = GetDataSet("select GRP_CD as [Code],GRP_SNAME as [Short Name],GRP_NAME as [Name],GRP_SNAME_SL as [Second Name],FOR_GRP_CD as [Under Group],GROUP_YN as [Group],Order_By as [Order By],LEVEL_TEXT as [Level] from FI_GRP_MASTER order by LEVEL_TEXT", X_Error, "", True)
        If X_Error.Trim <> "" Then Exit Sub
        fg1.DataSource = X_Ds.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)
        For J As Int16 = 0 To fg1.Cols.Count - 1
            fg1.Cols(J).AllowEditing = False
        Next
        M_Proc_Fill_Combo_Box("FI_GRP_MASTER", Cbo_For_Grp, 2, Nothing)
    End Sub

    ''' <summary>
    ''' Empties the fields for a new group: under the primary group, holding items (N).
    ''' </summary>
    Private Sub Clear_Objects()
        For Each X_Text As TextBox In New TextBox() {Txt_Grp_Cd, Txt_Grp_SName, Txt_Grp_Name, Txt_Grp_SName_SL}
            X_Text.Text = ""
        Next
        If Cbo_For_Grp.Items.Count > 0 Then Cbo_For_Grp.SelectedValue = "00001"
        Cbo_Group_YN.Text = "N"
        Db_Order_By.Value = 99
        LBL_ACTION.Text = "ADD"
        Txt_Grp_SName.Focus()
    End Sub

    ''' <summary>
    ''' Takes the current grid row into the fields to be modified or deleted.
    ''' </summary>
    Private Sub fg1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.Click
        If fg1.Row < 1 Then Exit Sub
        Txt_Grp_Cd.Text = (fg1(fg1.Row, fg1.Cols.IndexOf("Code")) & "").Trim
        Txt_Grp_SName.Text = (fg1(fg1.Row, fg1.Cols.IndexOf("Short Name")) & "").Trim
        Txt_Grp_Name.Text = (fg1(fg1.Row, fg1.Cols.IndexOf("Name")) & "").Trim
        Txt_Grp_SName_SL.Text = (fg1(fg1.Row, fg1.Cols.IndexOf("Second Name")) & "").Trim
        Cbo_For_Grp.SelectedValue = (fg1(fg1.Row, fg1.Cols.IndexOf("Under Group")) & "").Trim
        Cbo_Group_YN.Text = (fg1(fg1.Row, fg1.Cols.IndexOf("Group")) & "").Trim
        Db_Order_By.Value = Val(fg1(fg1.Row, fg1.Cols.IndexOf("Order By")) & "")
        LBL_ACTION.Text = "MODIFY"
    End Sub

    ''' <summary>
    ''' Sends the fields as one FI_GRP_MASTER row to the transaction under X_Action and shows its
    ''' answer; after a save the list is read again and the fields cleared.
    ''' </summary>
    Private Sub Save_Data(ByVal X_Action As String)
        Dim X_DataSet As New DataSet("FIGRPMASTER")
        Dim X_Table As DataTable = X_DataSet.Tables.Add("FI_GRP_MASTER")
        Dim X_Values As New Dictionary(Of String, Object) From {
            {"GRP_CD", Txt_Grp_Cd.Text.Trim}, {"GRP_SNAME", Txt_Grp_SName.Text.Trim}, {"GRP_NAME", Txt_Grp_Name.Text.Trim},
            {"FOR_GRP_CD", Cbo_For_Grp.SelectedValue & ""}, {"GROUP_YN", Cbo_Group_YN.Text}, {"GRP_SNAME_SL", Txt_Grp_SName_SL.Text.Trim},
            {"Order_By", Db_Order_By.Value}}
        For Each X_Pair In X_Values
            X_Table.Columns.Add(X_Pair.Key)
        Next
        X_Table.Rows.Add(X_Values.Values.ToArray)
        Dim X_Result As String = ""
        Dim X_Trans As New VelriTia.Transactions(XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim X_Saved As Boolean = X_Trans.M_Proc_Transaction_FI_GRP_MASTER(XX_IXBEVO_User_Name, X_Action, M_Proc_DataTable_XML(X_DataSet), X_Result)
        Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Result, "", True, 0, True)
        X_MsgBox.ShowDialog()
        X_MsgBox.Dispose()
        If X_Saved Then
            Fill_Data()
            Clear_Objects()
        End If
    End Sub

    Private Sub Cmd_MB_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_New.Click
        Clear_Objects()
    End Sub

    Private Sub Cmd_MB_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Save.Click
        Save_Data(LBL_ACTION.Text)
    End Sub

    Private Sub Cmd_MB_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Delete.Click
        If LBL_ACTION.Text <> "MODIFY" Then
            Dim X_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, "Please select the group to delete from the list........!", "", True, 0, True)
            X_Msg.ShowDialog()
            X_Msg.Dispose()
            Exit Sub
        End If
        Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to delete group : " & Txt_Grp_SName.Text & "  ......?", "YesNo", True, 0, True)
        X_MsgBox.ShowDialog()
        Dim X_Yes As Boolean = (X_MsgBox.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES)
        X_MsgBox.Dispose()
        If X_Yes Then Save_Data("DELETE")
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Close()
    End Sub

End Class
