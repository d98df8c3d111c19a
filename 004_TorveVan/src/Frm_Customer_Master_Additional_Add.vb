''' <summary>
''' This form edits up to five extra address slots for one caller ID, each slot holding five text
''' lines and a zone choice. The constructor fills the five zone combo boxes, hooks focus tracking
''' onto the controls of five panels, and then loads stored rows through FillData. The on-screen
''' keyboard button works on whichever tracked control last had focus, and passes its text through
''' the shared keyboard input form. Saving deletes every row for the caller and inserts one row for
''' each slot whose first line is not empty, with RecordID 1 to 5 matching the slot number.
''' </summary>
Public Class Frm_Customer_Master_Additional_Add
    ''' <summary>
    ''' Written by X_Proc_Last_Activated_Object whenever a hooked control gets focus, and read by
    ''' the keyboard button to know which control to edit and where to send focus back.
    ''' </summary>
    Dim X_Last_Activated_Object As Object
    ''' <summary>
    ''' Starts True and is cleared by the first GotFocus event, so the redirect to the first address
    ''' box happens only once for the life of the form.
    ''' </summary>
    Dim X_First_Time_Load As Boolean = True
    Dim X_Str As String
    Dim X_Error As String
    ''' <summary>
    ''' Caller ID passed to the constructor; it keys the delete, every insert and every select, so
    ''' all five slots belong to this one caller.
    ''' </summary>
    Dim XX_Caller_ID As Long
    Public Sub New(ByVal X_Caller_Id As Long)

        ' This call is required by the designer.
        InitializeComponent()
        ' The zone lists are filled before FillData runs further down, so the stored Zone_CD
        ' values have items to match when SelectedValue is set.
        Fill_Zone_Master(Cbo_Zone_Master_01)
        Fill_Zone_Master(Cbo_Zone_Master_02)
        Fill_Zone_Master(Cbo_Zone_Master_03)
        Fill_Zone_Master(Cbo_Zone_Master_04)
        Fill_Zone_Master(Cbo_Zone_Master_05)
        ' Add any initialization after the InitializeComponent() call.
        XX_Caller_ID = X_Caller_Id
        ' Only the direct children of each panel are hooked, because Controls does not include
        ' controls nested inside a child container; a control placed inside such a container is
        ' never recorded as the last active one.
        For Each X As Control In Panel2.Controls
            AddHandler X.GotFocus, AddressOf Me.X_Proc_Last_Activated_Object
        Next
        For Each X As Control In Panel3.Controls
            AddHandler X.GotFocus, AddressOf Me.X_Proc_Last_Activated_Object
        Next
        For Each X As Control In Panel4.Controls
            AddHandler X.GotFocus, AddressOf Me.X_Proc_Last_Activated_Object
        Next
        For Each X As Control In Panel5.Controls
            AddHandler X.GotFocus, AddressOf Me.X_Proc_Last_Activated_Object
        Next
        For Each X As Control In Panel6.Controls
            AddHandler X.GotFocus, AddressOf Me.X_Proc_Last_Activated_Object
        Next
        FillData()
        Resize_Form(Me)
    End Sub
    Private Sub Label26_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Label30_Click(sender As System.Object, e As System.EventArgs) Handles Label30.Click

    End Sub

    Private Sub Frm_Customer_Master_Additional_Add_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Cmd_Key_Board_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Key_Board.Click
        ' Only a TextBox or NumericUpDown can use the keyboard; any other control, and Nothing
        ' when no hooked control has had focus yet, gets a message and focus is handed back.
        If TypeOf (X_Last_Activated_Object) Is TextBox Or TypeOf (X_Last_Activated_Object) Is NumericUpDown Then
        Else
            Dim X As New MsgBoxThinkSoft(M_MsgBox_Title, "This object does not require key borad", "", True, 0, True)
            X.ShowDialog()
            X.Dispose()
            Try
                ' Wrapped in Try because the stored object may be Nothing or a control that cannot
                ' take focus.
                Me.ActiveControl = X_Last_Activated_Object
            Catch ex As Exception
                'do nothing
            End Try
            Exit Sub
        End If
        Try


            ' The object is late bound, so Tag and Text are resolved at run time; a missing Tag is
            ' turned into an exception so the Catch below shows it as a message.
            If X_Last_Activated_Object.tag Is Nothing Then
                Throw New Exception("Tag not define.....!")
            End If
            ' The control's Tag becomes the keyboard form's caption and its current text is
            ' preloaded, so the user edits the existing value rather than starting from blank.
            M_Frm_Key_Board_INPUT.Text = X_Last_Activated_Object.tag.ToString.Trim
            M_Frm_Key_Board_INPUT.Txt_input.Multiline = False
            M_Frm_Key_Board_INPUT.Txt_input.Text = X_Last_Activated_Object.text.ToString.Trim

            ' Modal call, so the lines after it run only once the keyboard form is closed.
            M_Frm_Key_Board_INPUT.ShowDialog()
            Me.ActiveControl = X_Last_Activated_Object
            ' A blank or all-space result leaves the control's text unchanged, so the keyboard
            ' cannot be used to clear a field.
            If M_Frm_Key_Board_INPUT.Txt_input.Text.Trim <> "" Then
                X_Last_Activated_Object.text = M_Frm_Key_Board_INPUT.Txt_input.Text.Trim
            End If
            ' The keyboard form is shared, so its input box is emptied here so that the next
            ' caller does not see this value.
            M_Frm_Key_Board_INPUT.Txt_input.Multiline = False
            M_Frm_Key_Board_INPUT.Txt_input.Text = ""
        Catch ex As Exception
            Dim X As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message, "", True, 0, True)
            X.ShowDialog()
            X.Dispose()
            ' After an error, control jumps to Last_Step only to put focus back; the normal path
            ' leaves at Exit Sub below.
            GoTo Last_Step
        End Try

        Exit Sub
