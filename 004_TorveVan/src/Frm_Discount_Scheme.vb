' Edits a location's discount scheme. On load the form fills its pick lists and shows the
' location's latest saved scheme through ReadData. Fill Data loads items into the grid with zeroed
' day prices. SaveData turns the form into DataSet XML, which Cmd_Save_Click sends with the scheme
' number to PrisaTroTrans.M_Proc_Save_Discount_Scheme. ChageButton switches between the "Start"
' state and the editing state; Save appears only once ReadData or FillData has bound a DataTable,
' which SaveData then copies.
Imports C1.Win.C1FlexGrid

Public Class Frm_Discount_Scheme

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub
    Private Sub Frm_Discount_Scheme_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cbo_Discounted_By.Items.Add("Item")
        Cbo_Discounted_By.Items.Add("Bill")
        ' Bill is the default, so a new scheme carries no item rows unless Item is chosen.
        Cbo_Discounted_By.Text = "Bill"
        Dim tmp_rs As New DataSet
        Dim M_Qry As String = ""
        Dim M_ErrMsg As String = ""

        ' A non-server client offers only its own location; a server lists the trimmed short name
        ' of each non-group location.
        If Not M_Company_Data.MCB = "SERVER" Then
            Chk_Loc_Code.Items.Add(M_Company_Data.LOC_CODE)
        Else
            M_Qry = "select LOC_SNAME AS [LOC_CODE] from fi_loc_master WHERE GROUP_YN='N' ORDER BY LOC_SNAME"
            tmp_rs = GetDataSet(M_Qry, M_ErrMsg, "", True)
            For i As Int16 = 0 To tmp_rs.Tables(0).Rows.Count - 1
                Chk_Loc_Code.Items.Add(tmp_rs.Tables(0).Rows(i)("LOC_CODE").ToString.Trim)
            Next i
        End If
        tmp_rs.Dispose()
        ' The order of these items is part of the saved data: ReadData and SaveData map list index
        ' i to mode number i+1, so Dine In is 1 and Staff is 6, and reordering would change what
        ' stored schemes mean.
        Ckh_For_Mode.Items.Add("Dine In")
        Ckh_For_Mode.Items.Add("Take away")
        Ckh_For_Mode.Items.Add("Delivery")
        Ckh_For_Mode.Items.Add("Corporate")
        Ckh_For_Mode.Items.Add("Drive Through")
        Ckh_For_Mode.Items.Add("Staff")

        Cbo_Status.Items.Add("Active")
        ' Only the first letter is saved ("A" or "I"), and ReadData reselects it by prefix match.
        Cbo_Status.Items.Add("In-Active")
        Cbo_Status.Text = "Active"

        Dt_From_Dt.Format = DateTimePickerFormat.Custom
        Dt_To_Dt.Format = DateTimePickerFormat.Custom
        Dt_From_Dt.CustomFormat = M_Company_Data.Date_Format
        Dt_To_Dt.CustomFormat = M_Company_Data.Date_Format

        ' "NA" stands for no group filter in FillData and Cmd_Fill_Data_Click.
        M_Proc_Fill_Combo_Box("FI_GRP_MASTER_WITH_NA", Cbo_Group, ComboBoxStyle.DropDownList, Nothing)

        Cbo_Group.Text = "NA"
        Resize_Form(Me)
        Cbo_Discounted_By.Font = New Font("Arial", 14, FontStyle.Bold)
        Chk_Loc_Code.Font = New Font("Arial", 12, FontStyle.Bold)
        Cbo_Status.Font = New Font("Arial", 14, FontStyle.Bold)
        Cbo_Group.Font = New Font("Arial", 14, FontStyle.Bold)

        ' Leaves only the header row, so the grid is empty until ReadData or Fill Data binds a
        ' table.
        fg1.DataSource = Nothing
        fg1.Rows.Count = 1

        ' Start comes first; ReadData moves to the editing state only when the location has a
        ' saved scheme.
        ChageButton("Start")
        ReadData()
    End Sub

    ''' <summary>
    ''' The location's last saved scheme, shown as it was saved; Save writes it again under its
    ''' number (txt_Unique_ID).
    ''' </summary>
    Private Sub ReadData()
        Dim M_ErrMsg As String = ""
        Dim tmp_rs As DataSet = GetDataSet_With_Parameters("select top 1 * from Discount_Scheme_Header where Loc_Code=? order by Unique_ID desc", M_ErrMsg, M_Company_Data.LOC_CODE)
        ' With no saved scheme the form stays in Start with an empty scheme number, which Val
        ' later turns into 0.
        If tmp_rs Is Nothing OrElse tmp_rs.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim tmp_Head As DataRow = tmp_rs.Tables(0).Rows(0)
        txt_Unique_ID.Text = tmp_Head("Unique_ID").ToString
        Dt_From_Dt.Value = tmp_Head("From_Dt")
        Dt_To_Dt.Value = tmp_Head("To_Dt")
        ' A stored time such as "14:30" becomes 14:30 today, since the pickers hold a full
        ' DateTime.
        DT_From_Time.Value = Today.Add(TimeSpan.Parse(tmp_Head("From_Time").ToString))
        DT_To_Time.Value = Today.Add(TimeSpan.Parse(tmp_Head("To_Time").ToString))
        ' For_Mode holds the mode numbers (1 Dine In ... 6 Staff), in the list's order.
        For Each tmp_Mode As String In tmp_Head("For_Mode").ToString.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            ' For example "1,3" checks indices 0 and 2, Dine In and Delivery; an empty value
            ' checks nothing.
            Ckh_For_Mode.SetItemChecked(Val(tmp_Mode) - 1, True)
        Next
        Cbo_Discounted_By.Text = tmp_Head("Discount_By").ToString.Trim
        ' FindString matches by prefix, so "A" selects Active and "I" selects In-Active.
        Cbo_Status.SelectedIndex = Cbo_Status.FindString(tmp_Head("Status").ToString)
        ' Appending "" turns a DBNull remark into an empty string.
        Txt_Remarks.Text = tmp_Head("Remarks") & ""
        ' The detail rows get the same column names FillData produces, so SaveData writes the same
        ' shape either way.
        tmp_rs = GetDataSet_With_Parameters("select b.ITEM_DESC,a.Offer_Rate as [offer_rate],a.Org_Rate as [OrgPrice],a.Mon_Price,a.Tue_Price,a.Wed_Price,a.Thu_Price,a.Fri_Price,a.Sat_Price,a.Sun_Price,a.Item_Cd as [item_cd],(select grp_sname from fi_grp_master where grp_cd = b.grp_cd) as [GroupName] from Discount_Scheme_Detail a,fi_itmmast b where a.ItemId=b.ItemID and a.Unique_ID=?", M_ErrMsg, Val(txt_Unique_ID.Text))
        If tmp_rs Is Nothing Then Exit Sub
        fg1.DataSource = tmp_rs.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)
        ChageButton("NonStart")
    End Sub
    Private Sub FillData(ByVal X_GrpCd As String)
        Dim M_Qry As String = ""
        Dim M_ErrMsg As String = ""
        Dim tmp_rs As New DataSet

        fg1.DataSource = Nothing
        fg1.Rows.Count = 1

        ' Every item starts with offer rate 0 and all seven day prices 0.00; OrgPrice comes from
        ' the item's sale_price.
        M_Qry = "select ITEM_DESC"
        M_Qry = M_Qry & ",0  as [offer_rate]"
        M_Qry = M_Qry & ",sale_price as [OrgPrice]"
        M_Qry = M_Qry & ",0.00 as [Mon_Price]"
        M_Qry = M_Qry & ",0.00 as [Tue_Price]"
        M_Qry = M_Qry & ",0.00 as [Wed_Price]"
        M_Qry = M_Qry & ",0.00 as [Thu_Price]"
        M_Qry = M_Qry & ",0.00 as [Fri_Price]"
        M_Qry = M_Qry & ",0.00 as [Sat_Price]"
        M_Qry = M_Qry & ",0.00 as [Sun_Price]"
        M_Qry = M_Qry & ",item_cd "
        M_Qry = M_Qry & ",(select grp_sname from fi_grp_master where grp_cd = a.grp_cd) as [GroupName]"
        M_Qry = M_Qry & " from fi_itmmast a"
        ' "1=1" lets the optional group filter be appended with a plain "And".
        M_Qry = M_Qry & " where 1=1"

        If Not Cbo_Group.Text = "NA" Then
            ' Single quotes are doubled so a group code containing one stays inside the SQL
            ' literal.
            M_Qry = M_Qry & " And grp_cd ='" & Cbo_Group.SelectedValue.ToString.Trim.Replace("'", "''") & "'"
        End If

        tmp_rs = GetDataSet(M_Qry, M_ErrMsg, "", True)
        ' Success is judged only by an empty error message; on failure the grid stays cleared and
        ' the buttons stay as they were.
        If M_ErrMsg.Trim = "" Then
            fg1.DataSource = tmp_rs.Tables(0)
            M_Proc_Fg_Beautification(fg1, True)

            ' Shows each day price with two decimals.
            fg1.Cols(fg1.Cols.IndexOf("Mon_Price")).Style.Format = "0.00"
            fg1.Cols(fg1.Cols.IndexOf("Tue_Price")).Style.Format = "0.00"
            fg1.Cols(fg1.Cols.IndexOf("Wed_Price")).Style.Format = "0.00"
            fg1.Cols(fg1.Cols.IndexOf("Thu_Price")).Style.Format = "0.00"
            fg1.Cols(fg1.Cols.IndexOf("Fri_Price")).Style.Format = "0.00"
            fg1.Cols(fg1.Cols.IndexOf("Sat_Price")).Style.Format = "0.00"
            fg1.Cols(fg1.Cols.IndexOf("Sun_Price")).Style.Format = "0.00"
        Else
            MsgBox(M_ErrMsg, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        ChageButton("NonStart")

    End Sub

    ''' <summary>
    ''' The scheme as M_Proc_Save_Discount_Scheme reads it: one Discount_Scheme_Header row (dates as
    ''' dd-MMM-yyyy, times as HH:mm, the checked modes' numbers, the status's first letter) and, for
    ''' an Item scheme, the grid's rows as Discount_Scheme_Detail (a Bill scheme carries none).
    ''' </summary>
    Private Function SaveData() As String
        Dim tmp_Ds As New DataSet
        Dim tmp_Head As DataTable = tmp_Ds.Tables.Add("Discount_Scheme_Header")
        For Each tmp_Col As String In {"From_Dt", "To_Dt", "From_Time", "To_Time", "For_Mode", "Discount_By", "Status", "Created_UID", "Created_UName", "Remarks"}
            tmp_Head.Columns.Add(tmp_Col)
        Next
        ' With Dine In and Delivery checked, CheckedIndices gives 0 and 2, which become "1,3".
        tmp_Head.Rows.Add(Format(Dt_From_Dt.Value, "dd-MMM-yyyy"), Format(Dt_To_Dt.Value, "dd-MMM-yyyy"), Format(DT_From_Time.Value, "HH:mm"), Format(DT_To_Time.Value, "HH:mm"),
                          String.Join(",", Ckh_For_Mode.CheckedIndices.Cast(Of Integer).Select(Function(i) i + 1)), Cbo_Discounted_By.Text, Cbo_Status.Text.Substring(0, 1), M_User_ID, M_User_Name, Txt_Remarks.Text.Trim)
        ' The copy is renamed, so the table bound to the grid keeps its own name.
        Dim tmp_Detail As DataTable = CType(fg1.DataSource, DataTable).Copy
        tmp_Detail.TableName = "Discount_Scheme_Detail"
        ' A Bill scheme still copies the grid but leaves the copy out of the XML.
        If Cbo_Discounted_By.Text = "Item" Then tmp_Ds.Tables.Add(tmp_Detail)
        Return tmp_Ds.GetXml
    End Function

    Private Sub Cbo_Discounted_By_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Discounted_By.SelectedIndexChanged

    End Sub

    Private Sub Cmd_Save_Click(sender As Object, e As EventArgs) Handles Cmd_Save.Click
        Dim tmp_str As String = SaveData()
        Dim LocalIP As String = M_Proc_Get_Local_IP()
        Dim M_Qry As String = ""
        Dim M_MAC_ID As String = GetMacAddress()

        Dim M_ErrMsg As String = ""
        Dim tObjPrisaTroTrans As PrisaTro.PrisaTroTrans
        ' A new transaction object is built for each save from the logged-in user's credentials
        ' and database settings.
        tObjPrisaTroTrans = New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")

        Dim tmp_blnRes As Boolean = False
        ' The scheme number is 0 when txt_Unique_ID is empty, as after Reset.
        tmp_blnRes = tObjPrisaTroTrans.M_Proc_Save_Discount_Scheme(Val(txt_Unique_ID.Text), M_Company_Data.LOC_CODE, tmp_str, M_ComputerName, LocalIP, M_MAC_ID, M_Qry, M_ErrMsg)

        If tmp_blnRes = True Then
            ' On success only the buttons change; the grid and fields keep what was saved.
            ChageButton("Start")

        Else
            MsgBox(M_ErrMsg, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End If
    End Sub

    ''' <summary>
    ''' Clears the grid and scheme number, so the next save carries 0; dates, modes and pick lists
    ''' are kept.
    ''' </summary>
    Private Sub Cmd_Reset_Click(sender As Object, e As EventArgs) Handles Cmd_Reset.Click
        fg1.DataSource = Nothing
        fg1.Rows.Count = 1
        txt_Unique_ID.Text = ""
        ChageButton("Start")
    End Sub

    Private Sub Cmd_Fill_Data_Click(sender As Object, e As EventArgs) Handles Cmd_Fill_Data.Click
        Dim tmp_grpCd As String = ""

        If Cbo_Group.Text = "NA" Then
            tmp_grpCd = "NA"
        Else
            tmp_grpCd = Cbo_Group.SelectedValue.ToString.Trim
        End If

        FillData(tmp_grpCd)
    End Sub

    ''' <summary>
    ''' Any value other than "Start" selects the editing state, so Fill Data and Save/Reset are
    ''' never visible together.
    ''' </summary>
    Private Sub ChageButton(ByVal X_Para As String)
        If X_Para = "Start" Then
            Cmd_Fill_Data.Visible = True
            Cmd_Save.Visible = False
            Cmd_Reset.Visible = False
        Else
            Cmd_Fill_Data.Visible = False
            Cmd_Save.Visible = True
            Cmd_Reset.Visible = True
        End If
    End Sub

    Private Sub Cmd_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_Exit.Click
        ' Disposing the form closes it without any prompt about unsaved changes.
        MyBase.Dispose()
    End Sub
End Class
