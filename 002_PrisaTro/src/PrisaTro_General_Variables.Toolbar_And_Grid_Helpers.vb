' Shared WinForms helpers for data-entry screens: they switch toolbar buttons, detail fields and
' panel buttons between add, modify, delete and view modes, open an item lookup dialog, number and
' filter C1FlexGrid rows, copy grids to the clipboard, select combo entries by text, and run
' single SQL commands. Toolbar buttons are told apart only by their Tag strings ("ADD", "MODIFY",
' "DELETE", "VIEW", "HELP"), which the button factory at the end assigns, so the mode switcher and
' the status lookup depend on those exact tags. The grid filters keep the typed search text in a
' string the caller passes by reference, so the text persists from one key press to the next.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports ThinkSoftLib001.ThinkSoft
Imports System.Drawing.Printing
Partial Module PrisaTro_General_Variables
    ''' <summary>
    ''' Puts a screen into the mode named by X_Click_Action: the toolbar button for that mode is
    ''' disabled and the other buttons are enabled, then the detail fields and panel buttons are
    ''' locked or unlocked to match. An action other than the four known ones changes no toolbar
    ''' item and no detail field, and only the EXIT step at the end still runs.
    ''' </summary>
    Public Sub M_Proc_Set_ADD_MODIFY_DELETE_BUTTONS(ByVal X_Click_Action As String, ByRef X_TS As ToolStrip, ByRef X_Group_Box_Form_Detail As GroupBox, ByRef X_Flow_Panel As FlowLayoutPanel, ByVal X_After_Modify_Delete_View_Button As Boolean)

        ' When the flag is set, all the work is handed to
        ' M_Proc_Set_ADD_MODIFY_DELETE_BUTTONS_SUB01 and X_Click_Action is ignored.
        If X_After_Modify_Delete_View_Button = True Then
            M_Proc_Set_ADD_MODIFY_DELETE_BUTTONS_SUB01(X_TS, X_Group_Box_Form_Detail, X_Flow_Panel)
            Exit Sub
        End If

        ' Example for "MODIFY": the MODIFY item is disabled and ADD, DELETE, VIEW and HELP are
        ' enabled. For "ADD", both ADD and HELP end up disabled.
        For I = 0 To X_TS.Items.Count - 1

            If X_Click_Action = "ADD" Then
                If X_TS.Items(I).Tag = "ADD" Then
                    X_TS.Items(I).Enabled = False
                Else
                    X_TS.Items(I).Enabled = True
                End If

                ' This check runs after the enable step above, so in ADD mode it overrides that
                ' step and HELP stays disabled.
                If X_TS.Items(I).Tag = "HELP" Then
                    X_TS.Items(I).Enabled = False
                End If
            End If

            If X_Click_Action = "MODIFY" Then
                If X_TS.Items(I).Tag = "MODIFY" Then
                    X_TS.Items(I).Enabled = False
                Else
                    X_TS.Items(I).Enabled = True
                End If

                If X_TS.Items(I).Tag = "HELP" Then
                    X_TS.Items(I).Enabled = True
                End If
            End If

            If X_Click_Action = "DELETE" Then
                If X_TS.Items(I).Tag = "DELETE" Then
                    X_TS.Items(I).Enabled = False
                Else
                    X_TS.Items(I).Enabled = True
                End If

                If X_TS.Items(I).Tag = "HELP" Then
                    X_TS.Items(I).Enabled = True
                End If
            End If

            If X_Click_Action = "VIEW" Then
                If X_TS.Items(I).Tag = "VIEW" Then
                    X_TS.Items(I).Enabled = False
                Else
                    X_TS.Items(I).Enabled = True
                End If

                If X_TS.Items(I).Tag = "HELP" Then
                    X_TS.Items(I).Enabled = True
                End If
            End If


        Next


        ' In these three modes every data-entry control that sits directly in the group box is
        ' locked, together with every button in the flow panel. Controls nested inside other
        ' containers are not visited.
        If X_Click_Action = "MODIFY" Or X_Click_Action = "DELETE" Or X_Click_Action = "VIEW" Then

            For Each ctrl In X_Group_Box_Form_Detail.Controls
                If (TypeOf (ctrl) Is TextBox) Or
                   (TypeOf (ctrl) Is ComboBox) Or
                   (TypeOf (ctrl) Is NumericUpDown) Or
                   (TypeOf (ctrl) Is TabControl) Or
                    (TypeOf (ctrl) Is DateTimePicker) Then
                    ctrl.enabled = False
                End If
            Next

            For Each ctrl In X_Flow_Panel.Controls
                If (TypeOf (ctrl) Is Button) Then
                    ctrl.enabled = False
                End If
            Next

        End If

        ' ADD unlocks the same set of controls, but any flow-panel control whose Tag is "PRINT"
        ' (in any letter case) is disabled again afterwards.
        If X_Click_Action = "ADD" Then
            For Each ctrl In X_Group_Box_Form_Detail.Controls
                If (TypeOf (ctrl) Is TextBox) Or
                   (TypeOf (ctrl) Is ComboBox) Or
                   (TypeOf (ctrl) Is NumericUpDown) Or
                    (TypeOf (ctrl) Is TabControl) Or
                    (TypeOf (ctrl) Is DateTimePicker) Then
                    ctrl.enabled = True
                End If
            Next

            For Each ctrl In X_Flow_Panel.Controls
                If (TypeOf (ctrl) Is Button) Then
                    ctrl.enabled = True
                End If

                ' The Tag is read for every control in the panel, not only for buttons, so each
                ' control there is expected to carry a Tag.
                If ctrl.TAG.ToString.ToUpper = "PRINT" Then
                    ctrl.enabled = False
                End If
            Next
        End If

        ' Runs for every action, so the EXIT control is enabled whatever was locked above.
        For Each ctrl In X_Flow_Panel.Controls
            If ctrl.TAG.ToString.Trim = "EXIT" Then
                ctrl.enabled = True
            End If
        Next



    End Sub

    ''' <summary>
    ''' Shows a modal lookup list and returns whatever the help form yields once it closes. When
    ''' X_Sql_Str is blank, an item-master query is built from the filter text and the two flags;
    ''' otherwise X_Sql_Str is used exactly as given.
    ''' </summary>
    Public Function Proc_Item_Help(ByVal X_Sql_Str As String, ByVal X_Filter_Para As String, ByVal sender As Object, ByVal X_Help_Caption As String, ByVal X_Active_Item_Only As Boolean, ByVal X_FirstItem_Desc_Help As Boolean) As Array
        Dim T_Sql_Str As String

        If X_Sql_Str.Trim = "" Then
            ' Description mode lists Desc before Code and matches the filter against item_desc.
            ' Code mode lists Code first and matches against item_cd, yet both sort by
            ' description.
            If X_FirstItem_Desc_Help = True Then
                If X_Filter_Para.Trim <> "" Then
                    T_Sql_Str = "select item_desc as [Desc], item_cd as [Code]"
                    T_Sql_Str = T_Sql_Str & " from itmmast "
                    ' Single quotes in the filter are doubled so that they stay inside the SQL
                    ' literal. For example, filter "bolt" gives "where item_desc like '%bolt%'",
                    ' which is a contains match.
                    T_Sql_Str = T_Sql_Str & " where item_desc like '%" & X_Filter_Para.Trim.Replace("'", "''") & "%' "
                    If X_Active_Item_Only = True Then
                        ' Items are counted as active when Active_InActive holds either 'A' or
                        ' '1'.
                        T_Sql_Str = T_Sql_Str & " and Active_InActive in ('A','1')"
                    End If
                    T_Sql_Str = T_Sql_Str & " order by item_Desc "
                Else
                    T_Sql_Str = "select item_desc as [Desc],item_cd as [Code]"
                    T_Sql_Str = T_Sql_Str & " from itmmast"
                    If X_Active_Item_Only = True Then
                        T_Sql_Str = T_Sql_Str & " where Active_InActive in ('A','1')"
                    End If
                    T_Sql_Str = T_Sql_Str & " order by item_desc"
                End If

            Else
                If X_Filter_Para.Trim <> "" Then
                    T_Sql_Str = "select item_cd as [Code],item_desc as [Desc] "
                    T_Sql_Str = T_Sql_Str & " from itmmast"
                    T_Sql_Str = T_Sql_Str & " where item_cd like '%" & X_Filter_Para.Trim.Replace("'", "''") & "%' "
                    If X_Active_Item_Only = True Then
                        T_Sql_Str = T_Sql_Str & " and Active_InActive in ('A','1')"
                    End If
                    T_Sql_Str = T_Sql_Str & " order by item_Desc "
                Else
                    T_Sql_Str = "select item_cd as [Code]"
                    T_Sql_Str = T_Sql_Str & " ,item_desc as [Desc] "
                    T_Sql_Str = T_Sql_Str & " from itmmast "
                    If X_Active_Item_Only = True Then
                        T_Sql_Str = T_Sql_Str & " where Active_InActive in ('A','1')"
                    End If
                    T_Sql_Str = T_Sql_Str & " order by item_desc"
                End If
            End If

        Else
            T_Sql_Str = X_Sql_Str

        End If

        Dim T_HELP As Frm_Help
        Proc_Item_Help = Nothing

        ' sender is late-bound, so it must expose a Name property. Its trimmed name is passed to
        ' the help form along with the caption and the query.
        T_HELP = New Frm_Help(X_Help_Caption, T_Sql_Str, Nothing, Nothing, sender.Name.Trim, Nothing)
        T_HELP.StartPosition = FormStartPosition.CenterScreen
        ' ShowDialog blocks until the user closes the list. Only after that is Return_value read,
        ' and the form is then disposed.
        T_HELP.ShowDialog()

        Proc_Item_Help = T_HELP.Return_value()

        T_HELP.Dispose()

    End Function

    ''' <summary>
    ''' Looks for the toolbar button whose mode is current, meaning the ADD, MODIFY, DELETE or VIEW
    ''' button that is disabled. The function's own return variable serves as the loop variable, so
    ''' the loop stops on the first match and that item is returned. If the strip has no items, the
    ''' blank button created first is returned.
    ''' </summary>
    Public Function M_Proc_Get_Status_ToolStipButton(ByVal X_TS As ToolStrip) As ToolStripButton
        M_Proc_Get_Status_ToolStipButton = New ToolStripButton
        For Each M_Proc_Get_Status_ToolStipButton In X_TS.Items

            If M_Proc_Get_Status_ToolStipButton.Tag = "ADD" Then
                If M_Proc_Get_Status_ToolStipButton.Enabled = False Then
                    Exit For
                End If
            End If

            If M_Proc_Get_Status_ToolStipButton.Tag = "MODIFY" Then
                If M_Proc_Get_Status_ToolStipButton.Enabled = False Then
                    Exit For
                End If
            End If

            If M_Proc_Get_Status_ToolStipButton.Tag = "DELETE" Then
                If M_Proc_Get_Status_ToolStipButton.Enabled = False Then
                    Exit For
                End If
            End If

            If M_Proc_Get_Status_ToolStipButton.Tag = "VIEW" Then
                If M_Proc_Get_Status_ToolStipButton.Enabled = False Then
                    Exit For
                End If
            End If

        Next

    End Function


    ''' <summary>
    ''' Writes running serial numbers into column 0 of the visible data rows, starting below header
    ''' row 0. Hidden rows are skipped and keep their old value. For example, if row 2 of rows 1 to
    ''' 3 is hidden, rows 1 and 3 get 1 and 2.
    ''' </summary>
    Public Sub M_Proc_Set_SRNO_for_FG(ByRef X_Fg As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim T_SRNO As Int16 = 1
        For T_I As Int16 = 1 To X_Fg.Rows.Count - 1
            If X_Fg.Rows(T_I).Visible = True Then
                X_Fg(T_I, 0) = T_SRNO
                T_SRNO += 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the grid's link rows into a new DataTable, with X_ItemCd stamped on every row as
    ''' ITEM_CD. Grid columns 1, 3 and 5 supply the linked code, the conversion factor and the BOM
    ''' flag.
    ''' </summary>
    Public Function M_Proc_Add_FI_ITMMAST_LINK_IXBEVO_ITMMAST(ByVal X_ItemCd As String, ByVal fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST As C1.Win.C1FlexGrid.C1FlexGrid) As DataTable

        Dim T_Table As New DataTable("FI_ITMMAST_LINK_IXBEVO_ITMMAST")
        T_Table.Columns.Add("ITEM_CD", GetType(String))
        T_Table.Columns.Add("IXBEVO_ITEM_CD", GetType(String))
        T_Table.Columns.Add("CONVERSION_FACTOR", GetType(Double))
        T_Table.Columns.Add("Deduct_BOM_Y_N", GetType(String))

        ' The loop ends at Rows.Count - 2, so the last grid row is never read. It also stops at
        ' the first row whose column 1 is blank, so any rows after a gap are dropped.
        For T_I As Int16 = 1 To fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Rows.Count - 2
            If Convert.ToString(fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST(T_I, 1)).Trim <> "" Then
                Dim T_row As DataRow = T_Table.NewRow
                T_row("ITEM_CD") = X_ItemCd.Trim
                T_row("IXBEVO_ITEM_CD") = Convert.ToString(fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST(T_I, 1)).Trim
                ' An empty cell is stored as DBNull. Any other value is stored as trimmed text,
                ' which the Double column converts when assigned, so the cell text must parse as a
                ' number.
                T_row("CONVERSION_FACTOR") = If(fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST(T_I, 3) Is Nothing, CObj(DBNull.Value), fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST(T_I, 3).ToString.Trim)
                T_row("Deduct_BOM_Y_N") = Convert.ToString(fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST(T_I, 5)).Trim
                T_Table.Rows.Add(T_row)
            Else
                Exit For
            End If

        Next

        Return T_Table
    End Function

    ''' <summary>
    ''' Returns the trimmed text of one cell in a C1FlexGrid row, or "" when the cell holds Nothing.
    ''' </summary>
    Public Function M_Proc_C1_Get_data_From_Cell(ByVal fg1 As C1.Win.C1FlexGrid.Row, ByVal T_Col As Int32) As String
        If fg1(T_Col) Is Nothing = False Then
            M_Proc_C1_Get_data_From_Cell = fg1(T_Col).ToString.Trim
        Else
            M_Proc_C1_Get_data_From_Cell = ""
        End If
    End Function

    ''' <summary>
    ''' Selects the first item whose second field (index 1 of the item, for example a bound row's
    ''' second column) matches X_Text after trimming. If nothing matches, the current selection is
    ''' left as it is.
    ''' </summary>
    Public Sub M_Proc_Combo_Selected_Value_Against_Text(ByRef Cbo As ComboBox, ByVal X_Text As String)

        For I As Int16 = 0 To Cbo.Items.Count - 1
            ' The item is indexed late-bound, so every item must support an (1) index.
            If Cbo.Items(I)(1).ToString.Trim = X_Text.Trim Then
                Cbo.SelectedIndex = I
                Exit For

            End If
        Next


    End Sub

    ''' <summary>
    ''' Like the method above, but it compares each item's own ToString text instead of a field.
    ''' </summary>
    Public Sub M_Proc_Combo_Selected_Text(ByRef Cbo As ComboBox, ByVal X_Text As String)

        For I As Int16 = 0 To Cbo.Items.Count - 1
            If Cbo.Items(I).ToString.Trim = X_Text.Trim Then
                Cbo.SelectedIndex = I
                Exit For

            End If
        Next


    End Sub

    ''' <summary>
    ''' Runs one non-query statement, using OleDb when M_MS_Access_Database is set and SqlClient
    ''' otherwise. Both paths use the same BuildSQLConnectionString. Errors are not raised: the
    ''' exception message is returned through X_Error, which is "" on success, so callers must check
    ''' it.
    ''' </summary>
    Public Function ExecuteSQL(ByVal pSQl As String, ByRef X_Error As String) As Integer
        X_Error = ""
        If M_MS_Access_Database = True Then
            Dim myConnection As OleDbConnection = New OleDbConnection(BuildSQLConnectionString)
            Try
                myConnection.Open()

                Dim myCommand As OleDbCommand
                myCommand = New OleDbCommand(pSQl, myConnection)
                myCommand.ExecuteNonQuery()
                myCommand.Dispose()

            Catch ex As Exception
                X_Error = ex.Message

                ' Close up shop resources
            End Try
            ' Reached whether or not the statement failed, because the Catch block swallows the
            ' exception, so the connection is released in both cases.
            myConnection.Dispose()
        Else
            Dim myConnection As SqlConnection = New SqlConnection(BuildSQLConnectionString)
            Try
                myConnection.Open()

                Dim myCommand As SqlCommand
                myCommand = New SqlCommand(pSQl, myConnection)
                myCommand.ExecuteNonQuery()
                myCommand.Dispose()

            Catch ex As Exception
                X_Error = ex.Message

                ' Close up shop resources
            End Try
            myConnection.Dispose()

        End If


    End Function

    ''' <summary>
    ''' Same contract as ExecuteSQL (error text returned in X_Error), but it always connects through
    ''' OleDb whatever the database flag says.
    ''' </summary>
    Public Function ExecuteSQL_Backup01_02_2020(ByVal pSQl As String, ByRef X_Error As String) As Integer
        X_Error = ""
        Dim myConnection As OleDbConnection = New OleDbConnection(BuildSQLConnectionString)
        Try
            myConnection.Open()

            Dim myCommand As OleDbCommand
            myCommand = New OleDbCommand(pSQl, myConnection)
            myCommand.ExecuteNonQuery()
            myCommand.Dispose()

        Catch ex As Exception
            X_Error = ex.Message
        End Try

        ' Close up shop resources
        myConnection.Dispose()

    End Function

    ''' <summary>
    ''' Incremental search for a bound grid, called from a KeyPress handler. Each key edits the
    ''' search buffer, the label echoes it, and a RowFilter is put on the DefaultView of the grid's
    ''' DataTable. The DataSource must therefore be a DataTable.
    ''' </summary>
    Public Sub M_Proc_Grid_Filter(ByVal dgvSearch As C1.Win.C1FlexGrid.C1FlexGrid, ByRef e As System.Windows.Forms.KeyPressEventArgs, ByRef X_DG_Chractor As String, ByRef LBL_DISPALY As Label, ByVal X_Search_Type As String)

        Dim X_Colname As String
        Dim X_Col As Int16
        Dim X_Sting As Boolean

        X_Col = 0

        X_Col = dgvSearch.Col

        X_Colname = dgvSearch.Cols(X_Col).Name.ToString

        LBL_DISPALY.BackColor = Color.Black
        ' Backspace removes the last character, and any other key is appended as typed. Because
        ' X_DG_Chractor is ByRef, the caller's copy of the buffer is updated.
        If e.KeyChar = vbBack Then
            If X_DG_Chractor.Trim.Length > 0 Then
                X_DG_Chractor = Mid(X_DG_Chractor, 1, X_DG_Chractor.Length - 1)
            End If
        Else
            X_DG_Chractor = X_DG_Chractor & e.KeyChar.ToString()
        End If

        LBL_DISPALY.Text = X_DG_Chractor.ToString.Trim


        Dim dt As DataTable = dgvSearch.DataSource
        Dim dv As DataView = dt.DefaultView

        If X_DG_Chractor.Length = 0 Then
            dv.RowFilter = ""
        Else
            ' With no data rows and an empty label, the filter is cleared instead of being built.
            If dgvSearch.Rows.Count <= 1 And LBL_DISPALY.Text.Length = 0 Then
                dv.RowFilter = ""
            Else

                Try
                    ' When the current column is 0, the column name read earlier is kept and
                    ' X_Sting stays False, so the >= comparison below is used for that column.
                    If dgvSearch.Col > 0 Then
                        X_Colname = dgvSearch.Cols(dgvSearch.Col).Name.ToString
                        If dgvSearch.Cols(dgvSearch.Col).DataType.ToString = "System.String" Then
                            X_Sting = True
                        Else
                            X_Sting = False
                        End If
                    End If
                    If X_Colname <> "" Then
                        If LBL_DISPALY.Text.Trim = "" Then
                            dv.RowFilter = ""
                        Else
                            If X_Sting = True Then
                                ' String columns use LIKE. "Global" searches for the text anywhere
                                ' in the value, and any other type matches the start only. For
                                ' example, typing "ab" in Global mode on column Name gives "[Name]
                                ' like '*ab*'".
                                If X_Search_Type = "Global" Then
                                    dv.RowFilter = "[" & X_Colname & "] like '*" & LBL_DISPALY.Text.Trim & "*'"
                                Else
                                    dv.RowFilter = "[" & X_Colname & "] like '" & LBL_DISPALY.Text.Trim & "*'"
                                End If
                            Else

                                ' Non-string columns keep rows whose value is at least the typed
                                ' text. For example, "50" on a Qty column gives "Qty >=50".
                                dv.RowFilter = X_Colname & " >=" & LBL_DISPALY.Text.Trim
                            End If
                        End If
                    End If

                    ' If only the header row is left, nothing matched, and the label turns red to
                    ' show this.
                    If dgvSearch.Rows.Count = 1 And LBL_DISPALY.Text.Length > 0 Then
                        LBL_DISPALY.BackColor = Color.Red
                    End If


                Catch ex As Exception
                    LBL_DISPALY.BackColor = Color.Red
                End Try
            End If
        End If

        ' After filtering, column 0 is renumbered with each row's grid index, so the serial
        ' numbers stay continuous across the rows that remain.
        For I As Int16 = dgvSearch.Rows.Fixed To dgvSearch.Rows.Count - 1
            dgvSearch(I, 0) = I

        Next
    End Sub

    ''' <summary>
    ''' Copies the whole grid, headers included, to the clipboard as the selection's clip text. It
    ''' then reduces the selection to the top-left cell and confirms with a message box.
    ''' </summary>
    Public Sub M_Proc_C1FlexGrid_To_Clipboard_HELP(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        If fg.Rows.Count = 0 Then
            MsgBox("No record found to copy..........!", MsgBoxStyle.Information, M_MsgBox_Title)
        Else
            fg.Select(0, 0, fg.Rows.Count - 1, fg.Cols.Count - 1, False)
            Clipboard.SetText(fg.Selection.Clip)
            fg.Select(0, 0, 0, 0, True)
            MsgBox("SucceFully Copied......!", MsgBoxStyle.Information, M_MsgBox_Title)
        End If
    End Sub

    ''' <summary>
    ''' Same incremental search as M_Proc_Grid_Filter, with two differences: column 0 is also
    ''' treated as a searchable column, so its string type is detected, and column 0 is not
    ''' renumbered afterwards.
    ''' </summary>
    Public Sub M_Proc_Grid_Filter_Report(ByVal dgvSearch As C1.Win.C1FlexGrid.C1FlexGrid, ByRef e As System.Windows.Forms.KeyPressEventArgs, ByRef X_DG_Chractor As String, ByRef LBL_DISPALY As Label, ByVal X_Search_Type As String)

        Dim X_Colname As String
        Dim X_Col As Int16
        Dim X_Sting As Boolean

        X_Col = 0

        X_Col = dgvSearch.Col

        X_Colname = dgvSearch.Cols(X_Col).Name.ToString

        LBL_DISPALY.BackColor = Color.Black
        If e.KeyChar = vbBack Then
            If X_DG_Chractor.Trim.Length > 0 Then
                X_DG_Chractor = Mid(X_DG_Chractor, 1, X_DG_Chractor.Length - 1)
            End If
        Else
            X_DG_Chractor = X_DG_Chractor & e.KeyChar.ToString()
        End If

        LBL_DISPALY.Text = X_DG_Chractor.ToString.Trim


        Dim dt As DataTable = dgvSearch.DataSource
        Dim dv As DataView = dt.DefaultView

        If X_DG_Chractor.Length = 0 Then
            dv.RowFilter = ""
        Else
            If dgvSearch.Rows.Count <= 1 And LBL_DISPALY.Text.Length = 0 Then
                dv.RowFilter = ""
            Else

                Try
                    If dgvSearch.Col >= 0 Then
                        X_Colname = dgvSearch.Cols(dgvSearch.Col).Name.ToString
                        If dgvSearch.Cols(dgvSearch.Col).DataType.ToString = "System.String" Then
                            X_Sting = True
                        Else
                            X_Sting = False
                        End If
                    End If
                    If X_Colname <> "" Then
                        If LBL_DISPALY.Text.Trim = "" Then
                            dv.RowFilter = ""
                        Else
                            If X_Sting = True Then
                                If X_Search_Type = "Global" Then
                                    dv.RowFilter = "[" & X_Colname & "] like '*" & LBL_DISPALY.Text.Trim & "*'"
                                Else
                                    dv.RowFilter = "[" & X_Colname & "] like '" & LBL_DISPALY.Text.Trim & "*'"
                                End If
                            Else

                                dv.RowFilter = X_Colname & " >=" & LBL_DISPALY.Text.Trim
                            End If
                        End If
                    End If

                    If dgvSearch.Rows.Count = 1 And LBL_DISPALY.Text.Length > 0 Then
                        LBL_DISPALY.BackColor = Color.Red
                    End If


                Catch ex As Exception
                    LBL_DISPALY.BackColor = Color.Red
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as M_Proc_C1FlexGrid_To_Clipboard_HELP: selects all cells, copies the clip
    ''' text, resets the selection and confirms.
    ''' </summary>
    Public Sub M_Proc_C1FlexGrid_To_Clipboard(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid)
        If fg.Rows.Count = 0 Then
            MsgBox("No record found to copy..........!", MsgBoxStyle.Information, M_MsgBox_Title)
        Else
            fg.Select(0, 0, fg.Rows.Count - 1, fg.Cols.Count - 1, False)
            Clipboard.SetText(fg.Selection.Clip)
            fg.Select(0, 0, 0, 0, True)
            MsgBox("SucceFully Copied......!", MsgBoxStyle.Information, M_MsgBox_Title)
        End If
    End Sub

    ''' <summary>
    ''' Builds a toolbar button that shows only its image. The Tag given here is what the mode
    ''' switcher and the status lookup later match on. The Windows logo icon is the default image
    ''' and is replaced by an ImageList picture when the tag is one of the five known modes.
    ''' </summary>
    Private Function M_Proc_TS_Menu_Generate_SUB01(ByVal X_Name As String, ByVal X_text As String, ByVal X_Tag As String, ByVal X_ToolTipText As String) As ToolStripButton
        M_Proc_TS_Menu_Generate_SUB01 = New ToolStripButton
        M_Proc_TS_Menu_Generate_SUB01.Name = X_Name
        M_Proc_TS_Menu_Generate_SUB01.Tag = X_Tag
        M_Proc_TS_Menu_Generate_SUB01.ToolTipText = X_ToolTipText
        M_Proc_TS_Menu_Generate_SUB01.Text = X_text
        M_Proc_TS_Menu_Generate_SUB01.DisplayStyle = ToolStripItemDisplayStyle.Image
        M_Proc_TS_Menu_Generate_SUB01.Image = SystemIcons.WinLogo.ToBitmap
        M_Proc_TS_Menu_Generate_SUB01.ImageAlign = ContentAlignment.MiddleCenter
        M_Proc_TS_Menu_Generate_SUB01.ImageScaling = ToolStripItemImageScaling.SizeToFit


        If X_Tag = "ADD" Then
            M_Proc_TS_Menu_Generate_SUB01.Image = M_Frm_Image.ImageList1.Images(M_Frm_Image.ImageList1.Images.IndexOfKey("new1.jpg"))
            M_Proc_TS_Menu_Generate_SUB01.ImageTransparentColor = Color.Transparent
        End If
        If X_Tag = "DELETE" Then
            M_Proc_TS_Menu_Generate_SUB01.Image = M_Frm_Image.ImageList1.Images(M_Frm_Image.ImageList1.Images.IndexOfKey("delete.jpg"))
            M_Proc_TS_Menu_Generate_SUB01.ImageTransparentColor = Color.Transparent
        End If
        If X_Tag = "MODIFY" Then
            M_Proc_TS_Menu_Generate_SUB01.Image = M_Frm_Image.ImageList1.Images(M_Frm_Image.ImageList1.Images.IndexOfKey("MODIFY.jpg"))
            M_Proc_TS_Menu_Generate_SUB01.ImageTransparentColor = Color.Transparent
        End If
        If X_Tag = "VIEW" Then
            M_Proc_TS_Menu_Generate_SUB01.Image = M_Frm_Image.ImageList1.Images(M_Frm_Image.ImageList1.Images.IndexOfKey("VIEW.jpg"))
            M_Proc_TS_Menu_Generate_SUB01.ImageTransparentColor = Color.Transparent
        End If
        If X_Tag = "HELP" Then
            ' HELP fetches its image by key directly, while the other tags look up the key's index
            ' first. Both ways select the image by its key name.
            M_Proc_TS_Menu_Generate_SUB01.Image = M_Frm_Image.ImageList1.Images("help.jpg")
            M_Proc_TS_Menu_Generate_SUB01.ImageScaling = ToolStripItemImageScaling.SizeToFit
            M_Proc_TS_Menu_Generate_SUB01.ImageTransparentColor = Color.Transparent
        End If

    End Function

End Module
