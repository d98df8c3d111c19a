''' <summary>
''' Maintains the user master records of one location. A grid lists the FI_USERMAST rows for the
''' location code, and selecting a row copies its cells into the entry panel. The form switches
''' between browse mode, where only the grid and the Add/Modify/Delete buttons are live, and edit
''' mode, where the panel is enabled and Save or Cancel applies or drops the action held in
''' XX_Action_Tag. Save packs the panel into a one-row dataset, serialises it as XML, hands it to
''' PrisaTroTrans.M_Proc_Save_FI_USERMAST with ADD, MODIFY or DELETE, and then refills the grid. A
''' fingerprint template captured by the enrolment dialog waits in XFPData and is written to
''' FI_Finger_Print only after a successful add or modify.
''' </summary>
Public Class Frm_User_Master
    ''' <summary>
    ''' When True, Load rewrites loc_code in FI_USERMAST to the location shown. The value is also
    ''' passed to the Reports object that supplies second-language captions.
    ''' </summary>
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    ''' <summary>
    ''' Pending action: "NEW", "MODIFY" or "DELETE" while in edit mode, and empty in browse mode.
    ''' Cmd_Save_Click compares it with these exact uppercase strings, so with any other value Save
    ''' only returns to browse mode.
    ''' </summary>
    Dim XX_Action_Tag As String

    ''' <summary>
    ''' Fingerprint template returned by the enrolment dialog. A non-empty value means it still has
    ''' to be written after the next successful add or modify. Proc_Browse_Mode empties it, so
    ''' Cancel drops a capture that was never saved.
    ''' </summary>
    Dim XFPData As String = ""
    ''' <summary>
    ''' Values above 1 make Load apply captions from FI_Rights_Master_Oth_lan and hide the on-screen
    ''' keyboard, verify and item-detail controls.
    ''' </summary>
    Dim XX_LanguageID As Short = 1
    ''' <summary>
    ''' Yes/No lists are filled here, before Load, so their defaults are in place when SystemCfg_FromPOSINI
    ''' runs. Cash Report Required has a third value, "Sht", which is saved as shown.
    ''' </summary>
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, _
    ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_LanguageID As Integer)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Cbo_Cash_Report_Required.Items.Add("Yes")
        Cbo_Cash_Report_Required.Items.Add("No")
        Cbo_Cash_Report_Required.Items.Add("Sht")
        ' Setting Text picks the matching item. These defaults last until Row_Changes overwrites
        ' them from the current grid row.
        Cbo_Cash_Report_Required.Text = "Yes"

        Cbo_web_report_require.Items.Add("Yes")
        Cbo_web_report_require.Items.Add("No")
        Cbo_web_report_require.Text = "No"

        Cbo_Return_Amount_Screen.Items.Add("Yes")
        Cbo_Return_Amount_Screen.Items.Add("No")
        Cbo_Return_Amount_Screen.Text = "No"

        Cbo_Item_Detail_Screen_Yes_No.Items.Add("Yes")
        Cbo_Item_Detail_Screen_Yes_No.Items.Add("No")
        Cbo_Item_Detail_Screen_Yes_No.Text = "No"

        XX_LanguageID = X_LanguageID
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM

        ' Runs once per form instance, after the connection fields above are stored. None of the
        ' constructor's values are passed to it.
        PrisaTroTrans.SystemCfg_FromPOSINI()
    End Sub

    ''' <summary>
    ''' Fills the fixed lists and loads the location's code into both location boxes, which also
    ''' fills the grid. It then binds job titles and languages and enters browse mode, so the first
    ''' grid row shows in the panel. A failure inside the Try skips the remaining setup steps
    ''' without any message.
    ''' </summary>
    Private Sub Frm_User_Master_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim XSQL As String = ""
        Dim xMsg As String = ""
        Dim ds As New DataSet

        Cbo_Active_InActive.Items.Add("Active")
        Cbo_Active_InActive.Items.Add("Inactive")
        Cbo_Active_InActive.SelectedIndex = 0

        ' No default is set here; Row_Changes copies the row's Cashier_Settlement value in. Save
        ' shows the restriction notice whenever the text is anything other than "All".
        Cbo_Cashier_Settlement.Items.Add("All")
        Cbo_Cashier_Settlement.Items.Add("Own")

        Cbo_Rate_Display.Items.Add("Yes")
        Cbo_Rate_Display.Items.Add("No")
        Cbo_Rate_Display.Text = "Yes"
        ' Create instance of object and pass value
        Dim mu As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Try

            ' Returns the location row for XX_Loc_Code. A non-empty xMsg signals failure and is
            ' rethrown, so the Catch below skips the rest of the setup.
            ds = mu.Get_Data_FI_Company_MASTER_LOCAL(XX_Loc_Code, xMsg)
            If xMsg.Trim <> "" Then
                Throw New Exception(xMsg)
            End If

            ' Only row 0 is read, so each location box holds a single code. An empty table throws
            ' here, and the Catch then skips the grid and the list setup.
            Cbo_Location.Items.Add(ds.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim)
            If Cbo_Location.Items.Count > 0 Then
                Cbo_Location.SelectedIndex = 0
            End If


            ' Cbo_Loc_code carries the same code as Cbo_Location. The grid fill, Create_Dataset
            ' and every save call read this box, so the two boxes must stay in step.
            Cbo_Loc_code.Items.Add(ds.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim)       '/ This for Hid
            If Cbo_Loc_code.Items.Count > 0 Then
                Cbo_Loc_code.SelectedIndex = 0

                ' Setting SelectedIndex on Cbo_Location above already raised its
                ' SelectedIndexChanged handler. That handler skips the fill while Cbo_Loc_code is
                ' still empty, so the grid is filled here instead.
                Fill_Data_In_Grid(Cbo_Loc_code.Text)
            End If


            If XX_POS_Local = True Then
                ' The statement has no WHERE clause, so every row in FI_USERMAST is moved to the
                ' current location code.
                XSQL = "UPDATE FI_USERMAST SET loc_code='" & Cbo_Loc_code.Text.Trim.Replace("'", "''") & "'"

                ExecuteSQL(XSQL, xMsg)


            End If

            ' Both lookups alias their columns to Code and Name so the two combos share the same
            ' ValueMember/DisplayMember pair. Create_Dataset then reads SelectedValue, which is
            ' the ID rather than the displayed name.
            XSQL = "select Job_Tile_ID as [Code],Job_Tile_Name as [Name] from FI_Job_Title_Master order by  Job_Tile_Name"
            ds = mu.GetDataSet(XSQL, xMsg, "")

            Cbo_Job_Tile_ID.DataSource = ds.Tables(0)
            Cbo_Job_Tile_ID.ValueMember = "Code"
            Cbo_Job_Tile_ID.DisplayMember = "Name"

            ' Ordered by ID rather than by name, unlike the job title list.
            XSQL = "select Language_ID as [Code],Language_Name as [Name] from FI_Language_Master order by  Language_ID"
            ds = mu.GetDataSet(XSQL, xMsg, "")


            Cbo_Preferred_Language_ID.DataSource = ds.Tables(0)
            Cbo_Preferred_Language_ID.ValueMember = "Code"
            Cbo_Preferred_Language_ID.DisplayMember = "Name"

        Catch ex As Exception

        End Try

        ' Tab order and browse mode are set after the grid is bound. Proc_Browse_Mode then copies the
        ' current grid row into the entry fields.
        Defin_Tab_Index()

        Proc_Browse_Mode()

        If XX_LanguageID > 1 Then
            ' Only rows for the chosen language with Right_ID above 10000 are loaded, and the form
            ' is passed along with them to M_Proc_Second_Language_Change.
            XSQL = "select Right_ID,Right_name from FI_Rights_Master_Oth_lan where Language_ID=" & XX_LanguageID & " and Right_ID > 10000 "
            Dim dsL As New DataSet
            Dim r_l As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
            dsL = r_l.GetDataSet_Second(XSQL)

            M_Proc_Second_Language_Change(Me, dsL)

            Cmd_OSK.Visible = False
            Cmd_Verify_FP.Visible = False
            Label16.Visible = False
            Cbo_Item_Detail_Screen_Yes_No.Visible = False
        End If

        Resize_Form(Me)
    End Sub

    ''' <summary>
    ''' Rebinds fg1 to the users of one location. Row_Changes reads cells by position, counting from
    ''' 1, so the column order of this SELECT is part of its contract. For example, First Name is
    ''' cell 1, Authorize Code is cell 7, User_ID is cell 10, and Item_Detail_Screen_Yes_No is cell
    ''' 15. Only web_report_require and Max_Disc_Per_Allowed are looked up by name.
    ''' </summary>
    Private Sub Fill_Data_In_Grid(ByVal X_Loc_Code As String)

        Dim mu As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")

        Dim xSQL As String = ""
        Dim fg_font As Font = New Font("Arial", 10, FontStyle.Bold)
        Dim xMsg As String = ""
        Dim ds As New DataSet

        Try

            xSQL = "select First_name as [First Name]"
            xSQL = xSQL & " ,Middle_name as [Middle Name]"
            xSQL = xSQL & " ,Last_name as [Last Name]"
            ' Correlated subqueries turn the stored job title and language IDs into names for
            ' display. Row_Changes writes those names into the combo Text, and Create_Dataset
            ' later reads the ID back through SelectedValue.
            xSQL = xSQL & " ,(select Job_Tile_Name from FI_Job_Title_Master where Job_Tile_ID = a.Job_Tile_ID) as [Job Title] "

            xSQL = xSQL & " ,Mobile_No as [Mobile No]"
            xSQL = xSQL & " ,loc_code as [Location]"
            xSQL = xSQL & " ,Authorize_Code as [Authorize Code]"

            xSQL = xSQL & " ,(select Language_Name from FI_Language_Master where  Language_ID =a.Preferred_Language_ID) as [Preferred Language] "
            xSQL = xSQL & " ,Active_InActive as [Status]"

            xSQL = xSQL & " ,User_ID"
            xSQL = xSQL & " ,Cashier_Settlement"
            xSQL = xSQL & " ,Cash_Report_Required as [Cash Report Required]"
            xSQL = xSQL & " ,Rate_Display as [Rate Display]"
            xSQL = xSQL & " ,Return_Amount_Screen"

            xSQL = xSQL & " ,Item_Detail_Screen_Yes_No"

            xSQL = xSQL & " ,Max_Disc_Per_Allowed"
            xSQL = xSQL & " ,web_report_require"

            xSQL = xSQL & "  from FI_USERMAST a"

            ' Quotes are doubled so that a code containing an apostrophe still forms a valid
            ' string literal.
            xSQL = xSQL & " where loc_code = '" & X_Loc_Code.Trim.Replace("'", "''") & "'"

            ds = mu.GetDataSet(xSQL, xMsg, "")

            fg1.DataSource = Nothing

            fg1.DataSource = ds.Tables(0)


            M_Proc_Fg_Beautification(fg1, True)

            ' The code stays in the table for Row_Changes (cell 7) but is hidden in the grid. The
            ' column is found by its alias; if the alias changes, IndexOf returns -1 and the
            ' indexer throws into the Catch.
            fg1.Cols(fg1.Cols.IndexOf("Authorize Code")).Visible = False

            fg1.Font = fg_font

        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End Try
    End Sub

    Private Sub Cmd_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_Exit.Click
        ' Dispose closes the form and releases it.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Also called directly by Cmd_Save_Click, with Nothing as the event args, to refill the grid
    ''' after each successful save. It reads the hidden Cbo_Loc_code, not the visible box.
    ''' </summary>
    Private Sub Cbo_Location_Click(sender As Object, e As EventArgs) Handles Cbo_Location.Click
        Try

            If Cbo_Loc_code.Text.Trim <> "" Then
                Fill_Data_In_Grid(Cbo_Loc_code.Text)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cbo_Location_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Location.SelectedIndexChanged
        Try

            If Cbo_Loc_code.Text.Trim <> "" Then
                Fill_Data_In_Grid(Cbo_Loc_code.Text)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to browse mode: the panel is locked, the grid is usable and the action is
    ''' cleared. The two combo resets run before Row_Changes, so they only last when there is no
    ''' grid row to copy from.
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

        Cbo_Cash_Report_Required.Text = "Yes"
        Cbo_Return_Amount_Screen.Text = "No"

        Row_Changes()

        ' Cleared after Row_Changes, so a capture that was never saved is dropped on Cancel and
        ' after each completed save.
        XFPData = ""

    End Sub


    ''' <summary>
    ''' Enters edit mode for the action in XX_Action_Tag. NEW clears the panel, while MODIFY keeps
    ''' the row that Row_Changes loaded. Any other tag, such as DELETE, only swaps the panels and
    ''' buttons so that Save can carry the action out.
    ''' </summary>
    Private Sub Proc_Edit_Mode()

        Pnl_Grid.Enabled = False
        Pnl_Entry_Data.Enabled = True

        If XX_Action_Tag = "NEW" Then

            Txt_First_name.Enabled = True
            Cbo_Job_Tile_ID.Enabled = True
            Cbo_Active_InActive.Enabled = True
            Txt_First_name.Text = ""
            Txt_Authorize_Code.Text = ""
            Txt_First_name.Text = ""
            Txt_Middle_name.Text = ""
            Txt_Last_Name.Text = ""
            ' Index 0 is the first job title by name, because the list is ordered by
            ' Job_Tile_Name.
            Cbo_Job_Tile_ID.SelectedIndex = 0
            TXt_Mobile_No.Text = ""
            Cbo_Preferred_Language_ID.Text = "English"
            Cbo_Active_InActive.Text = "Active"
            ' Hides the fingerprint picture and resets the button caption to Add for the new user.
            FPSettings("New")
            Cbo_web_report_require.Text = "No"
            Txt_First_name.Focus()

        End If

        Cmd_Add.Enabled = False
        Cmd_Modify.Enabled = False
        Cmd_Delete.Enabled = False
        Cmd_Save.Enabled = True
        Cmd_Cancel.Enabled = True

        If XX_Action_Tag = "MODIFY" Then
            ' User ID 1 is protected: its first name, job title and status are locked and Delete
            ' stays disabled, while the other fields remain editable.
            If Db_User_ID.Value = 1 Then
                Txt_First_name.Enabled = False
                Txt_Middle_name.Focus()
                Cmd_Delete.Enabled = False
                Cbo_Job_Tile_ID.Enabled = False
                Cbo_Active_InActive.Enabled = False
            Else
                Txt_First_name.Enabled = True
                Txt_First_name.Focus()
                Cmd_Delete.Enabled = True

                Cbo_Job_Tile_ID.Enabled = True
                Cbo_Active_InActive.Enabled = True
            End If
        End If
    End Sub

    Private Sub Cmd_Add_Click(sender As Object, e As EventArgs) Handles Cmd_Add.Click
        XX_Action_Tag = "NEW"
        Proc_Edit_Mode()
    End Sub

    Private Sub Cmd_Modify_Click(sender As Object, e As EventArgs) Handles Cmd_Modify.Click
        XX_Action_Tag = "MODIFY"

        Proc_Edit_Mode()
    End Sub

    Private Sub Cmd_Delete_Click(sender As Object, e As EventArgs) Handles Cmd_Delete.Click

        ' The guard compares the displayed first name, so it relies on that row keeping the exact
        ' name "Administrator".
        If Txt_First_name.Text.Trim = "Administrator" Then
            MsgBox("Sorry can not delete Administrator............!", MsgBoxStyle.Information, M_MsgBox_Title)
            Exit Sub
        End If
        ' DefaultButton2 makes No the default answer. The MsgBoxResult value fits in Int16 for the
        ' comparison below.
        Dim i_chk As Int16 = MsgBox("Are you sure to delete " & Txt_First_name.Text & "......?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, M_MsgBox_Title)
        If i_chk <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        ' Nothing is removed until Save is pressed; Cancel returns to browse mode with the row
        ' intact.
        XX_Action_Tag = "DELETE"

        Proc_Edit_Mode()

    End Sub

    Private Sub Cmd_Cancel_Click(sender As Object, e As EventArgs) Handles Cmd_Cancel.Click
        Proc_Browse_Mode()
    End Sub

    ''' <summary>
    ''' Keeps the entry panel and the fingerprint controls in line with the grid's current row. Any
    ''' error is ignored.
    ''' </summary>
    Private Sub fg1_RowColChange(sender As Object, e As EventArgs) Handles fg1.RowColChange
        Try

            Row_Changes()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Launches the system on-screen keyboard. If it cannot be started, the exception text is shown
    ''' instead.
    ''' </summary>
    Private Sub Cmd_OSK_Click(sender As Object, e As EventArgs) Handles Cmd_OSK.Click
        Try
            Dim ps As New System.Diagnostics.Process
            ps.StartInfo.FileName = "osk.exe"
            ps.Start()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, M_MsgBox_Title)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the pending action. A failed save exits without Proc_Browse_Mode, so the form stays in edit
    ''' mode with the entered values for correction.
    ''' </summary>
    Private Sub Cmd_Save_Click(sender As Object, e As EventArgs) Handles Cmd_Save.Click

        Dim mResultString As String = ""

        ' Shown before saving whenever Cashier Settlement is not "All". It only informs the user
        ' and does not stop the save.
        Dim X_Msg As String = "Selecting OWN (Stations Cashier Settlement) will restrict to see pending bill" & _
                                " from another stations......"

        If XX_Action_Tag = "NEW" Then

            ' New users may not take the reserved name, because the delete guards use that name to
            ' protect the account.
            If Txt_First_name.Text.Trim = "Administrator" Then
                MsgBox("Sorry invalid First Name.............!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Txt_First_name.Focus()
                Exit Sub
            End If

            If Txt_Authorize_Code.Text.Trim = "" Then
                MsgBox("Please enter Authorize Code.............!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Txt_Authorize_Code.Focus()
                Exit Sub
            End If

            If Cbo_Cashier_Settlement.Text <> "All" Then
                MsgBox(X_Msg, MsgBoxStyle.Information)
            End If

            ' The location passed is the hidden code box, which Row_Changes sets from the row's
            ' loc_code cell. The result text from the save call is shown whether the save succeeds
            ' or fails.
            If Proc_Add_Data(Cbo_Loc_code.Text.Trim, mResultString) = True Then
                MsgBox(mResultString, MsgBoxStyle.Information, M_MsgBox_Title)
                ' Refilling the grid resets the current row. Proc_Browse_Mode at the end then
                ' reloads the panel from that row.
                Cbo_Location_Click(Cbo_Location, Nothing)
            Else
                MsgBox(mResultString, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If

        End If

        If XX_Action_Tag = "MODIFY" Then

            If Cbo_Cashier_Settlement.Text <> "All" Then
                MsgBox(X_Msg, MsgBoxStyle.Information)
            End If

            If Proc_Modify_Data(Cbo_Loc_code.Text.Trim, mResultString) = True Then
                MsgBox(mResultString, MsgBoxStyle.Information, M_MsgBox_Title)
                Cbo_Location_Click(Cbo_Location, Nothing)
            Else
                MsgBox(mResultString, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If
        End If

        If XX_Action_Tag = "DELETE" Then


            ' Checked again because the entry panel stays enabled during the delete step. The name
            ' shown at confirmation can therefore be edited before Save is pressed.
            If Txt_First_name.Text.Trim = "Administrator" Then
                MsgBox("Sorry can not delete Administrator .............!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If

            If Proc_Delete_Data(Cbo_Loc_code.Text.Trim, mResultString) = True Then
                MsgBox(mResultString, MsgBoxStyle.Information, M_MsgBox_Title)
                Cbo_Location_Click(Cbo_Location, Nothing)
            Else
                MsgBox(mResultString, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If
        End If

        ' Reached only when no action failed, including when the tag is empty.
        Proc_Browse_Mode()

    End Sub

    ''' <summary>
    ''' Sends the panel as XML to M_Proc_Save_FI_USERMAST, together with this machine's name, local
    ''' IP and MAC address. That call fills X_Result_String and returns the saved row's ID through
    ''' X_user_id. Only on success is a pending fingerprint stored, by deleting any FI_Finger_Print
    ''' row for that ID and inserting the new template.
    ''' </summary>
    Private Function Proc_Add_Data(ByVal X_loc_code As String, ByRef X_Result_String As String) As Boolean

        Dim xds As New DataSet("DS")
        Dim xSql As String = ""
        Dim XMsg As String = ""
        Dim xdsstr As String = ""
        Dim u_Name As String = My.Computer.Name
        Dim l_ip As String = M_Proc_Get_Local_IP()
        ' Passed as an empty string by each of the three save functions.
        Dim r_name As String = ""
        Dim mac_id As String = GetMacAddress()

        xds = Create_Dataset()

        xdsstr = xds.GetXml()

        Dim mu As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")

        Dim X_user_id As Long = 0

        If mu.M_Proc_Save_FI_USERMAST("ADD", X_loc_code, xdsstr, u_Name, l_ip, mac_id, r_name, X_Result_String, X_user_id) = True Then

            ' A failed fingerprint write is reported, but the function still returns True because
            ' the user row is already saved.
            If XFPData.Trim <> "" Then

                ' Deleting before inserting replaces any earlier template held for this user ID.
                xSql = "delete from FI_Finger_Print where user_id = " & X_user_id

                ExecuteSQL(xSql, XMsg)

                If XMsg.Trim <> "" Then
                    Dim x_m As New MsgBoxThinkSoft(M_MsgBox_Title, XMsg, "", True)
                    x_m.ShowDialog()
                    x_m.Dispose()
                End If

                xSql = "insert into FI_Finger_Print(user_id,FP_Data) values("
                ' The template is stored as text with its quotes doubled. It is not trimmed here,
                ' whereas Proc_Modify_Data trims it.
                xSql = xSql & X_user_id & ",'" & XFPData.Replace("'", "''") & "'"
                xSql = xSql & ")"

                ExecuteSQL(xSql, XMsg)

                If XMsg.Trim <> "" Then
                    Dim x_m As New MsgBoxThinkSoft(M_MsgBox_Title, XMsg, "", True)
                    x_m.ShowDialog()
                    x_m.Dispose()
                Else
                    XFPData = ""
                End If

                ' Cleared whether or not the insert succeeded.
                XFPData = ""
            End If

            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Follows the same sequence as Proc_Add_Data but with the MODIFY action. The User_ID in the
    ''' XML comes from Db_User_ID, which Row_Changes set. The fingerprint is written against the ID
    ''' returned through X_user_id.
    ''' </summary>
    Private Function Proc_Modify_Data(ByVal X_loc_code As String, ByRef X_Result_String As String) As Boolean

        Dim xds As New DataSet("DS")
        Dim xSql As String = ""
        Dim XMsg As String = ""
        Dim xdsstr As String = ""
        Dim u_Name As String = My.Computer.Name
        Dim l_ip As String = M_Proc_Get_Local_IP()
        Dim r_name As String = ""
        Dim mac_id As String = GetMacAddress()

        xds = Create_Dataset()

        xdsstr = xds.GetXml()

        Dim mu As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")

        'Modify Data

        Dim X_user_id As Long = 0


        If mu.M_Proc_Save_FI_USERMAST("MODIFY", X_loc_code, xdsstr, u_Name, l_ip, mac_id, r_name, X_Result_String, X_user_id) = True Then

            If XFPData.Trim <> "" Then

                xSql = "delete from FI_Finger_Print where user_id = " & X_user_id

                ExecuteSQL(xSql, XMsg)

                If XMsg.Trim <> "" Then
                    Dim x_m As New MsgBoxThinkSoft(M_MsgBox_Title, XMsg, "", True)
                    x_m.ShowDialog()
                    x_m.Dispose()
                End If

                xSql = "insert into FI_Finger_Print(user_id,FP_Data) values("
                xSql = xSql & X_user_id & ",'" & XFPData.Trim.Replace("'", "''") & "'"
                xSql = xSql & ")"

                ExecuteSQL(xSql, XMsg)

                If XMsg.Trim <> "" Then
                    Dim x_m As New MsgBoxThinkSoft(M_MsgBox_Title, XMsg, "", True)
                    x_m.ShowDialog()
                    x_m.Dispose()
                Else
                    ' Here the template is cleared only when the insert succeeds. Proc_Browse_Mode
                    ' still clears it if Save runs to its end.
                    XFPData = ""
                End If

            End If
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Sends the whole panel as XML with the DELETE action; the save call picks the row from that
    ''' XML. Fingerprint rows are not deleted here.
    ''' </summary>
    Private Function Proc_Delete_Data(ByVal X_loc_code As String, ByRef X_Result_String As String) As Boolean

        Dim xds As New DataSet("DS")
        Dim xdsstr As String = ""
        Dim u_Name As String = My.Computer.Name
        Dim l_ip As String = M_Proc_Get_Local_IP()
        Dim r_name As String = ""
        Dim mac_id As String = GetMacAddress()

        xds = Create_Dataset()

        xdsstr = xds.GetXml()

        Dim mu As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")

        Dim X_user_id As Long = 0

        If mu.M_Proc_Save_FI_USERMAST("DELETE", X_loc_code, xdsstr, u_Name, l_ip, mac_id, r_name, X_Result_String, X_user_id) = True Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Copies the current grid row into the entry controls by column position (see
    ''' Fill_Data_In_Grid). It then sets the fingerprint controls according to whether
    ''' FI_Finger_Print has a row for the user. An empty grid or a negative row index leaves the
    ''' panel unchanged. An error stops the copy part-way and is ignored.
    ''' </summary>
    Private Sub Row_Changes()

        Dim xSQL As String = ""
        Dim xMsg As String = ""
        Dim ds As New DataSet

        If fg1.Rows.Count = 0 Then
            Exit Sub
        End If

        If fg1.Row < 0 Then
            Exit Sub
        End If

        ' Reset before the lookup, so a user without a stored template shows the Add button.
        FPSettings("New")
        Try

            Txt_First_name.Text = fg1(fg1.Row, 1).ToString.Trim
            Txt_Middle_name.Text = fg1(fg1.Row, 2).ToString.Trim
            Txt_Last_Name.Text = fg1(fg1.Row, 3).ToString.Trim
            Cbo_Job_Tile_ID.Text = fg1(fg1.Row, 4).ToString.Trim
            TXt_Mobile_No.Text = fg1(fg1.Row, 5).ToString.Trim
            Cbo_Loc_code.Text = fg1(fg1.Row, 6).ToString.Trim
            Txt_Authorize_Code.Text = fg1(fg1.Row, 7).ToString.Trim
            Cbo_Preferred_Language_ID.Text = fg1(fg1.Row, 8).ToString.Trim

            Cbo_Active_InActive.Text = fg1(fg1.Row, 9).ToString.Trim

            ' Db_User_ID drives the protection of user 1 in Proc_Edit_Mode, the fingerprint
            ' lookups, and the User_ID sent by Create_Dataset.
            Db_User_ID.Value = fg1(fg1.Row, 10).ToString.Trim
            Cbo_Cashier_Settlement.Text = fg1(fg1.Row, 11).ToString.Trim
            Cbo_Cash_Report_Required.Text = fg1(fg1.Row, 12).ToString.Trim
            Cbo_Rate_Display.Text = fg1(fg1.Row, 13).ToString.Trim
            Cbo_Return_Amount_Screen.Text = fg1(fg1.Row, 14).ToString.Trim

            Cbo_Item_Detail_Screen_Yes_No.Text = fg1(fg1.Row, 15).ToString.Trim

            ' These two columns are found by name, so they can move within the SELECT without
            ' breaking the copy.
            Cbo_web_report_require.Text = fg1(fg1.Row, fg1.Cols.IndexOf("web_report_require")).ToString.Trim

            Db_Max_Disc_Per_Allowed.Value = fg1(fg1.Row, fg1.Cols.IndexOf("Max_Disc_Per_Allowed")).ToString.Trim

            ' Only whether a row exists matters. If the query fails, the fingerprint settings stay
            ' at New.
            xSQL = "select user_id from FI_Finger_Print where user_id=" & Db_User_ID.Value
            ds = GetDataSet(xSQL, xMsg, "", True)
            If xMsg.Trim = "" Then
                If ds.Tables(0).Rows.Count > 0 Then
                    FPSettings("Available")
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Txt_Authorize_Code_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Authorize_Code.KeyPress

    End Sub

    ''' <summary>
    ''' Numbers the entry controls from 1 in reading order, ending with the on-screen keyboard
    ''' button at 10.
    ''' </summary>
    Private Sub Defin_Tab_Index()
        Dim xTabIndex As Int16 = 1

        Txt_First_name.TabIndex = xTabIndex : xTabIndex = xTabIndex + 1
        Txt_Middle_name.TabIndex = xTabIndex : xTabIndex = xTabIndex + 1

        Txt_Last_Name.TabIndex = xTabIndex : xTabIndex = xTabIndex + 1

        Cbo_Job_Tile_ID.TabIndex = xTabIndex : xTabIndex = xTabIndex + 1
        TXt_Mobile_No.TabIndex = xTabIndex : xTabIndex = xTabIndex + 1
        Txt_Authorize_Code.TabIndex = xTabIndex : xTabIndex = xTabIndex + 1

        Cbo_Preferred_Language_ID.TabIndex = xTabIndex : xTabIndex = xTabIndex + 1
        Cbo_Active_InActive.TabIndex = xTabIndex : xTabIndex = xTabIndex + 1

        Cbo_Loc_code.TabIndex = xTabIndex : xTabIndex = xTabIndex + 1

        Cmd_OSK.TabIndex = xTabIndex

    End Sub

    ''' <summary>
    ''' Builds DataSet "DS" holding one FI_USERMAST row taken from the entry controls. Its GetXml
    ''' output is the payload for every save action, so these table and column names become the
    ''' element names that the save call receives.
    ''' </summary>
    Private Function Create_Dataset() As DataSet

        Dim ds As New DataSet("DS")

        Dim dt As New DataTable("FI_USERMAST")

        dt.Columns.Add("User_ID", GetType(Int16))
        dt.Columns.Add("First_name", GetType(String))
        dt.Columns.Add("Middle_name", GetType(String))
        dt.Columns.Add("Last_Name", GetType(String))

        dt.Columns.Add("Job_Tile_ID", GetType(Integer))
        dt.Columns.Add("Mobile_No", GetType(String))
        dt.Columns.Add("loc_code", GetType(String))
        dt.Columns.Add("Authorize_Code", GetType(String))

        dt.Columns.Add("Preferred_Language_ID", GetType(Integer))
        dt.Columns.Add("Active_InActive", GetType(String))
        dt.Columns.Add("Cashier_Settlement", GetType(String))
        dt.Columns.Add("Cash_Report_Required", GetType(String))
        dt.Columns.Add("Rate_Display", GetType(String))
        dt.Columns.Add("Return_Amount_Screen", GetType(String))

        dt.Columns.Add("Item_Detail_Screen_Yes_No", GetType(String))
        dt.Columns.Add("web_report_require", GetType(String))
        dt.Columns.Add("Max_Disc_Per_Allowed", GetType(Double))

        Dim dr As DataRow = dt.NewRow

        dr("User_ID") = Db_User_ID.Value
        dr("First_name") = Txt_First_name.Text.Trim

        ' Blank middle and last names are sent as a single space. For example, a box holding "  "
        ' trims to "" and is stored as " ".
        If Txt_Middle_name.Text.Trim <> "" Then
            dr("Middle_name") = Txt_Middle_name.Text.Trim
        Else
            dr("Middle_name") = " "
        End If

        If Txt_Last_Name.Text.Trim <> "" Then
            dr("Last_Name") = Txt_Last_Name.Text.Trim
        Else
            dr("Last_Name") = " "
        End If

        ' SelectedValue is the Code column bound in Load, which is the job title ID rather than
        ' its name.
        dr("Job_Tile_ID") = Cbo_Job_Tile_ID.SelectedValue
        dr("Mobile_No") = TXt_Mobile_No.Text.Trim
        dr("loc_code") = Cbo_Loc_code.Text.Trim

        dr("Authorize_Code") = Txt_Authorize_Code.Text.Trim

        dr("Preferred_Language_ID") = Cbo_Preferred_Language_ID.SelectedValue

        dr("Active_InActive") = Cbo_Active_InActive.Text.Trim

        dr("Cashier_Settlement") = Cbo_Cashier_Settlement.Text.Trim
        dr("Cash_Report_Required") = Cbo_Cash_Report_Required.Text.Trim
        dr("Rate_Display") = Cbo_Rate_Display.Text.Trim
        dr("Return_Amount_Screen") = Cbo_Return_Amount_Screen.Text.Trim

        dr("Item_Detail_Screen_Yes_No") = Cbo_Item_Detail_Screen_Yes_No.Text.Trim
        dr("web_report_require") = Cbo_web_report_require.Text.Trim
        dr("Max_Disc_Per_Allowed") = Db_Max_Disc_Per_Allowed.Value

        dt.Rows.Add(dr)

        ds.Tables.Add(dt)

        Return ds

    End Function

    Private Sub fg1_Click(sender As Object, e As EventArgs) Handles fg1.Click

    End Sub

    Private Sub Cmd_Show_Hide_Auth_Code_Click(sender As Object, e As EventArgs) Handles Cmd_Show_Hide_Auth_Code.Click
        ' The button caption is the state flag. Assigning "" to PasswordChar gives the null Char,
        ' which shows the code as plain text.
        If Cmd_Show_Hide_Auth_Code.Text = "Show Code" Then
            Cmd_Show_Hide_Auth_Code.Text = "Hide Code"
            Txt_Authorize_Code.PasswordChar = ""
        Else
            Cmd_Show_Hide_Auth_Code.Text = "Show Code"
            Txt_Authorize_Code.PasswordChar = "*"
        End If
    End Sub

    ''' <summary>
    ''' The caption set by FPSettings selects the branch. "Add Finger Print" opens the enrolment
    ''' dialog and keeps its template in XFPData until a save. Any other caption offers to delete
    ''' the user's stored template at once, without waiting for Save.
    ''' </summary>
    Private Sub Cmd_ADD_FP_Click(sender As Object, e As EventArgs) Handles Cmd_ADD_FP.Click
        Dim xSql As String = ""
        Dim xMsg As String = ""
        Dim ds As New DataSet

        If Cmd_ADD_FP.Text = "Add Finger Print" Then
            Try
                Dim x = New FPZK4500_Class.frmEnrollCustomerFP
                x.TopMost = True
                x.ShowDialog()
                XFPData = x.strEnrolledTemplate
                x.Dispose()
                ' The button now reads "Remove Finger Print", so the next click takes the delete
                ' branch.
                FPSettings("Available")
            Catch ex As Exception
                Dim x_msg As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
                x_msg.ShowDialog()
                x_msg.Dispose()
            End Try
        Else
            Dim x_m As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to remove Finger Print........?", "YesNo", True)
            x_m.ShowDialog()
            If x_m.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
                ' Deletes immediately by Db_User_ID, outside the Save flow and its action tag.
                xSql = "delete from FI_Finger_Print where user_id=" & Db_User_ID.Value
                ExecuteSQL(xSql, xMsg)
                If xMsg.Trim = "" Then
                    Dim x_m1 As New MsgBoxThinkSoft(M_MsgBox_Title, "SuccessFully Deleted Finger Print.....!", "", True)
                    x_m1.ShowDialog()
                    x_m1.Dispose()
                    FPSettings("New")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' "Available" shows the picture and makes the button offer removal. Any other value hides the
    ''' picture and makes the button offer Add. In either case, the last two lines leave the verify
    ''' button visible and enabled.
    ''' </summary>
    Private Sub FPSettings(ByVal X_Action As String)

        Cmd_Verify_FP.Visible = False
        If X_Action = "Available" Then
            Pic_Finger_Print.Visible = True
            Cmd_ADD_FP.Text = "Remove Finger Print"

            If X_Action <> "New" Then
                Cmd_Verify_FP.Visible = True
            End If
        Else
            Pic_Finger_Print.Visible = False
            Cmd_ADD_FP.Text = "Add Finger Print"

            Cmd_Verify_FP.Visible = False
        End If

        Cmd_Verify_FP.Visible = True
        Cmd_Verify_FP.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the verification dialog using this form's connection settings. When the dialog returns
    ''' a template and a positive user ID, that user's first, middle and last names are shown on
    ''' separate lines.
    ''' </summary>
    Private Sub Cmd_Verify_FP_Click(sender As Object, e As EventArgs) Handles Cmd_Verify_FP.Click

        Dim xSql As String = ""
        Dim xMsg As String = ""
        Dim ds As New DataSet

        Try
            Dim y = New FPZK4500_Class.frmVerifyCustomer(XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, "", True)
            y.ShowDialog()


            If y.strFPTemplate <> "" Then
                Dim X_User_ID As Long = 0
                X_User_ID = y.XX_Return_User_ID
                If X_User_ID > 0 Then
                    xSql = "select First_name,MIDDLE_NAME,Last_name from fi_usermast where user_id = " & X_User_ID
                    ds = GetDataSet(xSql, xMsg, "", True)
                    If ds.Tables(0).Rows.Count > 0 Then
                        MsgBox(ds.Tables(0).Rows(0).Item("First_name").ToString.Trim & vbCrLf & ds.Tables(0).Rows(0).Item("MIDDLE_NAME").ToString.Trim & vbCrLf & ds.Tables(0).Rows(0).Item("Last_name").ToString.Trim, MsgBoxStyle.Information, M_MsgBox_Title)
                    End If
                End If
            End If

            y.Dispose()
        Catch ex As Exception
            Dim x_msg As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            x_msg.ShowDialog()
            x_msg.Dispose()
        End Try


    End Sub

End Class
