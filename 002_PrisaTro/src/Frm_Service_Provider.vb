''' <summary>
''' A Windows form for keeping the service-provider records of one location: it lists them in a
''' grid, edits one at a time, and opens a separate form for allocating services to a provider. On
''' load it reads the location code, fills the grid for that location and enters browse mode.
''' Picking a grid row copies its values into the entry controls. Add, Modify and Delete set an
''' action tag and unlock the entry panel. Save sends the controls as a one-row DataSet, in XML, to
''' M_Proc_Save_FI_Service_Provider, with that tag as the operation, then reloads the grid and
''' returns to browse mode.
''' </summary>
Public Class Frm_Service_Provider

    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM As String
    ''' <summary>
    ''' Holds the pending operation: "" while browsing, or "NEW", "MODIFY" or "DELETE" once the
    ''' matching button is pressed. Proc_Edit_Mode and Cmd_Save_Click both branch on it, and
    ''' Proc_Browse_Mode clears it.
    ''' </summary>
    Private XX_Action_Tag As String
    ''' <summary>
    ''' The connection settings are kept so each database call can build its own PrisaTroTrans;
    ''' XX_Loc_Code is also handed on to the allocation form.
    ''' </summary>
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String)
        InitializeComponent()
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
    End Sub

    Private Sub Frm_Service_Provider_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim X_SQL_Str As String = ""
        Dim X_Err_String As String = ""
        Dim Ds As New DataSet
        'Populate the combobox
        Cbo_Active_InActive.Items.Add("Active")
        Cbo_Active_InActive.Items.Add("Inactive")
        ' Index 0 makes a new form start with "Active" chosen, before any grid row overwrites the
        ' status.
        Cbo_Active_InActive.SelectedIndex = 0

        Dim X_PC_Money As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Try
            '1 - Data Base Table FI_Service_Provider 
            '2 - Local FI_Service_Provider Data
            If XX_POS_Local = True Then

            End If

            ' Only the first row of the first table is used. If no row comes back, Rows(0) throws,
            ' the Catch shows the message, and the location combos stay empty.
            Ds = X_PC_Money.Get_Data_FI_Company_MASTER_LOCAL(XX_Loc_Code, X_Err_String)
            If X_Err_String.Trim <> "" Then Throw New Exception(X_Err_String)

            ' Both location combos get the same single code. The grid filters on Cbo_Loc_code, and
            ' the save calls also take their location from it.
            Cbo_Location.Items.Add(Ds.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim)
            If Cbo_Location.Items.Count > 0 Then Cbo_Location.SelectedIndex = 0


            Cbo_Loc_code.Items.Add(Ds.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim)
            If Cbo_Loc_code.Items.Count > 0 Then
                Cbo_Loc_code.SelectedIndex = 0
                Call Fill_Data_In_Grid(Cbo_Loc_code.Text) '<------ Added on 31/10/2017
            End If

            If XX_POS_Local = True Then
                ' No WHERE clause, so every row in FI_Service_Provider gets this location code.
                ' Single quotes are doubled so a code such as O'K stays inside the SQL literal.
                X_SQL_Str = "UPDATE FI_Service_Provider SET loc_code='" & Cbo_Loc_code.Text.Trim.Replace("'", "''") & "'"
                ExecuteSQL(X_SQL_Str, X_Err_String)
            End If
        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End Try

        ' These three calls sit outside the Try, so the form still gets its tab order, browse mode
        ' and sizing when loading the location fails.
        Call Defin_Tab_Index()
        Call Proc_Browse_Mode()
        Resize_Form(Me)
    End Sub

    ''' <summary>
    ''' Loads the providers of one location into fg1. The column aliases chosen here, such as [First
    ''' Name], [Status] and [ID], are the captions Row_Changes looks up, so renaming an alias breaks
    ''' filling the entry controls.
    ''' </summary>
    Private Sub Fill_Data_In_Grid(ByVal X_Loc_Code As String)
        Dim XX_PC_Money As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim Cmd_Str As String = ""
        Dim XX_Font As New Font("Arial", 10, FontStyle.Bold)
        Dim X_Err_String As String = ""
        Dim Ds_grid_Data_Filter As New DataSet
        Try
            Cmd_Str = "select First_name as [First Name]"
            Cmd_Str = Cmd_Str & " ,Middle_name as [Middle Name]"
            Cmd_Str = Cmd_Str & " ,Last_name as [Last Name]"
            Cmd_Str = Cmd_Str & " ,Mobile_No as [Mobile No]"
            Cmd_Str = Cmd_Str & " ,loc_code as [Location]"
            Cmd_Str = Cmd_Str & " ,Active_InActive as [Status]"
            Cmd_Str = Cmd_Str & " ,Comm_Per"
            Cmd_Str = Cmd_Str & " ,Service_Provider_ID AS [ID]"
            Cmd_Str = Cmd_Str & "  from FI_Service_Provider a"
            ' Quotes in the code are doubled before it goes into the SQL text.
            Cmd_Str = Cmd_Str & " where loc_code = '" & X_Loc_Code.Trim.Replace("'", "''") & "'"

            Ds_grid_Data_Filter = XX_PC_Money.GetDataSet(Cmd_Str, X_Err_String, "")
            ' Setting DataSource to Nothing first makes the grid drop its old binding and rebuild
            ' its columns from the new table.
            fg1.DataSource = Nothing
            fg1.DataSource = Ds_grid_Data_Filter.Tables(0)

            Call M_Proc_Fg_Beautification(fg1, True)

            fg1.Font = XX_Font

        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End Try
    End Sub

    Private Sub Cmd_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click
        ' Disposing the form closes it.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both location handlers reload the grid from the text in Cbo_Loc_code, not from Cbo_Location.
    ''' Save also calls this handler directly to refresh the grid. Errors are swallowed here, but
    ''' Fill_Data_In_Grid reports its own.
    ''' </summary>
    Private Sub Cbo_Location_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_Location.Click
        Try
            If Cbo_Loc_code.Text.Trim <> "" Then
                Call Fill_Data_In_Grid(Cbo_Loc_code.Text) '<------ Added on 31/10/2017
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cbo_Location_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_Location.SelectedIndexChanged
        Try
            If Cbo_Loc_code.Text.Trim <> "" Then
                Call Fill_Data_In_Grid(Cbo_Loc_code.Text) '<------ Added on 31/10/2017
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Read-only state: the grid is usable and the entry panel is locked. Row_Changes then refills
    ''' the controls from the current row, so any unsaved typing is dropped; that is how Cancel
    ''' discards edits.
    ''' </summary>
    Private Sub Proc_Browse_Mode()
        Pnl_Entry_Data.Enabled = False
        Pnl_Grid.Enabled = True

        XX_Action_Tag = ""

        Cmd_Add.Enabled = True
        Cmd_Modify.Enabled = True
        Cmd_Delete.Enabled = True
        Cmd_Save.Enabled = False
        Cmd_Cancel.Enabled = False

        Call Row_Changes()
    End Sub

    ''' <summary>
    ''' Unlocks entry for the operation in XX_Action_Tag. For "NEW" the fields are cleared. For
    ''' "DELETE" neither branch runs, so the fields keep the selected row and Save confirms the
    ''' removal.
    ''' </summary>
    Private Sub Proc_Edit_Mode()

        Pnl_Grid.Enabled = False
        Pnl_Entry_Data.Enabled = True

        If XX_Action_Tag = "NEW" Then
            Txt_First_name.Text = ""
            Txt_First_name.Text = ""
            Txt_Middle_name.Text = ""
            Txt_Last_Name.Text = ""
            TXt_Mobile_No.Text = ""
            Cbo_Active_InActive.Text = "Active"
            Txt_First_name.Enabled = True
            Cbo_Active_InActive.Enabled = True

            Txt_First_name.Focus()
        End If


        Cmd_Add.Enabled = False
        Cmd_Modify.Enabled = False
        Cmd_Delete.Enabled = False
        Cmd_Save.Enabled = True
        Cmd_Cancel.Enabled = True

        If XX_Action_Tag = "MODIFY" Then
            ' Provider ID 1 is treated as protected: its first name and status can't be changed,
            ' and Delete stays off.
            If Db_Service_Provider_ID.Value = 1 Then
                Txt_First_name.Enabled = False
                Txt_Middle_name.Focus()
                Cmd_Delete.Enabled = False
                Cbo_Active_InActive.Enabled = False
            Else
                Txt_First_name.Enabled = True
                Txt_First_name.Focus()
                Cmd_Delete.Enabled = True
                Cbo_Active_InActive.Enabled = True
            End If
        End If

    End Sub

    Private Sub Cmd_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Add.Click
        XX_Action_Tag = "NEW"

        ' ID 0 goes into the saved row for a new record. Cmd_Service_Allocation_Click also reads 0
        ' as no provider yet.
        Db_Service_Provider_ID.Value = 0

        Call Proc_Edit_Mode()
    End Sub

    Private Sub Cmd_Modify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Modify.Click
        XX_Action_Tag = "MODIFY"
        Call Proc_Edit_Mode()
    End Sub

    Private Sub Cmd_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Delete.Click
        Dim X_Desc As String = Txt_First_name.Text.Trim

        ' Matches only the exact, case-sensitive first name "Administrator" after trimming.
        ' Cmd_Save_Click repeats the check for the DELETE case.
        If X_Desc = "Administrator" Then

            MsgBox("Sorry can not delete Administrator............!", MsgBoxStyle.Information, M_MsgBox_Title)
            Exit Sub

        Else

            Dim X_Yes_No As Int16

            ' DefaultButton2 makes No the default, so pressing Enter cancels the delete.
            X_Yes_No = MsgBox("Are you sure to delete " & Txt_First_name.Text & "......?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, M_MsgBox_Title)

            If X_Yes_No <> vbYes Then Exit Sub
            ' Nothing is deleted yet. The tag only moves the form into edit mode, and the removal
            ' happens when Save is pressed.
            XX_Action_Tag = "DELETE"
            Call Proc_Edit_Mode()
        End If
    End Sub

    Private Sub Cmd_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Cancel.Click
        Call Proc_Browse_Mode()
    End Sub

    Private Sub fg1_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fg1.RowColChange
        Try
            ' Errors while copying a row are ignored, so moving through the grid never raises a
            ' message.
            Call Row_Changes()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmd_OSK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_OSK.Click
        Try
            Dim p As New Process()
            ' Starts the Windows on-screen keyboard.
            p.StartInfo.FileName = "osk.exe"
            p.Start()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, M_MsgBox_Title)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on XX_Action_Tag. After a success the grid is reloaded through
    ''' Cbo_Location_Click. After a failure the handler exits before Proc_Browse_Mode, so the form
    ''' stays in edit mode with the user's values for another try.
    ''' </summary>
    Private Sub Cmd_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Save.Click
        Dim X_ResultStr As String = ""
        If XX_Action_Tag = "NEW" Then
            ' Blocks creating a second provider whose first name is exactly "Administrator".
            If Txt_First_name.Text.Trim = "Administrator" Then
                MsgBox("Sorry invalid First Name.............!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Txt_First_name.Focus()
                Exit Sub
            End If

            If Proc_Add_Data(Cbo_Loc_code.Text.Trim, X_ResultStr) Then
                MsgBox(X_ResultStr, MsgBoxStyle.Information, M_MsgBox_Title)
                Call Cbo_Location_Click(Cbo_Location, Nothing)
            Else
                MsgBox(X_ResultStr, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If
        End If

        If XX_Action_Tag = "MODIFY" Then
            If Proc_Modify_Data(Cbo_Loc_code.Text.Trim, X_ResultStr) Then
                MsgBox(X_ResultStr, MsgBoxStyle.Information, M_MsgBox_Title)
                Call Cbo_Location_Click(Cbo_Location, Nothing)
            Else
                MsgBox(X_ResultStr, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If
        End If

        If XX_Action_Tag = "DELETE" Then

            If Txt_First_name.Text.Trim = "Administrator" Then
                MsgBox("Sorry can not delete Administrator .............!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If

            If Proc_Delete_Data(Cbo_Loc_code.Text.Trim, X_ResultStr) Then
                MsgBox(X_ResultStr, MsgBoxStyle.Information, M_MsgBox_Title)
                Call Cbo_Location_Click(Cbo_Location, Nothing)
            Else
                MsgBox(X_ResultStr, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If
        End If

        Call Proc_Browse_Mode()
    End Sub
    ''' <summary>
    ''' Proc_Add_Data, Proc_Modify_Data and Proc_Delete_Data differ only in the operation string.
    ''' Each serialises the current controls through Create_Dataset and GetXml, and adds the machine
    ''' name, local IP and MAC address plus an empty server IP. The Boolean result and the ByRef
    ''' message come straight from M_Proc_Save_FI_Service_Provider.
    ''' </summary>
    Private Function Proc_Add_Data(ByVal X_loc_code As String, ByRef X_Result_String As String) As Boolean

        Dim X_Ds As New DataSet("DS")
        Dim X_DataSet_XML As String = ""
        Dim Machine_Name As String = My.Computer.Name

        Dim Local_IP_Address As String = M_Proc_Get_Local_IP()
        Dim Server_IP_Address As String = ""
        Dim X_Mac_Addrress As String = GetMacAddress()

        X_Ds = Create_Dataset()

        X_DataSet_XML = X_Ds.GetXml()

        Dim XX_PC_Money As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")

        Proc_Add_Data = XX_PC_Money.M_Proc_Save_FI_Service_Provider("ADD", X_loc_code, X_DataSet_XML, Machine_Name, Local_IP_Address, X_Mac_Addrress, Server_IP_Address, X_Result_String)

    End Function
    Private Function Proc_Modify_Data(ByVal X_loc_code As String, ByRef X_Result_String As String) As Boolean
        Dim X_Ds As New DataSet("DS")
        Dim X_DataSet_XML As String = ""
        Dim Machine_Name As String = My.Computer.Name

        Dim Local_IP_Address As String = M_Proc_Get_Local_IP()
        Dim Server_IP_Address As String = ""
        Dim X_Mac_Addrress As String = GetMacAddress()

        X_Ds = Create_Dataset()

        X_DataSet_XML = X_Ds.GetXml()

        Dim XX_PC_Money As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")


        ' The modify call takes the record's identity from the Service_Provider_ID that
        ' Create_Dataset reads from Db_Service_Provider_ID.
        Proc_Modify_Data = XX_PC_Money.M_Proc_Save_FI_Service_Provider("MODIFY", X_loc_code, X_DataSet_XML, Machine_Name, Local_IP_Address, X_Mac_Addrress, Server_IP_Address, X_Result_String)

    End Function

    Private Function Proc_Delete_Data(ByVal X_loc_code As String, ByRef X_Result_String As String) As Boolean
        Dim X_Ds As New DataSet("DS")
        Dim X_DataSet_XML As String = ""
        Dim Machine_Name As String = My.Computer.Name

        Dim Local_IP_Address As String = M_Proc_Get_Local_IP()
        Dim Server_IP_Address As String = ""
        Dim X_Mac_Addrress As String = GetMacAddress()

        X_Ds = Create_Dataset()

        X_DataSet_XML = X_Ds.GetXml()

        Dim XX_PC_Money As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Proc_Delete_Data = XX_PC_Money.M_Proc_Save_FI_Service_Provider("DELETE", X_loc_code, X_DataSet_XML, Machine_Name, Local_IP_Address, X_Mac_Addrress, Server_IP_Address, X_Result_String)
    End Function

    ''' <summary>
    ''' Copies the current grid row into the entry controls by caption. An empty grid or a negative
    ''' row index leaves the controls unchanged. If a lookup fails partway, the Catch swallows it,
    ''' so earlier controls keep their new values and later ones their old.
    ''' </summary>
    Private Sub Row_Changes()
        If fg1.Rows.Count = 0 Then
            Exit Sub
        End If
        If fg1.Row < 0 Then Exit Sub
        Try
            Txt_First_name.Text = fg1(fg1.Row, fg1.Cols.IndexOf("First Name")).ToString.Trim
            Txt_Middle_name.Text = fg1(fg1.Row, fg1.Cols.IndexOf("Middle Name")).ToString.Trim
            Txt_Last_Name.Text = fg1(fg1.Row, fg1.Cols.IndexOf("Last Name")).ToString.Trim
            TXt_Mobile_No.Text = fg1(fg1.Row, fg1.Cols.IndexOf("Mobile No")).ToString.Trim

            Cbo_Loc_code.Text = fg1(fg1.Row, fg1.Cols.IndexOf("Location")).ToString.Trim
            Cbo_Active_InActive.Text = fg1(fg1.Row, fg1.Cols.IndexOf("Status")).ToString.Trim
            ' The grid cell text is assigned to the numeric control's Value.
            Db_Service_Provider_ID.Value = fg1(fg1.Row, fg1.Cols.IndexOf("ID")).ToString.Trim
            db_Comm_Per.Value = fg1(fg1.Row, fg1.Cols.IndexOf("Comm_Per")).ToString.Trim

            ' The allocation button's colour is worked out again for the newly selected provider.
            Call Proc03()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lets only digits 0 to 9 and Backspace (Asc 8) through, and any other key is marked handled
    ''' so it is dropped. A space trims to an empty string, Asc then throws, and the Catch rejects
    ''' it too.
    ''' </summary>
    Private Sub Txt_Authorize_Code_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim key_ch As String
        key_ch = "1234567890"
        Try
            If key_ch.IndexOf(e.KeyChar) = -1 Then
                If Asc(e.KeyChar.ToString.Trim) <> 8 Then
                    e.Handled = True
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
            e.Handled = True
        End Try
    End Sub
    ''' <summary>
    ''' Numbers the entry controls in order from 1, so tabbing goes First, Middle and Last name,
    ''' Mobile, commission, status, location and then the keyboard button, which gets 8.
    ''' </summary>
    Private Sub Defin_Tab_Index()
        Dim X_Index As Int16
        X_Index = 1

        Txt_First_name.TabIndex = X_Index : X_Index = X_Index + 1
        Txt_Middle_name.TabIndex = X_Index : X_Index = X_Index + 1
        Txt_Last_Name.TabIndex = X_Index : X_Index = X_Index + 1
        TXt_Mobile_No.TabIndex = X_Index : X_Index = X_Index + 1

        db_Comm_Per.TabIndex = X_Index : X_Index = X_Index + 1

        Cbo_Active_InActive.TabIndex = X_Index : X_Index = X_Index + 1

        Cbo_Loc_code.TabIndex = X_Index : X_Index = X_Index + 1

        Cmd_OSK.TabIndex = X_Index

    End Sub
    ''' <summary>
    ''' Builds the XML payload for the save calls. GetXml on this gives a DS root with one
    ''' FI_Service_Provider element. Job_Tile_ID, Authorize_Code and Preferred_Language_ID are never
    ''' set, so they stay DBNull and GetXml leaves them out.
    ''' </summary>
    Private Function Create_Dataset() As DataSet
        Dim Ds1 As New DataSet("DS")
        Dim Dt1 As New DataTable("FI_Service_Provider")
        ' Service_Provider_ID is Int16, so an ID above 32767 throws when assigned to the row.
        Dt1.Columns.Add("Service_Provider_ID", GetType(System.Int16))
        Dt1.Columns.Add("First_name", GetType(System.String))
        Dt1.Columns.Add("Middle_name", GetType(System.String))
        Dt1.Columns.Add("Last_Name", GetType(System.String))
        Dt1.Columns.Add("Job_Tile_ID", GetType(System.Int32))
        Dt1.Columns.Add("Mobile_No", GetType(System.String))
        Dt1.Columns.Add("loc_code", GetType(System.String))
        Dt1.Columns.Add("Authorize_Code", GetType(System.String))
        Dt1.Columns.Add("Preferred_Language_ID", GetType(System.Int32))
        Dt1.Columns.Add("Active_InActive", GetType(System.String))
        Dt1.Columns.Add("Comm_Per", GetType(System.Decimal))


        Dim Dr1 As DataRow


        Dr1 = Dt1.NewRow
        Dr1("Service_Provider_ID") = Db_Service_Provider_ID.Value
        Dr1("First_name") = Txt_First_name.Text.Trim
        Dr1("Middle_name") = Txt_Middle_name.Text.Trim
        Dr1("Last_Name") = Txt_Last_Name.Text.Trim
        Dr1("Mobile_No") = TXt_Mobile_No.Text.Trim
        Dr1("loc_code") = Cbo_Loc_code.Text.Trim
        Dr1("Active_InActive") = Cbo_Active_InActive.Text.Trim
        Dr1("Comm_Per") = db_Comm_Per.Value

        Dt1.Rows.Add(Dr1)


        Ds1.Tables.Add(Dt1)

        Create_Dataset = Ds1

    End Function

    Private Sub fg1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fg1.Click

    End Sub

    Private Sub Cmd_Service_Allocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Service_Allocation.Click
        ' 0 means a new provider, so there is nothing yet to allocate services to.
        If Db_Service_Provider_ID.Value = 0 Then
            Dim X_Frm_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Create First Service Provider......!", "", True)
            X_Frm_MsgBox.ShowDialog()
            X_Frm_MsgBox.Dispose()
            Exit Sub
        End If

        Dim XX_Service_Provider_ID As Integer = Db_Service_Provider_ID.Value
        Dim XX_First_Name As String = Txt_First_name.Text.Trim

        ' The allocation form gets the location code from the constructor, not the combo, plus the
        ' selected provider's ID and first name. It runs modally and is disposed when it closes.
        Dim x_Form As New Frm_FI_Service_Allocation(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, XX_Loc_Code, XX_Service_Provider_ID, XX_First_Name)
        x_Form.ShowDialog()
        x_Form.Dispose()

        ' Allocations may have changed in the dialog, so the button colour is recomputed.
        Call Proc03()

    End Sub
    ''' <summary>
    ''' Colours the allocation button by how many FI_ServiceP_ItemS rows the current provider has.
    ''' For example, a count of 0 gives light grey with black text, and a count of 3 gives blue with
    ''' white text.
    ''' </summary>
    Private Sub Proc03()
        Dim X_SQL_Str As String = ""
        Dim X_ResultStr As String = ""
        Dim Ds As New DataSet

        X_SQL_Str = "select count(*) from FI_ServiceP_ItemS where Service_Provider_ID =" & Db_Service_Provider_ID.Value
        Ds = GetDataSet(X_SQL_Str, X_ResultStr, "", True)

        ' Val turns the single count cell into a number, so the test is simply zero versus
        ' non-zero.
        If Val(Ds.Tables(0).Rows(0).Item(0)) = 0 Then
            Cmd_Service_Allocation.BackColor = Color.LightGray
            Cmd_Service_Allocation.ForeColor = Color.Black
        Else
            Cmd_Service_Allocation.BackColor = Color.Blue
            Cmd_Service_Allocation.ForeColor = Color.White
        End If
        Ds = Nothing
    End Sub
End Class
