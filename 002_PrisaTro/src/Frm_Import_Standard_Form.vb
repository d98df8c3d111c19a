''' <summary>
''' Builds an editable grid from a column spec string and fills it from tab-separated clipboard
''' text, such as cells copied from a spreadsheet, or from stored sample text. The caller reads the
''' grid and X_Retutn_Value after the form hides. The constructor loads database settings from
''' POS.ini before building the grid. The grid styling step reads the company decimal setting
''' through GetDataSet and BuildSQLConnectionString, and both of those depend on the settings
''' fields. The exit and import buttons only set the flag and hide the form, so the instance and its
''' pasted data stay readable. Both paste buttons and the sample button use the same parser,
''' Paste_Clipboard_Into_Grid.
''' </summary>
Public Class Frm_Import_Standard_Form
    ''' <summary>
    ''' Initial_Load_Screen and both exit buttons set this to False, and both import buttons set it
    ''' to True; it is the only signal telling the caller which choice was made.
    ''' </summary>
    Public X_Retutn_Value As Boolean
    ''' <summary>
    ''' Holds the raw column spec exactly as given to the constructor, and is assigned only after
    ''' the grid columns have been built from it.
    ''' </summary>
    Public XX_Grid_Columns As String = ""
    ''' <summary>
    ''' Limits Resize_Form to the first Load event.
    ''' </summary>
    Private X_First_Time_Load As Boolean = True
    ''' <summary>
    ''' Text that the sample button places on the clipboard; it must not be Nothing, because that
    ''' handler calls Trim on it.
    ''' </summary>
    Private XX_Sample_Data As String
    ' If you wnat read IXBEVO Data base table then Define this following string
    Private XX_IXBEVO_SQL_SERVER_NAME As String = ""
    Private XX_IXBEVO_SQL_DB_NAME As String = ""
    Private XX_SQL_USER As String = ""
    Private XX_SQL_Password As String = ""
    ''' <summary>
    ''' Value of the TYPE OF DATABASE line in POS.ini, uppercased.
    ''' </summary>
    Private XX_TTYPE_OF_DB As String = ""
    ''' <summary>
    ''' The order matters here: fg1 exists only after InitializeComponent, and the settings must be
    ''' loaded before Initial_Load_Screen styles the grid through a database query. X_Grid_Columns
    ''' is a list split on ";", with a type suffix on each entry, e.g. "Item:C;Qty:N:D3;Bill
    ''' Date:D".
    ''' </summary>
    Public Sub New(X_Form_Caption As String, X_Grid_Columns As String, X_Sample_Data As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' IO.File.Open throws if POS.ini is missing from the startup folder, so construction fails
        ' in that case.
        Get_Database_Server_Data()
        ' Add any initialization after the InitializeComponent() call.
        XX_Sample_Data = X_Sample_Data
        Dim XX_Columns As String = "Grp Name:C;Grp Full Name:C"
        Me.Text = X_Form_Caption.Trim
        Initial_Load_Screen(X_Grid_Columns)
        XX_Grid_Columns = X_Grid_Columns
    End Sub

    Private Sub fg1_Click(sender As Object, e As EventArgs) Handles fg1.Click

    End Sub
    ''' <summary>
    ''' Adds one grid column per spec entry. The suffixes are tested in a fixed order: ":C" makes a
    ''' string column, ":N" makes a Double column, ":D" alone makes a DateTime column, and no suffix
    ''' makes a string column whose name is the whole entry. Because ":N" is tested before ":D",
    ''' "Qty:N:D3" is numeric and its ":D3" is a digit count, not a date marker.
    ''' </summary>
    Private Sub Initial_Load_Screen(X_Grid_Columns As String)
        Dim XX_Visibility As String = ""
        ' Passing False skips the serial-number column and the row banding.
        M_Proc_Fg_Beautification(fg1, False)
        Me.X_Retutn_Value = False
        fg1.Cols.Count = 0
        ' Rows are preallocated because pasting writes into rows by index and never adds rows; row
        ' 0 holds the captions.
        fg1.Rows.Count = 25000
        Dim XX_Grid_Column() As String = X_Grid_Columns.Split(";")
        Dim XX_Row As Integer
        Dim XX_Column_For_DataType(,) As String
        Dim XX_Current_Column_Datatype As String = ""

        Dim XX_Column_Name As String = ""

        For XX_Current_Column_Ctr As Int16 = 0 To UBound(XX_Grid_Column)

            ' InStr finds the suffix anywhere in the entry, so ":C" also wins over any ":N" or
            ' ":D" in the same entry.
            If InStr(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":C") > 0 Then
                fg1.Cols.Count += 1
                XX_Current_Column_Datatype = "System.String"
                XX_Column_Name = Replace(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":C", "")
                XX_Column_Name = Replace(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":D", "")
                fg1.Cols(fg1.Cols.Count - 1).Name = Replace(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":C", "")
                fg1.Cols(fg1.Cols.Count - 1).Caption = Replace(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":C", "")
                fg1.Cols(fg1.Cols.Count - 1).AllowEditing = True
                fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)

            ElseIf InStr(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":N") > 0 Then
                fg1.Cols.Count += 1

                XX_Current_Column_Datatype = "System.Double"
                fg1.Cols(fg1.Cols.Count - 1).Name = Replace(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":N", "")
                fg1.Cols(fg1.Cols.Count - 1).Caption = Replace(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":N", "")
                fg1.Cols(fg1.Cols.Count - 1).AllowEditing = True
                fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Double)
                If (XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim) = "Conversion Factor" Then

                Else

                End If
                ' Default of two decimals, which the ":D3" or ":D4" handling below may replace.
                fg1.Cols(fg1.Cols.Count - 1).Format = "#######.00"
                ' Trace for "Qty:N:D3": the name is first "Qty:D3". Splitting on ":" gives "Qty",
                ' "N" and "D3". The piece "D3" contains D, so ":D3" is stripped, leaving "Qty",
                ' and CDbl("3") selects the three-decimal format. Any piece containing a capital D
                ' goes through CDbl, so the name part must not contain one.
                If InStr(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":D") > 0 Then
                    Dim XX_1() As String
                    XX_1 = Split(XX_Grid_Column(XX_Current_Column_Ctr), ":")
                    For XX_Col_Counter As Int16 = 0 To UBound(XX_1)
                        If InStr(XX_1(XX_Col_Counter).Trim, "D") > 0 Then
                            fg1.Cols(fg1.Cols.Count - 1).Name = Replace(fg1.Cols(fg1.Cols.Count - 1).Name.ToString.Trim, ":" + XX_1(XX_Col_Counter).Trim, "")
                            fg1.Cols(fg1.Cols.Count - 1).Caption = Replace(fg1.Cols(fg1.Cols.Count - 1).Caption.ToString.Trim, ":" + XX_1(XX_Col_Counter).Trim, "")
                            ' Only 3 and 4 change the format; any other digit count keeps
                            ' "#######.00".
                            If CDbl(Replace(XX_1(XX_Col_Counter).Trim, "D", "")) = 3 Then
                                fg1.Cols(fg1.Cols.Count - 1).Format = "##,###,###,##0.000"
                            End If


                            If CDbl(Replace(XX_1(XX_Col_Counter).Trim, "D", "")) = 4 Then
                                fg1.Cols(fg1.Cols.Count - 1).Format = "##,###,###,##0.0000"

                            End If

                        End If
                    Next
                End If

            ElseIf InStr(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":D") > 0 Then
                fg1.Cols.Count += 1
                XX_Current_Column_Datatype = "System.Datetime"
                fg1.Cols(fg1.Cols.Count - 1).Name = Replace(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":D", "")
                fg1.Cols(fg1.Cols.Count - 1).Caption = Replace(XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim, ":D", "")
                fg1.Cols(fg1.Cols.Count - 1).AllowEditing = True
                fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(DateTime)
                fg1.Cols(fg1.Cols.Count - 1).Format = M_Date_Format
            Else
                fg1.Cols.Count += 1
                fg1.Cols(fg1.Cols.Count - 1).Name = XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim
                fg1.Cols(fg1.Cols.Count - 1).Caption = XX_Grid_Column(XX_Current_Column_Ctr).ToString.Trim
                fg1.Cols(fg1.Cols.Count - 1).AllowEditing = True
                fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
            End If
        Next


        ' This second pass runs now that the columns exist. It applies style formats for hidden,
        ' date and numeric columns and alternates column text colours, and it issues the
        ' Rate_Decimal query again.
        M_Proc_Fg_Beautification(fg1, False)
        ' The header colours are set here because the False argument skips the block in
        ' M_Proc_Fg_Beautification that would colour row 0.
        fg1.Rows(0).StyleDisplay.BackColor = Color.Black
        fg1.Rows(0).StyleDisplay.ForeColor = Color.White


        fg1.Refresh()


    End Sub

    Private Sub Cmd_Copy_Data_Click(sender As Object, e As EventArgs) Handles Cmd_Copy_Data.Click
        Paste_Clipboard_Into_Grid()
    End Sub


    Private Sub Frm_Import_Standard_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If X_First_Time_Load = True Then
            ' Resize_Form receives the form itself.
            Resize_Form(Me)
            X_First_Time_Load = False
        End If

        ' Every pasted cell is displayed in this shared font.
        fg1.Font = M_Font_For_DataGridView_Cell

        If fg1 Is Nothing Then Exit Sub
        If fg1.Cols.Count = 0 Then Exit Sub
    End Sub

    Private Sub Cmd_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_Exit.Click
        X_Retutn_Value = False
        ' Hide rather than Close keeps the instance and its grid contents available to the caller.
        Me.Hide()
    End Sub

    Private Sub Cmd_Import_Click(sender As Object, e As EventArgs) Handles Cmd_Import.Click
        ' True tells the caller to take the pasted rows from the grid.
        X_Retutn_Value = True
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Import_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Import.Click
        X_Retutn_Value = True
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Splits the clipboard text on carriage returns into lines and each line on tabs into cells.
    ''' Cell j of line i goes to grid cell (i+1, j), so captions in row 0 are kept and clipboard
    ''' column 0 lands in the first spec column. Trace: "A&lt;tab&gt;B&lt;CR&gt;&lt;LF&gt;C" gives
    ''' the lines "A&lt;tab&gt;B" and "&lt;LF&gt;C", and Trim removes the line feed, so C is written
    ''' to cell (2,0). More clipboard columns than grid columns, or more lines than rows, throws
    ''' inside the Try; its message is shown, and the cells already written stay.
    ''' </summary>
    Private Sub Paste_Clipboard_Into_Grid()
        With fg1
            .Col = 0
            .Row = 0
            Dim X As String = ""
            X = Clipboard.GetText

            ' Both checks give the same prompt, one for no clipboard text and one for whitespace
            ' only.
            If IsNothing(X) = True Then
                MsgBox("Please make excel with same format and copy data in memory....!", MsgBoxStyle.Information, M_MsgBox_Title)
                Exit Sub
            End If
            If X.ToString.Trim = "" Then
                MsgBox("Please make excel with same format and copy data in memory....!", MsgBoxStyle.Information, M_MsgBox_Title)
                Exit Sub
            End If
            Dim XX() As String
            Try
                XX = X.Split(Chr(13))
                For ctr1 As Int16 = 0 To UBound(XX)

                    Dim X_Line_Array() As String
                    X_Line_Array = XX(ctr1).Split(Chr(9))

                    For XX_COL_CTR As Int16 = 0 To UBound(X_Line_Array)
                        If X_Line_Array(XX_COL_CTR) IsNot Nothing Then
                            ' Every value is trimmed, which also drops the line feed that follows
                            ' each carriage return.
                            fg1(ctr1 + 1, XX_COL_CTR) = X_Line_Array(XX_COL_CTR).ToString.Trim
                        End If
                    Next

                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, M_MsgBox_Title)
            End Try
        End With
    End Sub

    Private Sub Cmd_MB_Copy_Data_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Copy_Data.Click
        Paste_Clipboard_Into_Grid()
    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        X_Retutn_Value = False
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Clear_Data_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Clear_Data.Click
        ' Shrinking to one row discards all data rows but keeps the caption row. Growing back
        ' gives 4,999 blank data rows, fewer than the 25,000-row size at start, so larger pastes
        ' after a clear fall into the error message.
        fg1.Rows.Count = 1
        fg1.Rows.Count = 5000
    End Sub

    ''' <summary>
    ''' Replaces whatever the user had on the clipboard with the sample text, then runs the normal
    ''' paste path so the sample goes through the same parsing.
    ''' </summary>
    Private Sub Cmd_MB_Sample_Data_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Sample_Data.Click
        If XX_Sample_Data.Trim <> "" Then
            My.Computer.Clipboard.SetText(XX_Sample_Data)
            Cmd_MB_Copy_Data_Click(Nothing, Nothing)
        Else
            MsgBox("Sorry sample data not available......!", MsgBoxStyle.Information, M_MsgBox_Title)
        End If
    End Sub
    ''' <summary>
    ''' Sets style formats and colours for every column from index 1 onward. Numeric precision comes
    ''' from the first Rate_Decimal value in fi_company_master. A value of 2 appends ".00" to
    ''' M_Format_Style_Group_Digit; any other value, 4 for example, appends ".000". Any existing
    ''' suffix of the same length is removed first so it is not doubled.
    ''' </summary>
    Private Sub M_Proc_Fg_Beautification(ByRef X_DG As C1.Win.C1FlexGrid.C1FlexGrid, Optional X_Add_Column As Boolean = True)
        Dim X_R As Integer
        Dim XX_DD As Integer
        Dim XX_Start As Integer
        Dim X_Status_Message As String = ""
        Dim XX_SQL As String = ""
        X_DG.Font = M_Font_For_DataGridView_Cell
        If X_DG Is Nothing Then Exit Sub
        If X_DG.Cols.Count = 0 Then Exit Sub
        Dim XX_Quantity_Decimal As Int16
        Dim X_DS As DataSet = New DataSet
        ' Two decimals is the default when the query returns no rows.
        XX_Quantity_Decimal = 2
        XX_SQL = "select Rate_Decimal from fi_company_master"
        X_DS = GetDataSet(XX_SQL, X_Status_Message)
        If X_Status_Message.Trim = "" Then
            If X_DS.Tables(0).Rows.Count > 0 Then
                ' Val reads the first column of the first row, and a non-numeric value there
                ' becomes 0.
                XX_Quantity_Decimal = Val(X_DS.Tables(0).Rows(0).Item(0))
            End If
        Else
            XX_Quantity_Decimal = 2
        End If
        X_DS.Dispose()
        For X_R = 1 To X_DG.Cols.Count - 1   ' In the first COLUMN line is made, so the start is 1
            If Not X_DG.Cols(X_R).DataType Is Nothing Then
                ' Any column whose name contains HIDDEN in any case is hidden.
                If InStr(X_DG.Cols(X_R).Name.ToUpper, "HIDDEN") > 0 Then
                    X_DG.Cols(X_R).Visible = False
                End If
                If X_DG.Cols(X_R).DataType.ToString = "System.DateTime" Then
                    ' Date columns whose names contain TIME get " HH:mm:ss" added to
                    ' M_Date_Format.
                    If InStr(X_DG.Cols(X_R).Name.ToUpper.Trim, "TIME") = 0 Then
                        X_DG.Cols(X_R).Style.Format = M_Date_Format   '"dd/MM/yyyy"
                    Else
                        X_DG.Cols(X_R).Style.Format = M_Date_Format & " HH:mm:ss" '"dd/MM/yyyy HH:mm:ss"
                    End If
                End If
                'System.Double
                If X_DG.Cols(X_R).DataType.ToString = "System.Double" Or X_DG.Cols(X_R).DataType.ToString = "System.Decimal" Then
                    If XX_Quantity_Decimal = 2 Then
                        X_DG.Cols(X_R).Style.Format = M_Format_Style_Group_Digit.Trim.Replace(".00", "") & ".00"
                    Else
                        X_DG.Cols(X_R).Style.Format = M_Format_Style_Group_Digit.Trim.Replace(".000", "") & ".000"
                    End If
                End If

                ' Odd column indexes get blue text and even ones get black, so neighbouring
                ' columns can be told apart.
                XX_DD = X_R Mod 2
                If XX_DD = 0 Then

                    X_DG.Cols(X_R).Style.ForeColor = Color.Black
                Else
                    X_DG.Cols(X_R).Style.ForeColor = Color.Blue
                End If

            End If
        Next

        ' Both calls in this form pass False, so this numbering and banding block does not run
        ' here.
        If X_Add_Column = True Then
            X_DG.Cols.Fixed = 1
            X_DG.Cols(0).Width = 35
            X_DG(0, 0) = "Sr."
            ' Column 0 shows each row's own index. Even rows get a light yellow background and odd
            ' rows a light cyan one.
            For XX_Start = X_DG.Rows.Fixed To X_DG.Rows.Count - 1
                X_DG(XX_Start, 0) = XX_Start  'Add the Append row no
                XX_DD = XX_Start Mod 2
                If XX_DD = 0 Then
                    X_DG.Rows(XX_Start).StyleDisplay.BackColor = Color.LightYellow  'Here the color of ODD row is assigned,also the above statement
                Else
                    X_DG.Rows(XX_Start).StyleDisplay.BackColor = Color.LightCyan
                End If
            Next

            X_DG.Rows(0).StyleDisplay.Font = M_IXBEVO_FONT_Gridview_Cell_001
            X_DG.Rows(0).StyleDisplay.BackColor = Color.Black
            X_DG.Rows(0).StyleDisplay.ForeColor = Color.White
            X_DG.Rows(0).HeightDisplay = 25
        End If

    End Sub

    ''' <summary>
    ''' Removes all double-quote characters from the SQL text, then fills a table named "RS" into a
    ''' DataSet named X_NameSpace, or "DS" when that is blank. On failure it sets X_Error_Message
    ''' and returns Nothing. It shows the dialog every time on the Access path, but on the SQL path
    ''' only when X_Message_Box_Required is True. Callers should test X_Error_Message before using
    ''' the result.
    ''' </summary>
    Private Function GetDataSet(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional X_NameSpace As String = "", Optional X_Message_Box_Required As Boolean = True) As DataSet
        Dim XX_SQL_Command As String = ""
        XX_SQL_Command = Replace(pSQLCommand, Chr(34), "")
        X_Error_Message = ""
        If X_NameSpace.Trim = "" Then
            X_NameSpace = "DS"
        End If
        Dim X_DS As DataSet = New DataSet(X_NameSpace)
        Dim x_Get_Connection_String As String = BuildSQLConnectionString()

        ' The M_MS_Access_Database flag chooses between the OLE DB adapter and the SqlClient
        ' adapter; BuildSQLConnectionString makes the same choice.
        If M_MS_Access_Database = True Then
            Dim X_DA As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(XX_SQL_Command, x_Get_Connection_String)
            X_DA.SelectCommand.CommandTimeout = M_Connection_Time_Out
            If Not IsNothing(X_DA) Then
                Try
                    X_DA.Fill(X_DS, "RS")
                Catch ex As Exception
                    X_Error_Message = ex.Message.Trim
                    Dim msgboxthinksoft As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                    msgboxthinksoft.ShowDialog()
                    msgboxthinksoft.Dispose()
                    GetDataSet = Nothing
                    Exit Function
                Finally

                End Try
            End If
            X_DA.Dispose()

        Else
            Dim X_DA As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(XX_SQL_Command, x_Get_Connection_String)
            X_DA.SelectCommand.CommandTimeout = M_Connection_Time_Out
            If Not IsNothing(X_DA) Then
                Try
                    X_DA.Fill(X_DS, "RS")
                Catch ex As Exception
                    X_Error_Message = ex.Message.Trim
                    If X_Message_Box_Required = True Then
                        Dim msgboxthinksoft As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                        msgboxthinksoft.ShowDialog()
                        msgboxthinksoft.Dispose()
                    End If
                    GetDataSet = Nothing
                    Exit Function
                Finally

                End Try
            End If

            X_DA.Dispose()
        End If

        Return X_DS
    End Function
    ''' <summary>
    ''' Returns a SQL Server string built from the POS.ini fields, or an OLE DB string built from
    ''' the module-level Access path and password. Assigning the joined text to the builder parses
    ''' it into keys, and reading ConnectionString back gives the builder's form of it.
    ''' </summary>
    Private Function BuildSQLConnectionString()
        Dim x_Connection_String As String
        If M_MS_Access_Database = False Then

            Dim c As New System.Data.SqlClient.SqlConnectionStringBuilder()
            ' A specific configured value is swapped for another before it is used in the
            ' connection string.
            If XX_SQL_Password = "POLICY002" Then
                XX_SQL_Password = "<SQL_PASSWORD>"
            End If
            c.ConnectionString = "Data Source=" & XX_IXBEVO_SQL_SERVER_NAME & ";" &
                                "Initial Catalog=" & XX_IXBEVO_SQL_DB_NAME & ";" &
                                "User ID=" & XX_SQL_USER & ";" &
                                "Password=" & XX_SQL_Password


            x_Connection_String = c.ConnectionString

        Else
            Dim b As New System.Data.OleDb.OleDbConnectionStringBuilder()

            b.ConnectionString = "Data Source=" & M_IXBEVO_DB_Path_For_access
            b.Add("Provider", "Microsoft.Jet.Oledb.4.0")
            b.Add("Jet OLEDB:Database Password", M_ACCESS_Password)
            x_Connection_String = b.ConnectionString
        End If

        Return x_Connection_String
    End Function

    ''' <summary>
    ''' Reads POS.ini from the startup folder and decodes it as UTF-8. Lines are split on CRLF only,
    ''' so a file with bare line feeds is read as one line. Each non-blank line that does not start
    ''' with ' is checked against the key prefixes. The key, every "=" and every ";" are removed,
    ''' and the trimmed remainder is stored uppercased. Example: "Server DB = Sales;" is stored as
    ''' "SALES".
    ''' </summary>
    Private Sub Get_Database_Server_Data()
        Dim X_Try_Counter As Integer

        Dim x_File_Path As String = Application.StartupPath & "\POS.ini"
        Dim x_File_Data As String = ""
        Dim XX_Data_Line As String = ""
        Dim XX As String
        Dim XX_RCD() As String


        Dim objReader As IO.FileStream = IO.File.Open(x_File_Path, IO.FileMode.Open, IO.FileAccess.Read)

        ' The array bound of 1024 gives 1,025 bytes, and each read appends the bytes it actually
        ' returned.
        Dim buffer(1024) As Byte
        Dim temp As System.Text.UTF8Encoding = New System.Text.UTF8Encoding(True)
        Dim X_Bytes_Read As Integer = objReader.Read(buffer, 0, buffer.Length)
        While (X_Bytes_Read > 0)
            x_File_Data += temp.GetString(buffer, 0, X_Bytes_Read)
            X_Bytes_Read = objReader.Read(buffer, 0, buffer.Length)
        End While
        objReader.Close()
        XX_RCD = Split(x_File_Data, vbCrLf, , vbBinaryCompare) 'vbCrLf is carriage return line feed constant
        For X_Try_Counter = 0 To XX_RCD.Count - 1

            XX_Data_Line = XX_RCD(X_Try_Counter).Trim.ToUpper
            If Len(Trim(XX_Data_Line)) > 0 Then
                ' Lines that begin with a single quote are comments and are skipped.
                If Mid(XX_Data_Line, 1, 1) <> "'" Then
                    ' 16 is the length of "TYPE OF DATABASE".
                    If Strings.Left(UCase(XX_Data_Line), 16) = "TYPE OF DATABASE" Then
                        XX_Data_Line = Replace(UCase(XX_Data_Line), "TYPE OF DATABASE", "")
                        XX_Data_Line = Replace(XX_Data_Line, "=", "")
                        XX_Data_Line = Replace(XX_Data_Line, ";", "")
                        XX_Data_Line = Trim(XX_Data_Line)

                        XX_TTYPE_OF_DB = XX_Data_Line.Trim.ToUpper
                    End If
                    If Strings.Left(UCase(XX_Data_Line), Len("SERVER NAME")) = "SERVER NAME" Then
                        XX_Data_Line = Replace(UCase(XX_Data_Line), "SERVER NAME", "")
                        XX_Data_Line = Replace(XX_Data_Line, "=", "")
                        XX_Data_Line = Replace(XX_Data_Line, ";", "")
                        XX_Data_Line = Trim(XX_Data_Line)
                        XX_IXBEVO_SQL_SERVER_NAME = XX_Data_Line.Trim.ToUpper
                    End If
                    If Strings.Left(UCase(XX_Data_Line), Len("SERVER DB")) = "SERVER DB" Then
                        XX_Data_Line = Replace(UCase(XX_Data_Line), "SERVER DB", "")
                        XX_Data_Line = Replace(XX_Data_Line, "=", "")
                        XX_Data_Line = Replace(XX_Data_Line, ";", "")
                        XX_Data_Line = Trim(XX_Data_Line)

                        XX_IXBEVO_SQL_DB_NAME = XX_Data_Line.Trim.ToUpper
                    End If
                    If Strings.Left(UCase(XX_Data_Line), Len("SQL USER")) = "SQL USER" Then
                        XX_Data_Line = Replace(UCase(XX_Data_Line), "SQL USER", "")
                        XX_Data_Line = Replace(XX_Data_Line, "=", "")
                        XX_Data_Line = Replace(XX_Data_Line, ";", "")
                        XX_Data_Line = Trim(XX_Data_Line)

                        XX_SQL_USER = XX_Data_Line.Trim.ToUpper
                    End If
                    If Strings.Left(UCase(XX_Data_Line), Len("SQL PASSWORD")) = "SQL PASSWORD" Then
                        If Strings.Left(UCase(XX_Data_Line), Len("SQL PASSWORD")) = "SQL PASSWORD" Then
                            XX_Data_Line = Replace(UCase(XX_Data_Line), "SQL PASSWORD", "")
                            XX_Data_Line = Replace(XX_Data_Line, "=", "")
                            XX_Data_Line = Replace(XX_Data_Line, ";", "")
                            XX_Data_Line = Trim(XX_Data_Line)
                            XX_SQL_Password = XX_Data_Line.Trim.ToUpper
                        End If
                    End If

                End If
            End If
        Next
        ' A blank or missing user falls back to "sa", and a blank password falls back to a
        ' built-in default.
        If XX_SQL_USER.Trim = "" Then
            XX_SQL_USER = "sa"
        End If
        If XX_SQL_Password.Trim = "" Then
            XX_SQL_Password = "<DEFAULT_SQL_PASSWORD>"
        End If
    End Sub


End Class
