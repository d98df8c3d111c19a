' Shared form helpers. They run SQL through OLE DB into a DataSet, and build connection strings
' for SQL Server or an Access file depending on M_MS_Access_Database. They walk control trees
' recursively to scale sizes and fonts by the global ratio values or to swap captions from a
' rights table. A toolbar builder reads a rights string from the database and adds one button per
' enabled position. Key and focus handlers, attached elsewhere as event handlers, turn Enter and
' Escape into Tab and Shift+Tab and recolour the focused control.
Imports ThinkSoftLib001
Imports System.Drawing.Printing
Imports Newtonsoft.Json


Partial Module PrisaTro_General_Variables


    ''' <summary>
    ''' Returns a DataSet whose table is named RS, or Nothing after showing the error in a dialog;
    ''' X_Error_Message is cleared first so callers can test it for blank to detect success.
    ''' </summary>
    Public Function GetDataSet_Backup01_02_2020(ByVal pSQLCommand As String,
                                      ByRef X_Error_Message As String, Optional X_NameSpace As String = "") As DataSet

        Dim m_FinalSQLcommand As String = ""

        ' Every double-quote character is stripped before the command runs, so any text relying on
        ' double-quoted identifiers or literals is changed.
        m_FinalSQLcommand = Replace(pSQLCommand, ChrW(34), "")

        X_Error_Message = ""
        ' A blank namespace falls back to DS, which becomes the DataSet's name.
        If X_NameSpace.Trim = "" Then
            X_NameSpace = "DS"
        End If
        Dim ds As New DataSet(X_NameSpace)

        Dim strCon As String = BuildSQLConnectionString_OLEDB()


        Dim da As New OleDb.OleDbDataAdapter(m_FinalSQLcommand, strCon)
        da.SelectCommand.CommandTimeout = M_Connection_Time_Out

        If Not IsNothing(da) Then
            Try
                ' Filling can throw for bad SQL, a timeout or an unreachable server; each case
                ' lands in the Catch below.
                da.Fill(ds, "RS")
            Catch ex As Exception
                X_Error_Message = ex.Message.Trim

                Dim mf1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                mf1.ShowDialog()
                mf1.Dispose()
                ' The unstripped command is written to debug output so the failing text can be
                ' compared with what actually ran.
                Debug.WriteLine(pSQLCommand)

                Return Nothing
            Finally

            End Try
        End If

        da.Dispose()

        Return ds
    End Function
    ''' <summary>
    ''' Scales the form by the height and width ratios, then centres it using the scaled size, so
    ''' the order matters; a 400-high form with ratio 1.5 becomes 600, and on a 1080 screen its Top
    ''' becomes (1080-600)/2 = 240.
    ''' </summary>
    Public Sub Resize_Form(ByVal X_Form As Form)

        X_Form.Height *= M_Form_Ratio_Height
        X_Form.Width *= M_Form_Ratio_Width
        Proc_Form_Resizing(X_Form)

        X_Form.Top = (M_Screen_Height - X_Form.Height) / 2
        X_Form.Left = (M_Screen_Width - X_Form.Width) / 2
    End Sub
    ''' <summary>
    ''' Recursively sets the Text of each control whose Tag is a positive number to the non-blank
    ''' Right_name of the row with a matching Right_ID; Tag 12 and a row (12, 'Save') make the
    ''' control show 'Save'. A zero, non-numeric or missing Tag leaves the text alone, and if
    ''' several rows match, the last non-blank one wins.
    ''' </summary>
    Public Sub M_Proc_Second_Language_Change(ByVal X_Form As Control, ByVal X_Ds As DataSet)
        Dim m_Control As Control

        For Each m_Control In X_Form.Controls

            ' Errors for one control, such as a missing table or column, are skipped so the walk
            ' goes on to the next control.
            On Error Resume Next

            If m_Control.Tag IsNot Nothing Then
                If Val(m_Control.Tag.ToString.Trim) > 0 Then
                    For I = 0 To X_Ds.Tables(0).Rows.Count - 1
                        If Val(m_Control.Tag.ToString.Trim) = Val(X_Ds.Tables(0).Rows(I)("Right_ID").ToString.Trim) Then
                            If X_Ds.Tables(0).Rows(I)("Right_name").ToString.Trim <> "" Then
                                m_Control.Text = X_Ds.Tables(0).Rows(I)("Right_name").ToString.Trim
                            End If
                        End If
                    Next
                End If
            End If

            ' Recursion reaches controls nested inside panels, group boxes and tab pages.
            Call M_Proc_Second_Language_Change(m_Control, X_Ds)

            On Error GoTo 0
        Next

    End Sub
    ''' <summary>
    ''' Walks a container's children recursively, hooking GotFocus on text, numeric and combo
    ''' inputs, applying the shared combo and checkbox styles, and multiplying size, position and
    ''' font size by the global ratios. When the argument itself is a Form it returns at once
    ''' without touching any child.
    ''' </summary>
    Public Sub Proc_Form_Resizing(ByRef X_Form As Control)
        Dim m_Control As Control
        Dim m_fontsize As Single
        If TypeOf X_Form Is Form Then
            Dim m_Form As Form = X_Form
            Exit Sub
        End If


        For Each m_Control In X_Form.Controls

            On Error Resume Next

            If m_Control.GetType() Is GetType(TextBox) Or m_Control.GetType() Is GetType(NumericUpDown) Or m_Control.GetType() Is GetType(ComboBox) Or m_Control.GetType() Is GetType(C1.Win.C1List.C1Combo) Then
                ' The handler is added each time this runs, so processing the same container twice
                ' attaches M_Proc_Last_Activated_Object twice.
                AddHandler m_Control.GotFocus, AddressOf M_Proc_Last_Activated_Object
            End If

            If m_Control.GetType() Is GetType(Label) Then
                m_Control.Refresh()
            End If

            If m_Control.GetType() Is GetType(ComboBox) Then
                m_Control.Font = M_IXBEVO_FONT_COMBO_001
                m_Control.BackColor = M_IXBEVO_COLOR_COMBO_BACK
            End If

            If m_Control.GetType() Is GetType(C1.Win.C1List.C1Combo) Then
                m_Control.Font = M_IXBEVO_FONT_COMBO_001
                m_Control.BackColor = M_IXBEVO_COLOR_COMBO_BACK
            End If
            If m_Control.GetType() Is GetType(CheckBox) Then
                m_Control.Font = M_IXBEVO_FONT_CHECK_BOX_001
            End If

            If m_Control.GetType() Is GetType(ToolStrip) Then
                m_Control.BackColor = Color.SkyBlue
                m_Control.BackColor = Color.White
            End If

            ' Scaling is applied in place, so repeating it compounds: with a width ratio of 1.25 a
            ' 100-wide control becomes 125, then 156 on a second pass.
            m_Control.Width *= M_Form_Ratio_Width
            m_Control.Height *= M_Form_Ratio_Height
            If m_Control.GetType IsNot GetType(Form) Then
                m_Control.Top *= M_Form_Ratio_Height
                m_Control.Left *= M_Form_Ratio_Width
            End If
            ' Font size is read-only, so a new Font is built with the same name and style; 8.25
            ' with a ratio of 1.2 becomes 9.9.
            With m_Control.Font
                m_fontsize = .Size
                m_fontsize *= M_Form_Ratio_Font_Size
                m_Control.Font = New Font(.Name, m_fontsize, .Style)
            End With

            If TypeOf m_Control Is ThinkSoftLib001.ThinkSoftLib001 Then
                Dim xx As New ThinkSoftLib001.ThinkSoftLib001
                xx = m_Control
                m_Control = xx
            End If
            Call Proc_Form_Resizing(m_Control)

            On Error GoTo 0
        Next

    End Sub
    ''' <summary>
    ''' Serialises every table of the DataSet as XML without schema information.
    ''' </summary>
    Public Function M_Proc_DataTable_XML(X_DataSet As DataSet) As String

        Return X_DataSet.GetXml()

    End Function
    ''' <summary>
    ''' Gives a SqlClient string with server, catalog, user and password unless M_MS_Access_Database
    ''' is set, in which case it gives a Jet 4.0 OLE DB string for the Access file and its database
    ''' password.
    ''' </summary>
    Public Function BuildSQLConnectionString()
        If M_MS_Access_Database = False Then
            Dim m_strCon_Builder As New Data.SqlClient.SqlConnectionStringBuilder()
            If M_SQL_Password = "POLICY002" Then
                M_SQL_Password = "YOUR_SQL_PASSWORD"
            End If
            m_strCon_Builder.ConnectionString = "Data Source=" + M_IXBEVO_SQL_SERVER_NAME + ";Initial Catalog=" + M_IXBEVO_SQL_DB_NAME
            m_strCon_Builder.Add("User ID", M_SQL_User)
            m_strCon_Builder.Add("Password", M_SQL_Password)
            Return m_strCon_Builder.ConnectionString
        End If

        Dim m_strCon_Builder_Access As New OleDb.OleDbConnectionStringBuilder()
        m_strCon_Builder_Access.ConnectionString = "Data Source=" + M_IXBEVO_DB_Path_For_access
        m_strCon_Builder_Access.Add("Provider", "Microsoft.Jet.Oledb.4.0")
        m_strCon_Builder_Access.Add("Jet OLEDB:Database Password", M_ACCESS_Password)
        Return m_strCon_Builder_Access.ConnectionString

    End Function
    ''' <summary>
    ''' Same choice as above, but the SQL Server branch uses the SQLOLEDB provider and appends
    ''' M_Connection_Time_Out, producing a string an OleDbDataAdapter can open.
    ''' </summary>
    Public Function BuildSQLConnectionString_OLEDB()
        If M_MS_Access_Database = False Then
            Dim m_strCon_Builder As New System.Data.OleDb.OleDbConnectionStringBuilder()
            m_strCon_Builder.ConnectionString = "Provider=SQLOLEDB;Server=" + M_IXBEVO_SQL_SERVER_NAME + "; Database=" + M_IXBEVO_SQL_DB_NAME + "; User ID=" + M_SQL_User + "; Password=" + M_SQL_Password + ";Extended Properties=Connect Timeout=" & M_Connection_Time_Out

            Return m_strCon_Builder.ConnectionString
        End If
        Dim m_strCon_Builder_Access As New OleDb.OleDbConnectionStringBuilder()
        m_strCon_Builder_Access.ConnectionString = "Data Source=" + M_IXBEVO_DB_Path_For_access
        m_strCon_Builder_Access.Add("Provider", "Microsoft.Jet.Oledb.4.0")
        m_strCon_Builder_Access.Add("Jet OLEDB:Database Password", M_ACCESS_Password)
        Return m_strCon_Builder_Access.ConnectionString


    End Function

    ''' <summary>
    ''' Builds exactly the same strings as BuildSQLConnectionString_OLEDB.
    ''' </summary>
    Public Function BuildSQLConnectionString_Backp01_02_2020()
        If M_MS_Access_Database = False Then
            Dim m_strCon_Builder As New System.Data.OleDb.OleDbConnectionStringBuilder()
            m_strCon_Builder.ConnectionString = "Provider=SQLOLEDB;Server=" + M_IXBEVO_SQL_SERVER_NAME + "; Database=" + M_IXBEVO_SQL_DB_NAME + "; User ID=" + M_SQL_User + "; Password=" + M_SQL_Password + ";Extended Properties=Connect Timeout=" & M_Connection_Time_Out

            Return m_strCon_Builder.ConnectionString
        End If
        Dim m_strCon_Builder_Access As New OleDb.OleDbConnectionStringBuilder()
        m_strCon_Builder_Access.ConnectionString = "Data Source=" + M_IXBEVO_DB_Path_For_access
        m_strCon_Builder_Access.Add("Provider", "Microsoft.Jet.Oledb.4.0")
        m_strCon_Builder_Access.Add("Jet OLEDB:Database Password", M_ACCESS_Password)
        Return m_strCon_Builder_Access.ConnectionString


    End Function
    Public Sub Proc_Form_Resizing_LABLE(ByRef X_LABEL As Label)
        X_LABEL.TextAlign = ContentAlignment.MiddleLeft

    End Sub
    ''' <summary>
    ''' Rebuilds the toolbar from Rights_level, read as flag characters: position 1 enables Add, 2
    ''' Modify, 3 Delete, 4 View. For example, '1011' gives Add, Delete and View, plus Help. Menu
    ''' 1009 and calls from the POS skip the lookup and use '11111', granting all four.
    ''' </summary>
    Public Sub M_Proc_TS_Menu_Generate(ByVal X_User_Name As String, ByVal X_Menu_Name As String, ByRef X_TS_Menu As ToolStrip, ByVal X_Call_FROM_POS As Boolean)
        X_TS_Menu.Items.Clear()

        Dim m_SQLSTR_Proj As String = ""
        Dim m_Ds As New DataSet
        Dim m_Error_Str As String = ""

        If X_Menu_Name <> "1009" Then
            m_SQLSTR_Proj = "select Rights_level from tbl_pr_menu_User_Access "
            ' Single quotes in both names are doubled so they stay inside the SQL literals.
            m_SQLSTR_Proj = m_SQLSTR_Proj + " where menu_name = '" + Replace(X_Menu_Name.Trim, "'", "''") + "' "
            m_SQLSTR_Proj = m_SQLSTR_Proj + " and user_name='" + Replace(X_User_Name.Trim, "'", "''") + "'"
        Else
            m_SQLSTR_Proj = "select '11111'"
        End If

        ''22/09/2011 for Pos
        If X_Call_FROM_POS = True Then
            m_SQLSTR_Proj = "select '11111'"
        End If

        m_Ds = GetDataSet(m_SQLSTR_Proj, m_Error_Str, "", True)
        ' A query error or a user with no row for this menu leaves the toolbar empty, since it was
        ' cleared at the start.
        If m_Error_Str.Trim <> "" Then
            Exit Sub
        End If

        If m_Ds.Tables(0).Rows.Count = 0 Then
            Exit Sub

        End If
        If Mid(m_Ds.Tables(0).Rows(0).Item(0).ToString.Trim, 1, 1) = "1" Then    ''            Add Record
            X_TS_Menu.Items.Add(M_Proc_TS_Menu_Generate_SUB01("TL_ADD", "ADD", "ADD", "Add New Data"))
        End If
        If Mid(m_Ds.Tables(0).Rows(0).Item(0).ToString.Trim, 2, 1) = "1" Then    ''            Modify Record
            X_TS_Menu.Items.Add(M_Proc_TS_Menu_Generate_SUB01("TL_MODIFY", "MODIFY", "MODIFY", "Modify Existing Data"))
        End If
        If Mid(m_Ds.Tables(0).Rows(0).Item(0).ToString.Trim, 3, 1) = "1" Then    ''            Delete Record
            X_TS_Menu.Items.Add(M_Proc_TS_Menu_Generate_SUB01("TL_DELETE", "DELETE", "DELETE", "Delete Existing Data"))
        End If

        If Mid(m_Ds.Tables(0).Rows(0).Item(0).ToString.Trim, 4, 1) = "1" Then    ''            View Record
            X_TS_Menu.Items.Add(M_Proc_TS_Menu_Generate_SUB01("TL_VIEW", "VIEW", "VIEW", "Viewing Existing Data"))
        End If

        ''                        Help Button shown if at least Modify/Delete/View
        For I As Short = 0 To X_TS_Menu.Items.Count - 1
            ' Exit For keeps Help to one button when several of these are present; Add alone never
            ' adds Help.
            If X_TS_Menu.Items.Item(I).Tag = "MODIFY" Or X_TS_Menu.Items.Item(I).Tag = "DELETE" Or X_TS_Menu.Items.Item(I).Tag = "VIEW" Then
                X_TS_Menu.Items.Add(M_Proc_TS_Menu_Generate_SUB01("TL_HELP", "HELP", "HELP", "Help for Existing Data"))
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' KeyPress handler: Enter moves focus forward and Escape moves it back by sending Tab or
    ''' Shift+Tab to the active window; other keys pass through untouched.
    ''' </summary>
    Public Sub XX_SEND_KEY(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = vbCr Then
            Call Next_Tab_Key("")
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            Call Previous_Tab_Key("")
        Else
        End If
    End Sub
    ''' <summary>
    ''' KeyDown counterpart for DateTimePicker, which compares KeyCode instead of KeyChar.
    ''' </summary>
    Public Sub XX_SEND_KEY_DateTimePicker(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Call Next_Tab_Key("")
        ElseIf e.KeyCode = Keys.Escape Then
            Call Previous_Tab_Key("")
        Else
        End If
    End Sub
    ''' <summary>
    ''' Only a blank argument sends the keystroke; every caller in this module passes an empty
    ''' string.
    ''' </summary>
    Public Sub Next_Tab_Key(ByVal x As String)
        If x.Trim = "" Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Public Sub Previous_Tab_Key(ByVal x As String)
        If x.Trim = "" Then
            SendKeys.Send("+{TAB}")
        End If
    End Sub
    Public Sub M_Proc_Got_Focus_Event(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Late-bound, so it works on any sender with a BackColor property; the lost-focus handler
        ' resets to White, not to the control's previous colour.
        sender.backcolor = M_Got_Focus_Color
    End Sub
    Public Sub M_Proc_Lost_Focus_Event(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.backcolor = Color.White
    End Sub


End Module