Last_Step:
        Try
            Me.ActiveControl = X_Last_Activated_Object
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Every hooked control records itself here as it gains focus; on the first event only, focus
    ''' is moved to the first address line of slot 1 and that box is recorded instead of the sender.
    ''' </summary>
    Private Sub X_Proc_Last_Activated_Object(ByVal sender As Object, ByVal e As EventArgs)
        X_Last_Activated_Object = sender
        If X_First_Time_Load Then
            Txt_Add1_01.Focus()
            X_Last_Activated_Object = Txt_Add1_01
            X_First_Time_Load = False
        End If
    End Sub

    Private Sub Cmd_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click
        ' Closes the form at once; edits that were not saved are dropped.
        Me.Dispose()
    End Sub

    Private Sub Cmd_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Save.Click
        ' All rows for the caller are removed first, so any slot left empty below ends up with no
        ' row at all; the delete's error text is not added to X_Save_Error, because X_Error is
        ' cleared before each insert.
        X_Str = "delete from FI_Caller_Master_Additional_Add where CallerIDNumber=" & XX_Caller_ID
        ExecuteSQL(X_Str, X_Error)
        Dim X_Save_Error As String = ""
        ' A slot is written only when its first line is not empty (the check is on the untrimmed
        ' text); for example, if slots 1 and 3 are filled and slot 2 is blank, rows with RecordID
        ' 1 and 3 are stored, and FillData later puts them back into the same slots.
        If Txt_Add1_01.Text <> "" Then
            X_Str = "insert into FI_Caller_Master_Additional_Add("
            X_Str += " CallerIDNumber"
            X_Str += ",RecordID"
            X_Str += ",Addl1"
            X_Str += ",Addl2"
            X_Str += ",Addl3"
            X_Str += ",Addl4"
            X_Str += ",Addl5"
            X_Str += ",Zone_CD"
            X_Str += ") values(  "
            X_Str &= XX_Caller_ID
            X_Str += ",1"
            ' Each text value passes through X_Sql_Text, which doubles single quotes, so it's
            ' becomes 'it''s' inside the quoted literal.
            X_Str += ",'" & X_Sql_Text(Txt_Add1_01.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add2_01.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add3_01.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add4_01.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add5_01.Text.Trim) & "'"
            ' The zone is added without quotes; when nothing is selected, X_Sql_Zone supplies the
            ' word NULL.
            X_Str = X_Str & "," & X_Sql_Zone(Cbo_Zone_Master_01.SelectedValue)
            X_Str += ")"
            X_Error = ""
            ExecuteSQL(X_Str, X_Error)
            ' Errors are collected one per line instead of stopping, so a failing slot does not
            ' prevent the remaining slots from being inserted.
            If X_Error <> "" Then X_Save_Error &= X_Error & vbCrLf
        End If
        If Txt_Add1_02.Text <> "" Then
            X_Str = "insert into FI_Caller_Master_Additional_Add("
            X_Str += " CallerIDNumber"
            X_Str += ",RecordID"
            X_Str += ",Addl1"
            X_Str += ",Addl2"
            X_Str += ",Addl3"
            X_Str += ",Addl4"
            X_Str += ",Addl5"
            X_Str += ",Zone_CD"
            X_Str += ") values(  "
            X_Str &= XX_Caller_ID
            X_Str += ",2"
            X_Str += ",'" & X_Sql_Text(Txt_Add1_02.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add2_02.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add3_02.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add4_02.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add5_02.Text.Trim) & "'"
            X_Str = X_Str & "," & X_Sql_Zone(Cbo_Zone_Master_02.SelectedValue)
            X_Str += ")"
            X_Error = ""
            ExecuteSQL(X_Str, X_Error)
            If X_Error <> "" Then X_Save_Error &= X_Error & vbCrLf
        End If
        If Txt_Add1_03.Text <> "" Then
            X_Str = "insert into FI_Caller_Master_Additional_Add("
            X_Str += " CallerIDNumber"
            X_Str += ",RecordID"
            X_Str += ",Addl1"
            X_Str += ",Addl2"
            X_Str += ",Addl3"
            X_Str += ",Addl4"
            X_Str += ",Addl5"
            X_Str += ",Zone_CD"
            X_Str += ") values(  "
            X_Str &= XX_Caller_ID
            X_Str += ",3"
            X_Str += ",'" & X_Sql_Text(Txt_Add1_03.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add2_03.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add3_03.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add4_03.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add5_03.Text.Trim) & "'"
            X_Str = X_Str & "," & X_Sql_Zone(Cbo_Zone_Master_03.SelectedValue)
            X_Str += ")"
            X_Error = ""
            ExecuteSQL(X_Str, X_Error)
            If X_Error <> "" Then X_Save_Error &= X_Error & vbCrLf
        End If
        If Txt_Add1_04.Text <> "" Then
            X_Str = "insert into FI_Caller_Master_Additional_Add("
            X_Str += " CallerIDNumber"
            X_Str += ",RecordID"
            X_Str += ",Addl1"
            X_Str += ",Addl2"
            X_Str += ",Addl3"
            X_Str += ",Addl4"
            X_Str += ",Addl5"
            X_Str += ",Zone_CD"
            X_Str += ") values(  "
            X_Str &= XX_Caller_ID
            X_Str += ",4"
            X_Str += ",'" & X_Sql_Text(Txt_Add1_04.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add2_04.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add3_04.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add4_04.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add5_04.Text.Trim) & "'"
            X_Str = X_Str & "," & X_Sql_Zone(Cbo_Zone_Master_04.SelectedValue)
            X_Str += ")"
            X_Error = ""
            ExecuteSQL(X_Str, X_Error)
            If X_Error <> "" Then X_Save_Error &= X_Error & vbCrLf
        End If
        If Txt_Add1_05.Text <> "" Then
            X_Str = "insert into FI_Caller_Master_Additional_Add("
            X_Str += " CallerIDNumber"
            X_Str += ",RecordID"
            X_Str += ",Addl1"
            X_Str += ",Addl2"
            X_Str += ",Addl3"
            X_Str += ",Addl4"
            X_Str += ",Addl5"
            X_Str += ",Zone_CD"
            X_Str += ") values(  "
            X_Str &= XX_Caller_ID
            X_Str += ",5"
            X_Str += ",'" & X_Sql_Text(Txt_Add1_05.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add2_05.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add3_05.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add4_05.Text.Trim) & "'"
            X_Str += ",'" & X_Sql_Text(Txt_Add5_05.Text.Trim) & "'"
            X_Str = X_Str & "," & X_Sql_Zone(Cbo_Zone_Master_05.SelectedValue)
            X_Str += ")"
            X_Error = ""
            ExecuteSQL(X_Str, X_Error)
            If X_Error <> "" Then X_Save_Error &= X_Error & vbCrLf
        End If

        ' A single message reports either every collected insert error or success.
        If X_Save_Error <> "" Then
            MsgBox(X_Save_Error, MsgBoxStyle.Critical, M_MsgBox_Title)
        Else
            MsgBox("SuccessFully Saved....!", MsgBoxStyle.Information, M_MsgBox_Title)
        End If
    End Sub
    ''' <summary>
    ''' Runs one query per slot, using RecordID 1 to 5, and copies the first returned row into that
    ''' slot's five boxes and zone combo; a Nothing result or an empty table leaves the slot as it
    ''' is.
    ''' </summary>
    Private Sub FillData()
        Dim X_DS As New DataSet

        For I As Int16 = 1 To 5
            X_Str = "select Addl1,Addl2,Addl3,Addl4,Addl5,Zone_CD from FI_Caller_Master_Additional_Add where CallerIDNumber= " & XX_Caller_ID & " and RecordID=" & I
            X_DS = GetDataSet(X_Str, X_Error, "", True)
            If X_DS IsNot Nothing Then
                If X_DS.Tables(0).Rows.Count > 0 Then
                    If I = 1 Then
                        Txt_Add1_01.Text = X_DS.Tables(0).Rows(0).Item("Addl1").ToString.Trim
                        Txt_Add2_01.Text = X_DS.Tables(0).Rows(0).Item("Addl2").ToString.Trim
                        Txt_Add3_01.Text = X_DS.Tables(0).Rows(0).Item("Addl3").ToString.Trim
                        Txt_Add4_01.Text = X_DS.Tables(0).Rows(0).Item("Addl4").ToString.Trim
                        Txt_Add5_01.Text = X_DS.Tables(0).Rows(0).Item("Addl5").ToString.Trim
                        ' The trimmed Zone_CD string is used as SelectedValue, so it has to match
                        ' a value that Fill_Zone_Master loaded into this combo.
                        Cbo_Zone_Master_01.SelectedValue = X_DS.Tables(0).Rows(0).Item("Zone_CD").ToString.Trim
                    End If
                    If I = 2 Then
                        Txt_Add1_02.Text = X_DS.Tables(0).Rows(0).Item("Addl1").ToString.Trim
                        Txt_Add2_02.Text = X_DS.Tables(0).Rows(0).Item("Addl2").ToString.Trim
                        Txt_Add3_02.Text = X_DS.Tables(0).Rows(0).Item("Addl3").ToString.Trim
                        Txt_Add4_02.Text = X_DS.Tables(0).Rows(0).Item("Addl4").ToString.Trim
                        Txt_Add5_02.Text = X_DS.Tables(0).Rows(0).Item("Addl5").ToString.Trim
                        Cbo_Zone_Master_02.SelectedValue = X_DS.Tables(0).Rows(0).Item("Zone_CD").ToString.Trim
                    End If
                    If I = 3 Then
                        Txt_Add1_03.Text = X_DS.Tables(0).Rows(0).Item("Addl1").ToString.Trim
                        Txt_Add2_03.Text = X_DS.Tables(0).Rows(0).Item("Addl2").ToString.Trim
                        Txt_Add3_03.Text = X_DS.Tables(0).Rows(0).Item("Addl3").ToString.Trim
                        Txt_Add4_03.Text = X_DS.Tables(0).Rows(0).Item("Addl4").ToString.Trim
                        Txt_Add5_03.Text = X_DS.Tables(0).Rows(0).Item("Addl5").ToString.Trim
                        Cbo_Zone_Master_03.SelectedValue = X_DS.Tables(0).Rows(0).Item("Zone_CD").ToString.Trim
                    End If
                    If I = 4 Then
                        Txt_Add1_04.Text = X_DS.Tables(0).Rows(0).Item("Addl1").ToString.Trim
                        Txt_Add2_04.Text = X_DS.Tables(0).Rows(0).Item("Addl2").ToString.Trim
                        Txt_Add3_04.Text = X_DS.Tables(0).Rows(0).Item("Addl3").ToString.Trim
                        Txt_Add4_04.Text = X_DS.Tables(0).Rows(0).Item("Addl4").ToString.Trim
                        Txt_Add5_04.Text = X_DS.Tables(0).Rows(0).Item("Addl5").ToString.Trim
                        Cbo_Zone_Master_04.SelectedValue = X_DS.Tables(0).Rows(0).Item("Zone_CD").ToString.Trim
                    End If
                    If I = 5 Then
                        Txt_Add1_05.Text = X_DS.Tables(0).Rows(0).Item("Addl1").ToString.Trim
                        Txt_Add2_05.Text = X_DS.Tables(0).Rows(0).Item("Addl2").ToString.Trim
                        Txt_Add3_05.Text = X_DS.Tables(0).Rows(0).Item("Addl3").ToString.Trim
                        Txt_Add4_05.Text = X_DS.Tables(0).Rows(0).Item("Addl4").ToString.Trim
                        Txt_Add5_05.Text = X_DS.Tables(0).Rows(0).Item("Addl5").ToString.Trim
                        Cbo_Zone_Master_05.SelectedValue = X_DS.Tables(0).Rows(0).Item("Zone_CD").ToString.Trim
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub Fill_Zone_Master(Cbo_Zone_Master As ComboBox)
        ' The data source is cleared before the shared filler rebinds the combo to the ZONE_MASTER
        ' list.
        Cbo_Zone_Master.DataSource = Nothing
        M_Proc_Fill_Combo_Box("ZONE_MASTER", Cbo_Zone_Master, 2, Nothing)
    End Sub

    ''' <summary>
    ''' Doubles every single quote so that the value can sit inside a quoted SQL string literal; an
    ''' empty string comes back empty.
    ''' </summary>
    Private Function X_Sql_Text(ByVal X_Value As String) As String
        Return X_Value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Gives the literal NULL for a Nothing or whitespace-only value; otherwise it returns the
    ''' value's ToString untrimmed and unquoted, so a selected value of 4 produces 4 in the insert.
    ''' </summary>
    Private Function X_Sql_Zone(ByVal X_Value As Object) As String
        If X_Value Is Nothing OrElse X_Value.ToString.Trim = "" Then Return "NULL"
        Return X_Value.ToString
    End Function

End Class
