' Lists every item master row in a grid, ticking those already allocated to this service provider
' at this location, and lets the user edit the commission % before saving. The load handler fills
' the grid, and the save handler reads the same grid column positions back. Only the ticked rows
' are packed into a DataSet, and its XML is handed to one save call.
Imports C1.Win.C1FlexGrid
''' <summary>
''' Allocates menu items to one service provider at this location, with the commission % on each
''' (FI_ServiceP_ItemS). The items already allocated come ticked.
''' </summary>
Public Class Frm_FI_Service_Allocation
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Service_Provider_ID As Integer
    ''' <summary>
    ''' Stores the connection details plus the provider and location keys, which both the load query
    ''' and the save use.
    ''' </summary>
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_Service_Provider_ID As Integer, ByVal X_First_Name As String)
        InitializeComponent()
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_Service_Provider_ID = X_Service_Provider_ID
        Me.Text = "Service Allocation : " & X_First_Name.Trim
    End Sub

    Private Sub Frm_FI_Service_Allocation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X_Error As String = ""
        ' The left join keeps its filters in the ON clause, so unallocated items still appear with
        ' '0' and a null Comm_Per.
        Dim X_Str As String = "select (case when b.itemID is null then '0' else '1' end) as [Select]"
        X_Str &= ",a.itemID,a.item_desc as [Item],b.Comm_Per"
        X_Str &= " from fi_itmmast a left join FI_ServiceP_ItemS b on b.itemID=a.itemID and b.Service_Provider_ID=@P1 and b.loc_code=@P2"
        X_Str &= " order by a.item_desc"
        ' The parameter values are listed in the order @P1 then @P2.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters(X_Str, X_Error, New List(Of Object) From {XX_Service_Provider_ID, XX_Loc_Code})
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        fg1.DataSource = X_Ds.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)
        ' Grid column 0 is the row header, so column 1 is Select, 2 is itemID, 3 is Item and 4 is
        ' Comm_Per. Typing column 1 as Boolean shows it as a checkbox.
        fg1.Cols(1).DataType = GetType(System.Boolean)
        fg1.Cols(2).Visible = False
        fg1.Cols(3).AllowEditing = False
        Resize_Form(Me)
    End Sub

    Private Sub Cmd_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Save.Click
        Dim X_Result_Str As String = ""
        Dim ds As New DataSet("FI_SERVICEP")
        Dim dt As New DataTable("FI_ServiceP_ItemS")
        dt.Columns.Add("Service_Provider_ID", GetType(Integer))
        dt.Columns.Add("itemID", GetType(Integer))
        dt.Columns.Add("Comm_Per", GetType(Double))
        For I As Integer = 1 To fg1.Rows.Count - 1
            ' Row 0 is the header. A tick can read "1", as loaded, or "True", after edits.
            If fg1(I, 1).ToString.Trim = "1" Or fg1(I, 1).ToString.Trim = "True" Then
                ' Val turns a blank commission into 0, e.g. Nothing & "" gives "", which gives 0.
                dt.Rows.Add(XX_Service_Provider_ID, fg1(I, 2), Val(fg1(I, 4) & ""))
            End If
        Next
        ds.Tables.Add(dt)
        Dim T_SQL As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        ' Unticked items are absent from the XML sent.
        Dim X_Saved As Boolean = T_SQL.M_Proc_Save_FI_ServiceP_ItemS(XX_Loc_Code, XX_Service_Provider_ID, ds.GetXml, M_ComputerName, M_Proc_Get_Local_IP(), GetMacAddress(), "", X_Result_Str)
        Dim msg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Result_Str, "", True)
        msg.ShowDialog()
        msg.Dispose()
        ' On failure the form stays open with the user's ticks kept.
        If X_Saved = True Then Me.Hide()
    End Sub

    Private Sub Cmd_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click
        Me.Hide()
    End Sub
End Class
