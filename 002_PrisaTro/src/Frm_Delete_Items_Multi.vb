' Lets a user pick an item group, list that group's items in a checkbox grid, and delete the
' checked items in a single call. Load fills the group combo. Fill Data queries the group's items
' along with a per-item count of FI_GIISFTR rows. Save gathers the checked ItemIDs into a
' DataTable, turns it into XML and hands it to PrisaTroTrans.M_Proc_Delete_Multi_Items. The grid
' must be filled before Save can run, and Cancel or a successful delete puts the grid back to its
' header row only.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports Newtonsoft.Json
Imports System.Drawing.Printing
Imports System.Net.Dns


Public Class Frm_Delete_Items_Multi

    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_DS As New DataSet
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    Dim X_First_Load_KI As Boolean = True
    ''
    Public Sub New(x_pos_local As Boolean, X_IXBEVO_User_Name As String, X_IXBEVO_User_Password As String, X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, X_Loc_Code As String, X_Process_Menu_Name As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        '
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        ' The user name and password are also copied into module-level variables, so other code
        ' reading those sees this form's user.
        M_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        M_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_DB_Name = X_DB_Name

        XX_Db_Type = X_Db_Type

    End Sub
    Private Sub Cmd_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_Exit.Click
        Me.Dispose()
    End Sub

    Private Sub Frm_Delete_Items_Multi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        X_Str = "SELECT DISTINCT GRP_CD ,GRP_SNAME FROM FI_GRP_MASTER WHERE GRP_CD IN (SELECT GRP_CD FROM FI_ITMMAST)"
        M_Proc_Fill_Combo_Box("FI_GRP_MASTER2", Cbo_Group, 2, Nothing)

        ' Leaving one row keeps only the header, and Save treats a row count of exactly 1 as "no
        ' data loaded".
        fg1.Rows.Count = 1

        Resize_Form(Me)

        Cbo_Group.Font = New Font("Arial", 16, FontStyle.Bold)

    End Sub

    Private Sub Cmd_Fill_Data_Click(sender As Object, e As EventArgs) Handles Cmd_Fill_Data.Click
        X_Str = "SELECT '0' as [Select],ITEMID ,ITEM_CD AS [Code],ITEM_DESC as [Name],SALE_PRICE as [Price]"
        ' With GROUP BY, an item that has no FI_GIISFTR rows gets NULL rather than 0. Save then
        ' reads that as an empty string, and Val("") = 0, so the item counts as deletable.
        X_Str = X_Str & ",(SELECT COUNT(*) FROM FI_GIISFTR  WHERE ITEMID = A.ITEMID GROUP BY ITEMID ) AS [Running Trans]"
        X_Str = X_Str & ",(SELECT GRP_SNAME  FROM FI_GRP_MASTER  WHERE GRP_CD = A.GRP_CD) AS [GroupName] "
        X_Str = X_Str & " FROM FI_ITMMAST a"
        ' Single quotes are doubled so a code such as O'B becomes 'O''B' inside the SQL literal.
        X_Str = X_Str & " where grp_cd = '" & Cbo_Group.SelectedValue.ToString.Trim.Replace("'", "''") & "'"

        X_DS = GetDataSet(X_Str, X_Error, "", True)

        fg1.DataSource = X_DS.Tables(0)

        M_Proc_Fg_Beautification(fg1, True)

        ' The query's '0' Select column becomes a checkbox column, and the loop below locks every
        ' column after it so only the selection can be edited.
        fg1.Cols(1).DataType = GetType(Boolean)

        For i = 2 To fg1.Cols.Count - 1
            fg1.Cols(i).AllowEditing = False
        Next

    End Sub

    Private Sub Cmd_Cancel_Click(sender As Object, e As EventArgs) Handles Cmd_Cancel.Click
        fg1.DataSource = Nothing
        fg1.Rows.Count = 1
    End Sub

    Private Sub Cmd_Save_Click(sender As Object, e As EventArgs) Handles Cmd_Save.Click
        Dim X_Retu_Value As Boolean = False
        Dim X_DS As New DataSet
        Dim X_XML_STR As String = ""
        Dim X_Msg As String = ""

        If fg1.Rows.Count = 1 Then
            Dim KK_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, "Please fill data....!", "", True)
            KK_Msg.ShowDialog()
            KK_Msg.Dispose()
            X_DS.Dispose()
            Exit Sub
        End If

        Dim KKK_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to process for delete selected item.....?", "YesNo", True)
        KKK_Msg.ShowDialog()

        ' Any result other than No, such as closing the dialog, counts as a yes.
        X_Retu_Value = KKK_Msg.X_Return_Value <> MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_NO

        KKK_Msg.Dispose()

        If X_Retu_Value Then

            '' Preparing XML data 
            Dim KK1 As New DataTable
            KK1.Columns.Add("ItemID", GetType(Int64))
            ' From here on the flag means "at least one item was checked".
            X_Retu_Value = False
            For i = 1 To fg1.Rows.Count - 1
                ' The cell holds "True" after a user click but "1" from the query or Select All,
                ' so both are accepted.
                If fg1(i, 1).ToString.Trim = "True" Or fg1(i, 1).ToString.Trim = "1" Then
                    ' A single checked item with transactions aborts the whole save before
                    ' anything is sent, including items already collected.
                    If Val(fg1(i, fg1.Cols.IndexOf("Running Trans")).ToString) > 0 Then
                        X_Str = "Sorry item : " & fg1(i, fg1.Cols.IndexOf("Name")).ToString & " has transacton , cannot be deleted...."
                        Dim KK As New MsgBoxThinkSoft(M_MsgBox_Title, X_Str, "", True)
                        KK.ShowDialog()
                        KK.Dispose()
                        KK1.Dispose()
                        X_DS.Dispose()
                        Exit Sub
                    Else
                        X_Retu_Value = True

                        Dim KK2 As DataRow
                        KK2 = KK1.NewRow()
                        ' Column 2 holds ITEMID, the second query column after Select.
                        KK2("ItemID") = fg1(i, 2)
                        KK1.Rows.Add(KK2)
                    End If
                End If
            Next

            If X_Retu_Value = False Then
                Dim KK As New MsgBoxThinkSoft(M_MsgBox_Title, "Please select item to delete........", "", True)
                KK.ShowDialog()
                KK.Dispose()
            Else
                X_DS.Tables.Add(KK1)
                ' GetXml yields one element per checked row, each with an ItemID child, passed as
                ' one string.
                X_XML_STR = X_DS.GetXml()

                Dim X_Node_IP As String
                Dim X_Node_Name As String
                Dim X_MAC_ID As String
                Dim X_Alter_IP As String
                X_Node_IP = M_Proc_Get_Local_IP()
                ' The node name stays empty here; the machine name is passed separately from
                ' My.Computer.Name.
                X_Node_Name = ""
                X_MAC_ID = GetMacAddress()

                '2017-02-07
                Dim X_Delete_OK As Boolean = False

                Dim KK_Trans As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
                ''2017-02-07
                X_Delete_OK = KK_Trans.M_Proc_Delete_Multi_Items(X_XML_STR, My.Computer.Name.ToString.Trim, X_Node_IP, X_MAC_ID, XX_IXBEVO_User_Name, X_Msg)

                ' The message filled in by the delete call is shown whether it succeeded or not.
                Dim KK_Msg1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Msg, "", True)
                KK_Msg1.ShowDialog()
                KK_Msg1.Dispose()

                ' The grid is cleared only on success, so after a failure the selection stays for
                ' another try.
                If X_Delete_OK = True Then
                    fg1.DataSource = Nothing
                    fg1.Rows.Count = 1
                End If
            End If

            Exit Sub
        Else
            Exit Sub
        End If

    End Sub

    Private Sub Chk_Select_All_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Select_All.CheckedChanged
        For i As Int16 = 1 To fg1.Rows.Count - 1
            If Chk_Select_All.Checked = True Then
                ' Writes "1" or "0" strings, which Save's "1" check accepts, for every loaded row.
                fg1.Item(i, 1) = "1"
            Else
                fg1.Item(i, 1) = "0"
            End If
        Next
    End Sub

    
End Class
