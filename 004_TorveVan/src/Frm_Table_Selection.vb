''' <summary>
''' Dine-in table picker: one button per table group along the top, and below them the tables of
''' the chosen group at their template positions. A table with open bills shows green.
''' XX_Selected_Table is the chosen table number, or "" after Exit.
''' </summary>
Public Class Frm_Table_Selection
    ''' <summary>
    ''' Button_Action sets it to the clicked table's number and Exit clears it, so it is read only
    ''' after the form has hidden.
    ''' </summary>
    Public XX_Selected_Table As String = ""
    ''' <summary>
    ''' The table buttons of the group now shown, in slots 1 to the row count. Fill_Tables replaces
    ''' them on each group change.
    ''' </summary>
    Dim X_Button() As ThinkSoftLib001.ThinkSoftLib001
    Dim X_ButtonTableGroup() As ThinkSoftLib001.ThinkSoftLib001
    ''' <summary>
    ''' The chosen group shows Tan and every other group SteelBlue (see Re_Color_Table_Button).
    ''' </summary>
    Dim X_Color_Selected_Button As Color = Color.Tan
    Dim X_Color_NOT_Selected_Button As Color = Color.SteelBlue

    Private Sub Frm_Table_Selection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill_Table_Group()
        Main.Resize_Form(Me)
        Me.Text = Me.Text & " User : " & M_User_First_Name
    End Sub

    Private Sub Fill_Table_Group()
        Dim X_Error As String = ""
        ' Only groups of this location whose Status is empty or other than 'InActive' are listed.
        ' Ordering by code sets their left-to-right order.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select TABLE_GRP_CD,TABLE_GRP_NAME from FI_TABLE_GROUP_MASTER where LOC_CODE=? and (Status is null or Status<>'InActive') order by TABLE_GRP_CD", X_Error, M_Company_Data.LOC_CODE.Trim)
        If X_Ds Is Nothing Then Exit Sub
        Pnl_Table_Group.Controls.Clear()
        ' Slot 0 stays empty; groups take slots 1 up, as the table buttons do.
        X_ButtonTableGroup = New ThinkSoftLib001.ThinkSoftLib001(X_Ds.Tables(0).Rows.Count) {}
        For I As Integer = 1 To X_Ds.Tables(0).Rows.Count
            X_ButtonTableGroup(I) = New ThinkSoftLib001.ThinkSoftLib001()
            X_ButtonTableGroup(I).Width = 120
            X_ButtonTableGroup(I).Height = 50
            ' Buttons are 120 wide, leaving a 2-pixel gap; the third group starts at (3-1)*122 =
            ' 244.
            X_ButtonTableGroup(I).Left = (I - 1) * 122
            X_ButtonTableGroup(I).Top = 0
            X_ButtonTableGroup(I).Radius = 10
            X_ButtonTableGroup(I).ForeColor = Color.White
            X_ButtonTableGroup(I).Font = New Font("Arial", 11.0F, FontStyle.Bold)
            X_ButtonTableGroup(I).TabStop = False
            X_ButtonTableGroup(I).Text = X_Ds.Tables(0).Rows(I - 1).Item("TABLE_GRP_NAME").ToString.Trim
            X_ButtonTableGroup(I).Tag = X_Ds.Tables(0).Rows(I - 1).Item("TABLE_GRP_CD").ToString.Trim
            AddHandler X_ButtonTableGroup(I).Click, AddressOf Table_Group_Action
            Pnl_Table_Group.Controls.Add(X_ButtonTableGroup(I))
        Next
        ' The first group's tables show at once.
        If X_Ds.Tables(0).Rows.Count > 0 Then Table_Group_Action(X_ButtonTableGroup(1), Nothing)
    End Sub

    Private Sub Table_Group_Action(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Recolours the group buttons first, then rebuilds the tables for the group code carried
        ' in the Tag.
        Re_Color_Table_Button(CInt(sender.Tag))
        Fill_Tables(CInt(sender.Tag))
    End Sub

    Private Sub Re_Color_Table_Button(ByVal X_Table_Grp_Cd As Integer)
        ' Starts at 1 because slot 0 is never filled. Val compares the Tag as a number, so a Tag
        ' of "01" still matches group 1.
        For i As Integer = 1 To UBound(X_ButtonTableGroup)
            If Val(X_ButtonTableGroup(i).Tag) = X_Table_Grp_Cd Then
                X_ButtonTableGroup(i).BaseColor = X_Color_Selected_Button
            Else
                X_ButtonTableGroup(i).BaseColor = X_Color_NOT_Selected_Button
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each table sits at the Pos_X, Pos_Y of its FI_Table_Template_Master slot.
    ''' </summary>
    Private Sub Fill_Tables(ByVal X_Table_Grp_Cd As Integer)
        Dim X_Error As String = ""
        Dim X_Str As String = "select a.Table_no,a.Nos_Of_Persons,b.Pos_X,b.Pos_Y from FI_Table_Master a,FI_Table_Template_Master b"
        X_Str = X_Str & " where a.FI_Table_Template_Master_sr_no=b.sr_no and a.loc_code=? and a.Table_Grp_cd=? order by b.sr_no"
        Dim X_Ds As DataSet = GetDataSet_With_Parameters(X_Str, X_Error, M_Company_Data.LOC_CODE.Trim, X_Table_Grp_Cd)
        If X_Ds Is Nothing Then Exit Sub
        ' Every Dine-In bill in FI_GIISHEAD counts as open. Its trimmed D_C_P_REF_NO values are
        ' later matched as text against each table number.
        Dim X_Open As DataSet = GetDataSet_With_Parameters("select distinct D_C_P_REF_NO from FI_GIISHEAD where OrderType=?", X_Error, CInt(Mode_Type.Dine_IN))
        If X_Open Is Nothing Then Exit Sub
        Dim X_Open_Tables As New List(Of String)
        For Each X_Row As DataRow In X_Open.Tables(0).Rows
            X_Open_Tables.Add(X_Row.Item(0).ToString.Trim)
        Next

        ' The panel is cleared before the new array is built, so only the chosen group's tables
        ' remain.
        Pnl_Tables.Controls.Clear()
        X_Button = New ThinkSoftLib001.ThinkSoftLib001(X_Ds.Tables(0).Rows.Count) {}
        ' A single font object is shared by every table button of the group.
        Dim X_Font As Font = New Font("Arial", 12.0F, FontStyle.Bold)
        For I As Integer = 1 To X_Ds.Tables(0).Rows.Count
            Dim X_Table_No As String = X_Ds.Tables(0).Rows(I - 1).Item("Table_no").ToString.Trim
            X_Button(I) = New ThinkSoftLib001.ThinkSoftLib001()
            X_Button(I).Width = 66
            X_Button(I).Height = 61
            ' Val turns an empty or non-numeric position into 0, which places the button at the
            ' panel's edge.
            X_Button(I).Left = Val(X_Ds.Tables(0).Rows(I - 1).Item("Pos_X").ToString)
            X_Button(I).Top = Val(X_Ds.Tables(0).Rows(I - 1).Item("Pos_Y").ToString)
            X_Button(I).Radius = 10
            X_Button(I).Font = X_Font
            X_Button(I).TabStop = False
            X_Button(I).Text = X_Table_No
            X_Button(I).Tag = X_Table_No
            ' A table with an open bill gets a green face and white text; any other table keeps
            ' the default face with green text.
            If X_Open_Tables.Contains(X_Table_No) Then
                X_Button(I).BaseColor = Color.Green
                X_Button(I).ForeColor = Color.White
            Else
                X_Button(I).ForeColor = Color.Green
            End If
            AddHandler X_Button(I).Click, AddressOf Button_Action
            Pnl_Tables.Controls.Add(X_Button(I))
        Next
    End Sub

    Private Sub Button_Action(ByVal sender As System.Object, ByVal e As System.EventArgs)
        XX_Selected_Table = sender.Tag.ToString.Trim
        ' Hide keeps the instance, so XX_Selected_Table stays readable.
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Only Exit sets M_Dine_Logut; picking a table leaves it as it is.
        M_Dine_Logut = True
        XX_Selected_Table = ""
        Me.Hide()
    End Sub
End Class
