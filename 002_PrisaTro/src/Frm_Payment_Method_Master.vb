' Maintains the FI_Payment_Method_Master table through a grid (fg1) and an entry panel. Load fills
' the fixed lists and selects the location, whose SelectedIndexChanged handler loads the grid;
' each row change in fg1 then copies that row into the entry controls. Add, Modify and Delete only
' set XX_Action_Tag and unlock the panel. Save reads that tag, checks the discount fields, packs
' the panel into a one-row DataSet sent as XML through PrisaTroTrans, rewrites the
' fi_driver_master_location rows, reloads the grid and returns to browse mode. Each database
' object here is built from the connection fields stored by the constructor.
Imports C1.Win.C1FlexGrid

Public Class Frm_Payment_Method_Master

    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    ''' <summary>
    ''' This and the next four fields hold the connection details handed to each PrisaTroTrans this
    ''' form creates; the constructor sets them once.
    ''' </summary>
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    ''' <summary>
    ''' Current operation: "New", "MODIFY", "DELETE", or empty in browse mode. Cmd_Save_Click picks
    ''' its branch by exact, case-sensitive comparison, so "New" must keep this spelling.
    ''' </summary>
    Dim XX_Action_Tag As String
    ''' <summary>
    ''' Stores the caller's connection settings and location code; no grid or database query runs
    ''' until Load.
    ''' </summary>
    Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String)
        InitializeComponent()
        Call PrisaTroTrans.SystemCfg_FromPOSINI()
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        ' SystemCfg_FromPOSINI runs both before and after the connection fields are assigned. Only the second
        ' call can see their values.
        Call PrisaTroTrans.SystemCfg_FromPOSINI()
    End Sub

    ''' <summary>
    ''' The type and status combos are filled before the location is selected, so the fields copied
    ''' from the grid have their entries ready; the final fg1_RowColChange call copies the current
    ''' grid row into the panel once everything is loaded.
    ''' </summary>
    Private Sub Frm_Payment_Method_Master_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strsql As String = "", xstr As String = ""
        Dim ds As New DataSet
        PrisaTro_General_Variables.Set_Variables_from_FI_Company_MASTER(xstr)

        Cbo_Status.Items.Add("Active")
        Cbo_Status.Items.Add("InActive")
        Cbo_Status.SelectedIndex = 0
        Cbo_Type.Items.Add("Cash")
        Cbo_Type.Items.Add("Card")
        Cbo_Type.Items.Add("Cheque")
        Cbo_Type.Items.Add("Coupon")
        Cbo_Type.Items.Add("Aggregator")
        Cbo_Type.Text = "Cash"

        ' fg1_RowColChange clears this three-entry list and rebuilds it with six modes when it
        ' reaches that step.
        Lst_Allowed_Mode_To.Items.Add("Dine In")
        Lst_Allowed_Mode_To.Items.Add("Counter")
        Lst_Allowed_Mode_To.Items.Add("Delivery")
        '
        Dim OBJ1 As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Try
            ds = OBJ1.Get_Data_FI_Company_MASTER_LOCAL(XX_Loc_Code, xstr)
            ' Errors come back as text in xstr rather than as exceptions; throwing sends a
            ' non-empty text to the same message box as a real exception.
            If xstr.Trim <> "" Then
                Throw New Exception(xstr)
            End If
            ' Only the first row of the result is used, so the combo holds a single location code.
            Cbo_Location.Items.Add(ds.Tables(0).Rows(0)("LOC_CODE").ToString.Trim)
            ' Setting the index raises SelectedIndexChanged, and that loads the grid. If the
            ' location query fails or returns no row, a message is shown, the combo stays
            ' empty and the grid is not loaded here.
            If Cbo_Location.Items.Count > 0 Then Cbo_Location.SelectedIndex = 0

        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End Try
        '
        Call Proc_Browse_Mode()
        ' Only a server setup (MCB = "SERVER") lists the non-group locations from fi_loc_master by
        ' short name; their checked entries are what Add_fi_driver_master_location writes.
        ' Elsewhere the list stays empty and hidden.
        If M_Company_Data.MCB = "SERVER" Then
            strsql = "select LOC_SNAME from fi_loc_master where GROUP_YN='N' order by loc_sname"
            ds = GetDataSet(strsql, xstr, "", True)
            Lst_Locations.Items.Clear()
            If ds.Tables(0).Rows.Count > 0 Then
                For i As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                    Lst_Locations.Items.Add(ds.Tables(0).Rows(i)("loc_sname").ToString.Trim)
                Next
            End If
        End If

        Call Resize_Form(Me)
        Call To_Fix_length_Of_Text_Objects()

        If M_Company_Data.MCB = "SERVER" Then
            Lst_Locations.Visible = True
            Lbl_Locations.Visible = True
        Else
            Lst_Locations.Visible = False
            Lbl_Locations.Visible = False
        End If
        ' Passing Nothing is enough because the handler reads only fg1's current row, never sender
        ' or e.
        Call fg1_RowColChange(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Rebinds fg1 to every row of FI_Payment_Method_Master sorted by Name. The column names
    ''' selected here are the ones fg1_RowColChange looks up with Cols.IndexOf, so renaming one
    ''' changes what that copy finds.
    ''' </summary>
    Private Sub Fill_Data_In_Grid(ByVal X_Loc_Code As String)
        Dim OBJ1 As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim strsql As String = ""
        Dim FF As New Font("Arial", 10, FontStyle.Bold)
        Dim xstr As String = ""
        Dim ds As New DataSet
        Try
            strsql = "select "
            strsql = strsql & "Code"
            strsql = strsql & ",Type,Name"
            strsql = strsql & ",Conversion"
            strsql = strsql & ",Name_Of_Country"
            strsql = strsql & ",Order_By"
            strsql = strsql & ",Allowed_Mode_To"
            strsql = strsql & ",Active_InActive "
            strsql = strsql & ",Fix_Disc_Per"
            strsql = strsql & ",Disc_From_Dt"
            strsql = strsql & ",Disc_To_dt"
            strsql = strsql & ",Disc_Remark"

            strsql = strsql & " from FI_Payment_Method_Master"
            strsql = strsql & " order by Name"
            ds = OBJ1.GetDataSet(strsql, xstr, "")
            ' Clearing the source first detaches the previous table before the new one is bound.
            fg1.DataSource = Nothing
            fg1.DataSource = ds.Tables(0)
            Call M_Proc_Fg_Beautification(fg1, True)
            ' The font is set after M_Proc_Fg_Beautification, so it is the last font setting
            ' applied to fg1.
            fg1.Font = FF
        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End Try
        ' Runs whether or not the query succeeded, so column dragging is off in both cases.
        fg1.AllowDragging = AllowDraggingEnum.None
    End Sub


    ''' <summary>
    ''' Both Click and SelectedIndexChanged reload the grid; Cmd_Save_Click also calls this handler
    ''' directly to refresh after a save.
    ''' </summary>
    Private Sub Cbo_Location_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Location.Click
        Call Fill_Data_In_Grid(Cbo_Location.Text.Trim)
    End Sub

    Private Sub Cbo_Location_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Location.SelectedIndexChanged
        Call Fill_Data_In_Grid(Cbo_Location.Text.Trim)
    End Sub

    ''' <summary>
    ''' Copies fg1's current row into the entry panel. The empty Catch means a missing column, an
    ''' empty grid or an unconvertible value stops the copy at that field, and that field and each
    ''' later one keep their earlier values; for example, a blank Conversion makes CDec fail, so
    ''' Code and the mode list are not refreshed.
    ''' </summary>
    Private Sub fg1_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.RowColChange
        Dim strsql As String = ""
        Dim xstr As String = ""
        Dim ds As New DataSet
        Try
            Txt_Name.Text = fg1.Item(fg1.Row, fg1.Cols.IndexOf("Name")).ToString.Trim
            Txt_Name_Of_Country.Text = fg1.Item(fg1.Row, fg1.Cols.IndexOf("Name_Of_Country")).ToString.Trim
            Cbo_Type.Text = fg1.Item(fg1.Row, fg1.Cols.IndexOf("Type")).ToString.Trim
            ' The trimmed text is converted to Decimal and held within the control's Minimum and
            ' Maximum, so a value such as an Order_By above 15000 shows as the nearest allowed
            ' value.
            Db_Conversion.Value = Fit_To_Range(CDec(fg1.Item(fg1.Row, fg1.Cols.IndexOf("Conversion")).ToString.Trim), Db_Conversion.Minimum, Db_Conversion.Maximum)
            Db_Order_By.Value = Fit_To_Range(CDec(fg1.Item(fg1.Row, fg1.Cols.IndexOf("Order_By")).ToString.Trim), Db_Order_By.Minimum, Db_Order_By.Maximum)
            Db_Fix_Disc_Per.Value = Fit_To_Range(CDec(fg1.Item(fg1.Row, fg1.Cols.IndexOf("Fix_Disc_Per")).ToString.Trim), Db_Fix_Disc_Per.Minimum, Db_Fix_Disc_Per.Maximum)
            ' The stored date text is converted implicitly to a date for the picker.
            Dt_Disc_From_Dt.Value = fg1.Item(fg1.Row, fg1.Cols.IndexOf("Disc_From_Dt")).ToString.Trim
            Dt_Disc_To_Dt.Value = fg1.Item(fg1.Row, fg1.Cols.IndexOf("Disc_To_Dt")).ToString.Trim
            Txt_Disc_Remark.Text = fg1.Item(fg1.Row, fg1.Cols.IndexOf("Disc_Remark")).ToString.Trim
            ' Only "1" means active; any other stored value shows as InActive.
            If fg1.Item(fg1.Row, fg1.Cols.IndexOf("Active_InActive")).ToString.Trim = "1" Then
                Cbo_Status.Text = "Active"
            Else
                Cbo_Status.Text = "InActive"
            End If
            Txt_Code.Text = fg1.Item(fg1.Row, fg1.Cols.IndexOf("Code")).ToString.Trim

            ' Allowed_Mode_To holds mode numbers 1 to 6 separated by commas, as built by
            ' CreateDataSetForSave. An empty value shows all six modes checked.
            Lst_Allowed_Mode_To.Items.Clear()
            If fg1.Item(fg1.Row, fg1.Cols.IndexOf("Allowed_Mode_To")).ToString.Trim = "" Then
                Lst_Allowed_Mode_To.Items.Add("Dine In", CheckState.Checked)
                Lst_Allowed_Mode_To.Items.Add("Counter", CheckState.Checked)
                Lst_Allowed_Mode_To.Items.Add("Delivery", CheckState.Checked)
                Lst_Allowed_Mode_To.Items.Add("Corporate Sale", CheckState.Checked)
                Lst_Allowed_Mode_To.Items.Add("Drive Through", CheckState.Checked)
                Lst_Allowed_Mode_To.Items.Add("Staff", CheckState.Checked)
            Else
                ' A mode is checked when its digit appears anywhere in the stored text: "1,3"
                ' checks Dine In and Delivery and leaves the other four unchecked. The list is
                ' always rebuilt in number order, whatever order the text uses.
                For i As Int16 = 1 To 6
                    If InStr(fg1.Item(fg1.Row, fg1.Cols.IndexOf("Allowed_Mode_To")).ToString.Trim, i.ToString) > 0 Then
                        If i = 1 Then
                            Lst_Allowed_Mode_To.Items.Add("Dine In", CheckState.Checked)
                        ElseIf i = 2 Then
                            Lst_Allowed_Mode_To.Items.Add("Counter", CheckState.Checked)
                        ElseIf i = 3 Then
                            Lst_Allowed_Mode_To.Items.Add("Delivery", CheckState.Checked)
                        ElseIf i = 4 Then
                            Lst_Allowed_Mode_To.Items.Add("Corporate Sale", CheckState.Checked)
                        ElseIf i = 5 Then
                            Lst_Allowed_Mode_To.Items.Add("Drive Through", CheckState.Checked)
                        ElseIf i = 6 Then
                            Lst_Allowed_Mode_To.Items.Add("Staff", CheckState.Checked)
                        End If
                    Else
                        If i = 1 Then
                            Lst_Allowed_Mode_To.Items.Add("Dine In", CheckState.Unchecked)
                        ElseIf i = 2 Then
                            Lst_Allowed_Mode_To.Items.Add("Counter", CheckState.Unchecked)
                        ElseIf i = 3 Then
                            Lst_Allowed_Mode_To.Items.Add("Delivery", CheckState.Unchecked)
                        ElseIf i = 4 Then
                            Lst_Allowed_Mode_To.Items.Add("Corporate Sale", CheckState.Unchecked)
                        ElseIf i = 5 Then
                            Lst_Allowed_Mode_To.Items.Add("Drive Through", CheckState.Unchecked)
                        ElseIf i = 6 Then
                            Lst_Allowed_Mode_To.Items.Add("Staff", CheckState.Unchecked)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Clamps X_Value into the range X_Min to X_Max; with 0 and 100 as limits, 250 gives 100 and -5
    ''' gives 0.
    ''' </summary>
    Private Function Fit_To_Range(ByVal X_Value As Decimal, ByVal X_Min As Decimal, ByVal X_Max As Decimal) As Decimal
        Return Math.Min(X_Max, Math.Max(X_Min, X_Value))
    End Function


    Private Sub Cmd_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click
        ' Dispose closes and releases the form; edits still in the panel are not saved and no
        ' prompt is shown.
        Me.Dispose()
    End Sub

    Private Sub Cmd_OSK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_OSK.Click
        Try
            Dim p As Process = New Process
            ' Starts the Windows on-screen keyboard; if it cannot be started, the exception text
            ' is shown.
            p.StartInfo.FileName = "osk.exe"
            p.Start()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, M_MsgBox_Title)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is deleted here: this asks for confirmation and then unlocks the panel in DELETE
    ''' mode, and the delete runs only when Save is pressed. The default button is No, so Enter
    ''' cancels.
    ''' </summary>
    Private Sub Cmd_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Delete.Click
        Dim xype_Msg As Int16
        xype_Msg = MsgBox("Are you sure to delete " & Txt_Name.Text & "......?", MsgBoxStyle.DefaultButton2 + vbQuestion + MsgBoxStyle.YesNo, M_MsgBox_Title)
        If xype_Msg <> vbYes Then Exit Sub
        XX_Action_Tag = "DELETE"
        Call Proc_Edit_Mode()
    End Sub

    ''' <summary>
    ''' Dispatches on XX_Action_Tag. A failed operation shows the returned text and exits, leaving
    ''' edit mode and the tag in place so the user can correct and save again; success reloads the
    ''' grid, returns to browse mode and shows a second confirmation.
    ''' </summary>
    Private Sub Cmd_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Save.Click
        Dim xstr As String = ""
        Dim xype_Msg As Int16
        If XX_Action_Tag = "New" Or XX_Action_Tag = "MODIFY" Then
            ' The discount dates and remark are checked only when a fixed discount above zero is
            ' set, and never for DELETE.
            If Val(Db_Fix_Disc_Per.Value) > 0 Then
                If Dt_Disc_From_Dt.Value > Dt_Disc_To_Dt.Value Then
                    MsgBox("Sorry Start date can not be greater than End date", MsgBoxStyle.Exclamation, M_MsgBox_Heading)
                    Exit Sub
                End If
                If Txt_Disc_Remark.Text.Trim = "" Then
                    MsgBox("Please enter Discount caption/remark", MsgBoxStyle.Exclamation, M_MsgBox_Heading)
                    Exit Sub
                End If
                ' Today is formatted and parsed back to drop the time of day. The prompt appears
                ' only when both dates lie before today, e.g. the 01-Jan-2000 defaults of a new
                ' record with a discount of 5; a range ending today or later passes without
                ' asking.
                If Dt_Disc_From_Dt.Value < CDate(Format(Now, "dd-MMM-yyyy")) And Dt_Disc_To_Dt.Value < CDate(Format(Now, "dd-MMM-yyyy")) Then
                    xype_Msg = MsgBox("Discount will not be applicable as date is out of range.. do you want to continune....?", MsgBoxStyle.DefaultButton2 + vbQuestion + MsgBoxStyle.YesNo, M_MsgBox_Heading)
                    If (xype_Msg <> vbYes) Then
                        Exit Sub
                    End If
                End If

            End If
        End If

        If XX_Action_Tag = "New" Then
            If Proc_Add_Data(XX_Action_Tag, xstr) = True Then
                MsgBox(xstr, MsgBoxStyle.Information, M_MsgBox_Title)
                ' Reloads the grid so the new row and its generated code appear.
                Call Cbo_Location_Click(Cbo_Location, Nothing)
            Else
                MsgBox(xstr, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If
        End If

        If XX_Action_Tag = "MODIFY" Then
            If Proc_Modify_Data(XX_Action_Tag, xstr) = True Then
                MsgBox(xstr, MsgBoxStyle.Information, M_MsgBox_Title)
                Call Cbo_Location_Click(Cbo_Location, Nothing)
            Else
                MsgBox(xstr, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If
        End If
        If XX_Action_Tag = "DELETE" Then
            If Proc_Delete_Data(XX_Action_Tag, xstr) = True Then
                MsgBox(xstr, MsgBoxStyle.Information, M_MsgBox_Title)
                Call Cbo_Location_Click(Cbo_Location, Nothing)
            Else
                MsgBox(xstr, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If
        End If
        Call Proc_Browse_Mode()
        MsgBox("SuccessFully Save data......!", MsgBoxStyle.Information, M_MsgBox_Title)
    End Sub

    Private Sub Cmd_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Add.Click
        XX_Action_Tag = "New"
        Call Proc_Edit_Mode()
    End Sub
    ''' <summary>
    ''' Locks the entry panel, unlocks the grid and clears XX_Action_Tag, so Save and Cancel stay
    ''' off until Add, Modify or Delete is pressed.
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

    End Sub
    ''' <summary>
    ''' Locks the grid so the current row, and with it Txt_Code, cannot change while editing. Only
    ''' "New" blanks fields, and even then Conversion, Order_By and both check lists keep the values
    ''' of the row last shown; MODIFY and DELETE keep all of that row's values.
    ''' </summary>
    Private Sub Proc_Edit_Mode()
        '......Blank All fields....
        Pnl_Grid.Enabled = False
        Pnl_Entry_Data.Enabled = True

        If XX_Action_Tag = "New" Then
            Txt_Code.Text = ""
            Txt_Name.Text = ""
            Txt_Name_Of_Country.Text = ""
            Cbo_Type.Text = "Cash"
            Cbo_Status.Text = "Active"
            Db_Fix_Disc_Per.Value = 0
            ' Both pickers start on the same past date, which passes the start-before-end check.
            Dt_Disc_From_Dt.Value = "01-Jan-2000"
            Dt_Disc_To_Dt.Value = "01-Jan-2000"
            Txt_Disc_Remark.Text = ""
        End If

        Cmd_Add.Enabled = False
        Cmd_Modify.Enabled = False
        Cmd_Delete.Enabled = False
        Cmd_Save.Enabled = True
        Cmd_Cancel.Enabled = True
        Txt_Name.Focus()
    End Sub

    ''' <summary>
    ''' Only the mode changes: the panel keeps the edited values until the next grid row change
    ''' overwrites them.
    ''' </summary>
    Private Sub Cmd_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Cancel.Click
        Call Proc_Browse_Mode()
    End Sub
    ''' <summary>
    ''' Saves the panel as a new record by calling M_Proc_Save_FI_Payment_Method_Master with "ADD",
    ''' which fills X_Result_String with the message the caller shows. User_Name is passed empty.
    ''' The code lookup below runs whatever the save returned.
    ''' </summary>
    Private Function Proc_Add_Data(ByVal X_Action As String, ByRef X_Result_String As String) As Boolean

        Dim DS As New DataSet("DS")
        Dim STR_XML As String = ""
        Dim strSql As String
        Dim str_Name As String = ""
        Dim X_Computer_Name As String = My.Computer.Name
        Dim X_Loc_IP As String = M_Proc_Get_Local_IP()
        Dim X_Mac_IP As String = GetMacAddress()
        Dim User_Name As String = ""
        DS = CreateDataSetForSave(X_Action)
        STR_XML = DS.GetXml

        Dim OBJ1 As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Proc_Add_Data = OBJ1.M_Proc_Save_FI_Payment_Method_Master("ADD", STR_XML, X_Computer_Name, X_Loc_IP, X_Mac_IP, User_Name, X_Result_String)
        strSql = ""

        ' A new record has no code on screen yet. The location rows are therefore keyed by the
        ' highest FI_Payment_Method_Master code whose Name equals the name on screen. If nothing
        ' matches, no location rows are written.
        strSql = "select Code from FI_Payment_Method_Master where Name=@P1 order by Code desc"
        ' The name is passed as parameter @P1, so quotes in it need no escaping.
        DS = GetDataSet_With_Parameters(strSql, str_Name, New List(Of Object) From {Txt_Name.Text.Trim})
        If DS.Tables(0).Rows.Count > 0 Then
            ' The code arrives as text and is converted by the Int16 parameter of the called
            ' method.
            Call Add_fi_driver_master_location(DS.Tables(0).Rows(0)(0).ToString.Trim)
        End If
        Return Proc_Add_Data
    End Function
    ''' <summary>
    ''' Same steps as Proc_Add_Data with "MODIFY", except that the record's code is already in
    ''' Txt_Code, so the location rows are rewritten for that code directly after the save call.
    ''' </summary>
    Private Function Proc_Modify_Data(ByVal X_Action As String, ByRef X_Result_String As String) As Boolean
        Dim DS As New DataSet("DS")
        Dim STR_XML As String = ""
        Dim X_Computer_Name As String = My.Computer.Name
        Dim X_Loc_IP As String = M_Proc_Get_Local_IP()
        Dim X_Mac_IP As String = GetMacAddress()
        Dim User_Name As String = ""
        DS = CreateDataSetForSave(X_Action)
        STR_XML = DS.GetXml
        Dim OBJ1 As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Proc_Modify_Data = OBJ1.M_Proc_Save_FI_Payment_Method_Master("MODIFY", STR_XML, X_Computer_Name, X_Loc_IP, X_Mac_IP, User_Name, X_Result_String)
        Call Add_fi_driver_master_location(Txt_Code.Text.Trim)
        Return Proc_Modify_Data
    End Function
    ''' <summary>
    ''' Sends the "DELETE" action with the full panel row, whose Code comes from Txt_Code; the
    ''' fi_driver_master_location rows are left as they are.
    ''' </summary>
    Private Function Proc_Delete_Data(ByVal X_Action As String, ByRef X_Result_String As String) As Boolean
        Dim DS As New DataSet("DS")
        Dim STR_XML As String = ""
        Dim X_Computer_Name As String = My.Computer.Name
        Dim X_Loc_IP As String = M_Proc_Get_Local_IP()
        Dim X_Mac_IP As String = GetMacAddress()
        Dim User_Name As String = ""
        DS = CreateDataSetForSave(X_Action)
        STR_XML = DS.GetXml
        Dim OBJ1 As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Proc_Delete_Data = OBJ1.M_Proc_Save_FI_Payment_Method_Master("DELETE", STR_XML, X_Computer_Name, X_Loc_IP, X_Mac_IP, User_Name, X_Result_String)
        Return Proc_Delete_Data
    End Function

    Private Sub Cmd_Modify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Modify.Click
        XX_Action_Tag = "MODIFY"
        Call Proc_Edit_Mode()
    End Sub
    ''' <summary>
    ''' Run from Load after Resize_Form; only the name box gets a length limit.
    ''' </summary>
    Private Sub To_Fix_length_Of_Text_Objects()
        Txt_Name.MaxLength = 25
    End Sub

    Private Sub fg1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.Click

    End Sub

    ''' <summary>
    ''' Replaces the location set for a code: deletes every fi_driver_master_location row with that
    ''' Driver_ID, then inserts one row per checked entry of Lst_Locations. With the list empty or
    ''' nothing checked, only the delete runs.
    ''' </summary>
    Private Sub Add_fi_driver_master_location(ByVal X_Driver_ID As Int16)
        Dim strSql As String = ""
        Dim Err_String As String = ""
        ' X_Driver_ID is an Int16, so it is concatenated as digits; in the insert the location
        ' text has its single quotes doubled to stay a valid SQL literal.
        strSql = "delete from fi_driver_master_location where Driver_ID=" & X_Driver_ID
        Call ExecuteSQL(strSql, Err_String)

        For i As Int16 = 0 To Lst_Locations.Items.Count - 1
            If Lst_Locations.GetItemChecked(i) Then
                strSql = "insert into fi_driver_master_location("
                strSql = strSql & " Driver_ID"
                strSql = strSql & ",Loc_Code"
                strSql = strSql & ") values("
                strSql = strSql & X_Driver_ID
                strSql = strSql & ",'" & Lst_Locations.Items(i).ToString.Trim.Replace("'", "''") & "'"
                strSql = strSql & ")"
                Call ExecuteSQL(strSql, Err_String)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds a DataSet with one FI_Payment_Method_Master table and one row, whose XML the save
    ''' procedure receives; the column names and types here decide what that XML carries.
    ''' </summary>
    Private Function CreateDataSetForSave(ByVal X_Action As String) As DataSet
        Dim DSx1 As New DataSet
        Dim DT1 As New DataTable("FI_Payment_Method_Master")
        With DT1
            .Columns.Add("Code", GetType(System.Int16))
            .Columns.Add("Type", GetType(System.String))
            .Columns.Add("Name", GetType(System.String))
            .Columns.Add("Conversion", GetType(System.Double))
            .Columns.Add("Name_Of_Country", GetType(System.String))
            .Columns.Add("Order_By", GetType(System.Double))
            .Columns.Add("Allowed_Mode_To", GetType(System.String))
            .Columns.Add("Active_InActive", GetType(System.String))
            .Columns.Add("Fix_Disc_Per", GetType(System.Double))
            .Columns.Add("Disc_From_dt", GetType(System.String))
            .Columns.Add("Disc_To_dt", GetType(System.String))
            .Columns.Add("Disc_Remark", GetType(System.String))
        End With
        Dim DRx1 As DataRow
        DRx1 = DT1.NewRow
        If X_Action = "New" Then
            ' DataRow column lookup ignores case, so "CODE" reaches the Code column; New sends 0,
            ' other actions send Txt_Code converted to Int16.
            DRx1("CODE") = 0
        Else
            DRx1("CODE") = Txt_Code.Text.Trim
        End If

        DRx1("Type") = Cbo_Type.Text.Trim
        DRx1("Name") = Txt_Name.Text.Trim
        DRx1("Conversion") = Val(Db_Conversion.Value)
        DRx1("Name_Of_Country") = Txt_Name_Of_Country.Text.Trim
        DRx1("Order_By") = Db_Order_By.Value
        DRx1("Fix_Disc_Per") = Db_Fix_Disc_Per.Value
        ' Dates go as dd-MMM-yyyy text, such as 01-Jan-2000, into the string columns declared
        ' above.
        DRx1("Disc_From_dt") = Format(Dt_Disc_From_Dt.Value, "dd-MMM-yyyy")
        DRx1("Disc_To_dt") = Format(Dt_Disc_To_Dt.Value, "dd-MMM-yyyy")
        DRx1("Disc_Remark") = Txt_Disc_Remark.Text.Trim
        Dim ss As String = ""
        ' Each checked mode adds its number and a comma: Dine In and Delivery give "1,3,", and the
        ' step below drops the last comma to leave "1,3". With nothing checked the string stays
        ' empty, which fg1_RowColChange reads back as all six modes.
        For Each X0 As Object In Lst_Allowed_Mode_To.CheckedItems
            If X0.ToString = "Dine In" Then
                ss = ss & "1,"
            End If
            If X0.ToString = "Counter" Then
                ss = ss & "2,"
            End If
            If X0.ToString = "Delivery" Then
                ss = ss & "3,"
            End If
            If X0.ToString = "Corporate Sale" Then
                ss = ss & "4,"
            End If
            If X0.ToString = "Drive Through" Then
                ss = ss & "5,"
            End If
            If X0.ToString = "Staff" Then
                ss = ss & "6,"
            End If
        Next
        If ss.Trim <> "" Then
            ss = ss.Substring(0, ss.Trim.Length - 1)
        End If
        DRx1("Allowed_Mode_To") = ss
        ' Stored as "1" or "0", the values fg1_RowColChange maps back to the status text.
        If Cbo_Status.Text = "Active" Then
            DRx1("Active_InActive") = "1"
        Else
            DRx1("Active_InActive") = "0"
        End If
        DT1.Rows.Add(DRx1)
        DSx1.Tables.Add(DT1)
        Return DSx1
    End Function

End Class
