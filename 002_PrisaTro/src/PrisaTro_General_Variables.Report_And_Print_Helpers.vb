' Shared helpers for the forms and reports in this module. They reset a data-entry form to its add
' state, look up controls by name, style report grids and turn DataTables into HTML strings.
' Temp-table names are built here and tables are dropped here. Other helpers list printers, store
' login settings, copy button looks and query items with their per-location prices. Most routines
' read or write module-level state such as fonts, date and number formats, credentials and the
' last activated control. The database calls go through GetDataSet and ExecuteSQL and pass an
' error string by reference.
Imports System.Drawing.Printing
Imports System.Text
Imports ThinkSoftLib001.ThinkSoftLib001

Partial Module PrisaTro_General_Variables

    ''' <summary>
    ''' Puts a form into its idle "add" state. Input-type controls that are direct children of the
    ''' detail box and the flow panel are enabled; controls nested deeper, such as the pages inside
    ''' a TabControl, are not touched. In the toolstrip, items tagged MODIFY, DELETE, VIEW or HELP
    ''' are disabled and the ADD item is enabled. Items with any other tag keep their current state.
    ''' </summary>
    Public Sub M_Proc_Set_ADD_MODIFY_DELETE_BUTTONS_SUB01(ByRef X_TS As ToolStrip, ByRef X_Group_Box_Form_Detail As GroupBox, ByRef X_Flow_Panel As FlowLayoutPanel)
        For Each Z_OBJECT11 In X_Group_Box_Form_Detail.Controls
            If TypeOf (Z_OBJECT11) Is TextBox Or TypeOf (Z_OBJECT11) Is ComboBox Or TypeOf (Z_OBJECT11) Is NumericUpDown Or TypeOf (Z_OBJECT11) Is TabControl Or TypeOf (Z_OBJECT11) Is Button Or TypeOf (Z_OBJECT11) Is DateTimePicker Then
                Z_OBJECT11.enabled = True
            End If
        Next
        For Each Z_OBJECT11 In X_Flow_Panel.Controls
            If TypeOf (Z_OBJECT11) Is TextBox Or TypeOf (Z_OBJECT11) Is ComboBox Or TypeOf (Z_OBJECT11) Is NumericUpDown Or TypeOf (Z_OBJECT11) Is TabControl Or TypeOf (Z_OBJECT11) Is Button Or TypeOf (Z_OBJECT11) Is DateTimePicker Then
                Z_OBJECT11.enabled = True
            End If
            ' This check runs after the enable step, so a flow-panel control whose Tag contains
            ' IMPORT in any letter case ends up disabled. A control with no Tag gives InStr a
            ' result of 0 and stays enabled.
            If InStr(Z_OBJECT11.TAG, "IMPORT", CompareMethod.Text) > 0 Then
                Z_OBJECT11.enabled = False
            End If
        Next
        For X_CNT As Int16 = 0 To X_TS.Items.Count - 1
            If (X_TS.Items(X_CNT).Tag = "MODIFY") Or (X_TS.Items(X_CNT).Tag = "DELETE") Or (X_TS.Items(X_CNT).Tag = "VIEW") Or (X_TS.Items(X_CNT).Tag = "HELP") Then
                X_TS.Items(X_CNT).Enabled = False
            End If
            If X_TS.Items(X_CNT).Tag = "ADD" Then
                X_TS.Items(X_CNT).Enabled = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Can be attached to any event with the standard sender/EventArgs signature. Each raise
    ''' overwrites the shared M_Last_Activated_Object, so it holds whichever sender fired last.
    ''' </summary>
    Public Sub M_Proc_Last_Activated_Object(sender As Object, e As System.EventArgs)
        M_Last_Activated_Object = sender
    End Sub
    ''' <summary>
    ''' Depth-first, pre-order search of X_Form's descendants, comparing trimmed Name values. X_Form
    ''' itself is never compared. For a form holding a panel that holds "txtA", the panel's name is
    ''' checked first, then the search recurses into the panel and returns txtA. If X_Find_Control
    ''' has an empty name, the first unnamed descendant matches.
    ''' </summary>
    Public Function Proc_Find_Control_From_Control(ByRef X_Form As Control, ByVal X_Find_Control As Control) As Control
        Dim Z_Parent_Form As Form
        Z_Parent_Form = Nothing
        If Z_Parent_Form IsNot Nothing Then
            Return Nothing
        End If
        ' Each child is compared before its own children are searched, so a match at a shallower
        ' level wins over a deeper one with the same name.
        For Each Z_CONTROL As Control In X_Form.Controls
            If X_Find_Control.Name.ToString.Trim = Z_CONTROL.Name.ToString.Trim Then
                Return Z_CONTROL
            End If
            Dim Z_Found_Control As Control = Proc_Find_Control_From_Control(Z_CONTROL, X_Find_Control)
            If Z_Found_Control IsNot Nothing Then
                Return Z_Found_Control
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Formats a C1FlexGrid for report display. It takes the decimal count from the company master
    ''' and sets date and number formats per column type. It hides columns whose names say HIDDEN.
    ''' Optionally it adds serial numbers in column 0 and a thin spacer column at the right.
    ''' </summary>
    Public Sub M_Proc_Fg_Beautification_for_REPORT(ByRef X_DG As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal X_Add_Column As Boolean = True, Optional ByVal X_Add_Last_Col As Boolean = True)
        Dim Z_Query, Z_Error As String
        Dim Z_NUM As Integer
        Dim Z_Round_Digits As Int16
        Dim Z_DataSet As New DataSet
        Z_Query = ""
        Z_Error = ""
        Z_Round_Digits = 2

        Z_Query = "select " & "Rate_Decimal from " & "fi_company_master"
        ' Only the first row's Rate_Decimal is used. If the query reports an error or returns no
        ' rows, Z_Round_Digits stays at 2.
        Z_DataSet = GetDataSet(Z_Query, Z_Error, "", True)
        If Z_Error.Trim = "" Then
            If Z_DataSet.Tables(0).Rows.Count > 0 Then
                Z_Round_Digits = Val(Z_DataSet.Tables(0).Rows(0).Item(0))
            End If
        Else
            Z_Round_Digits = 2
        End If
        Z_DataSet.Dispose()


        X_DG.Font = M_Font_For_DataGridView_Cell
        ' These exits come before the serial-number and spacer-column steps, so a grid without
        ' columns gets neither.
        If X_DG Is Nothing Then
            Exit Sub
        End If
        If X_DG.Cols.Count = 0 Then
            Exit Sub
        End If

        For Z_COL_NO = 0 To X_DG.Cols.Count - 1
            ' A column without a DataType skips every step below, including the HIDDEN check.
            If X_DG.Cols(Z_COL_NO).DataType Is Nothing Then
                GoTo NEXT_END_OF_LOOPING
            End If

            ' The name is upper-cased first, so "hidden_id" and "Hidden_Id" are both hidden.
            If InStr(X_DG.Cols(Z_COL_NO).Name.ToUpper, "HIDDEN") > 0 Then
                X_DG.Cols(Z_COL_NO).Visible = False
            End If

            If X_DG.Cols(Z_COL_NO).DataType.ToString = "System.DateTime" Then
                ' A date column whose name contains TIME, such as "ENTRY_TIME", gets M_Date_Format
                ' followed by " HH:mm:ss". Other date columns show the date only.
                If InStr(X_DG.Cols(Z_COL_NO).Name.ToUpper.Trim, "TIME") = 0 Then
                    X_DG.Cols(Z_COL_NO).Style.Format = M_Date_Format
                Else
                    X_DG.Cols(Z_COL_NO).Style.Format = M_Date_Format & " HH:mm:ss"
                End If
            End If

            If X_DG.Cols(Z_COL_NO).DataType.ToString = "System.Double" Or X_DG.Cols(Z_COL_NO).DataType.ToString = "System.Decimal" Then
                ' Only a value of exactly 2 gives two decimals; any other Rate_Decimal, such as 3
                ' or 0, takes the three-decimal branch. An existing ".00" suffix is removed before
                ' ".00" is appended, so "#,##0.00" becomes "#,##0" and then "#,##0.00" again
                ' rather than "#,##0.00.00".
                If Z_Round_Digits = 2 Then
                    X_DG.Cols(Z_COL_NO).Style.Format = M_Format_Style_Group_Digit.Trim.Replace(".00", "") & ".00"
                Else
                    X_DG.Cols(Z_COL_NO).Style.Format = M_Format_Style_Group_Digit.Trim.Replace(".000", "") & ".000"
                End If
            End If

            Z_NUM = Z_COL_NO Mod 2
            If Z_NUM = 0 Then
                X_DG.Cols(Z_COL_NO).Style.ForeColor = Color.Black
            Else
                X_DG.Cols(Z_COL_NO).Style.ForeColor = Color.Black
            End If
NEXT_END_OF_LOOPING:
        Next

        If X_Add_Column = True Then
            ' Column 0 becomes the single fixed column and receives the "Sr." heading and the
            ' serial numbers written below.
            X_DG.Cols.Fixed = 1
            X_DG.Cols(0).Width = 35
            X_DG(0, 0) = "Sr."

            For Z_ROW_NO = X_DG.Rows.Fixed To X_DG.Rows.Count - 1
                ' The serial number is the row index itself. With one fixed header row the first
                ' data row shows 1; with two fixed rows it would start at 2.
                X_DG(Z_ROW_NO, 0) = Z_ROW_NO
                Z_NUM = Z_ROW_NO Mod 2
                If Z_NUM = 0 Then
                    X_DG.Rows(Z_ROW_NO).StyleDisplay.BackColor = Color.White
                Else
                    X_DG.Rows(Z_ROW_NO).StyleDisplay.BackColor = Color.White
                End If
            Next
            ' Row 0 is treated as the header and gets its own font, colors and a height of 25.
            X_DG.Rows(0).StyleDisplay.Font = M_IXBEVO_FONT_Gridview_Cell_001
            X_DG.Rows(0).StyleDisplay.BackColor = Color.White
            X_DG.Rows(0).StyleDisplay.ForeColor = Color.Black
            X_DG.Rows(0).HeightDisplay = 25
        End If

        If X_Add_Last_Col = True Then
            ' Appends an empty column 2 pixels wide after the last one.
            X_DG.Cols.Insert(X_DG.Cols.Count)
            X_DG.Cols(X_DG.Cols.Count - 1).Width = 2
        End If
    End Sub


    ''' <summary>
    ''' Builds a table name that should not clash between machines and users. It joins "Temp_Rnd_",
    ''' the computer name, the user name, an optional "_extra_" part and a random number. It then
    ''' strips dots, hyphens and spaces, runs Remove_SpecialChar, and appends "_", a ddMMyyhhss
    ''' stamp, "_" and the current millisecond. A Nothing user name is replaced by "aaaa".
    ''' </summary>
    Public Function M_Proc_Generate_Temp_File_Name(ByVal X_User_Name As String, _
                                                   ByVal X_Old_File_To_Be_Deleted As Boolean, _
                                                   ByVal X_Extra_Name_To_Be_Added As String) As String
        Dim Z_File_Name, Z_Query, Z_Error As String
        Z_File_Name = ""
        Z_Query = ""
        Z_Error = ""
        If X_User_Name Is Nothing Then
            X_User_Name = "aaaa"
        End If
        If X_Extra_Name_To_Be_Added.Trim = "" Then
            ' Rnd() * 100000000 formatted with "#########" gives up to nine digits. A value below
            ' 0.5 formats as an empty string.
            Z_File_Name = "Temp_Rnd_" + My.Computer.Name.ToString.Trim + X_User_Name.Trim + Format(Rnd() * 100000000, "#########")
        Else
            Z_File_Name = "Temp_Rnd_" + My.Computer.Name.ToString.Trim + X_User_Name.Trim + "_" + X_Extra_Name_To_Be_Added.Trim + "_" + Format(Rnd() * 100000000, "#########")
        End If

        Z_File_Name = Replace(Z_File_Name, ".", "")
        Z_File_Name = Replace(Z_File_Name, "-", "")
        Z_File_Name = Replace(Z_File_Name, " ", "")
        Z_File_Name = PrisaTroTrans.Remove_SpecialChar(Z_File_Name)
        ' The timestamp suffix is added after cleaning, so Remove_SpecialChar never sees it.
        Z_File_Name = Z_File_Name + "_" + Format(Now, "ddMMyyhhss") + "_" + Date.Now.Millisecond.ToString.Trim

        ' When requested, a DROP is sent for the freshly built name before it is returned. Any
        ' error from it ends up in Z_Error, which is not read.
        If X_Old_File_To_Be_Deleted = True Then
            Z_Query = "drop table " & Z_File_Name
            ExecuteSQL(Z_Query, Z_Error)
        End If
        Return Z_File_Name
    End Function
    ''' <summary>
    ''' Drops the named table and ignores any error reported in Z_Error. The name goes into the
    ''' statement as given, so it must be a plain table name, such as one from
    ''' M_Proc_Generate_Temp_File_Name.
    ''' </summary>
    Public Sub M_Proc_Drop_Temp_Table(ByVal X_Temp_Table As String)
        Dim Z_Query, Z_Error As String
        Z_Query = ""
        Z_Error = ""
        Z_Query = "drop table " & X_Temp_Table
        ExecuteSQL(Z_Query, Z_Error)

    End Sub
    ''' <summary>
    ''' Appends printer names to the combo without clearing it first, so a second call adds every
    ''' name again.
    ''' </summary>
    Public Sub M_Proc_Combo_Get_Printers(ByRef X_Combo As ComboBox)
        Dim Z_AL As ArrayList
        Z_AL = M_Proc_Get_Printers()
        For Z_A_1 As Int16 = 0 To Z_AL.Count - 1
            X_Combo.Items.Add(Z_AL(Z_A_1).ToString.Trim)
        Next
    End Sub
    ''' <summary>
    ''' Returns the names of all installed printers, trimmed and sorted alphabetically as strings.
    ''' The list is empty when none are installed.
    ''' </summary>
    Public Function M_Proc_Get_Printers() As ArrayList
        Dim X_PrintDocument As New PrintDocument
        Dim defaultPrinter As String = X_PrintDocument.PrinterSettings.PrinterName
        Dim sPrinters() As String = Nothing
        Dim Z_AL As New ArrayList
        Dim Z_Prn_Name As String = ""
        For Z_LOOP = 0 To PrinterSettings.InstalledPrinters.Count - 1
            Z_Prn_Name = PrinterSettings.InstalledPrinters.Item(Z_LOOP).Trim
            Z_AL.Add(Z_Prn_Name)
        Next
        Z_AL.Sort()
        Return Z_AL
    End Function

    ''' <summary>
    ''' Stores the login and database settings in module-level variables. Only an exact,
    ''' case-sensitive "ACCESS" sets the Access flag. XX_DB_Name is stored as the Access path
    ''' whatever the database type.
    ''' </summary>
    Public Sub Write_Gloable_Variables(ByVal X_IXBEVO_User_Name As String, _
                                           ByVal X_IXBEVO_User_Password As String, _
                                           ByVal XX_Db_Type As String, _
                                           ByVal XX_DB_Name As String)
        M_IXBEVO_User_Name = X_IXBEVO_User_Name
        M_IXBEVO_User_Password = X_IXBEVO_User_Password
        If XX_Db_Type = "ACCESS" Then
            M_MS_Access_Database = True
        Else
            M_MS_Access_Database = False
        End If
        M_IXBEVO_DB_Path_For_access = XX_DB_Name
    End Sub
    ''' <summary>
    ''' Returns the HTML markup as a string; nothing is written to disk. A null table throws
    ''' ArgumentNullException. One header row is built from the column names, then each DataRow adds
    ''' a row of cells. Every value is written with ToString, so a DBNull cell comes out empty.
    ''' </summary>
    Public Function ConvertToHtmlFile_DISC(ByVal myTable As DataTable) As String
        Dim Z_File_Name As String = ""
        Dim writer As New StringBuilder()
        If myTable Is Nothing Then
            Throw New ArgumentNullException("myTable")
        End If
        ' Start the table
        writer.AppendLine("<html xmlns='http://www.w3.org/1999/xhtml'>")
        writer.AppendLine("<head>")
        writer.AppendLine("<title>")
        writer.AppendLine("</title>")
        writer.AppendLine("</head>")
        writer.AppendLine("<body>")
        writer.AppendLine("<br /><table border='1px' cellpadding='5' cellspacing='0' ")
        writer.AppendLine("style='border: solid 1px Silver; font-size: x-small;'>")

        ' Write all the column headings.
        writer.AppendLine("<br /><tr align='left' valign='top'>")
        For Each column As DataColumn In myTable.Columns
            writer.AppendLine("<br /><td align='left' valign='top' style='border: solid 1px blue;'>")
            writer.AppendLine(column.ColumnName)
            writer.AppendLine("</td><p>")
        Next column
        writer.AppendLine("</tr><p>")

        ' Start building the table, one row at a time.
        For Each row As DataRow In myTable.Rows
            writer.AppendLine("<br /><tr align='left' valign='top'>")
            For Each column As DataColumn In myTable.Columns
                writer.AppendLine("<br /><td align='left' valign='top' style='border: solid 1px blue;'>")
                writer.AppendLine(row(column.ColumnName).ToString())
                writer.AppendLine("</td><p>")
            Next column
        Next row
        writer.AppendLine("</tr><p>")
        writer.AppendLine("</table><p>")
        writer.AppendLine("</body>")
        writer.AppendLine("</html>")

        Z_File_Name = writer.ToString()
        Return Z_File_Name
    End Function

    Public Sub M_Proc_Transfer_Property_MB_BUTTON(ByVal X_Source_Button As ThinkSoftLib001.ThinkSoftLib001, _
                                                  ByVal X_Destination_Button As ThinkSoftLib001.ThinkSoftLib001, _
                                                  ByVal X_On_Color_As_Base_Color As Boolean
    )

        X_Destination_Button.BaseColor = X_Source_Button.BaseColor
        X_Destination_Button.BackColor = X_Source_Button.BackColor
        X_Destination_Button.Radius = X_Source_Button.Radius
        X_Destination_Button.Width = X_Source_Button.Width
        X_Destination_Button.Height = X_Source_Button.Height
        X_Destination_Button.Font = X_Source_Button.Font
        X_Destination_Button.ForeColor = X_Source_Button.ForeColor
        X_Destination_Button.OnColor = X_Source_Button.OnColor
        X_Destination_Button.OnStrokeColor = X_Source_Button.OnStrokeColor

        If X_On_Color_As_Base_Color = True Then
            X_Destination_Button.OnColor = X_Destination_Button.BaseColor
        End If
    End Sub

    ''' <summary>
    ''' Returns an HTML string for the table. The page title carries a new GUID, so every call gives
    ''' a different title. A non-blank X_Report_Title is placed in a one-cell table above the data,
    ''' and X_Table_Column_Head_Req controls whether the header row is written. A null table throws
    ''' ArgumentNullException.
    ''' </summary>
    Public Function ConvertToHtmlFile(myTable As DataTable, ByVal X_Report_Title As String, ByVal X_Table_Column_Head_Req As Boolean) As String
        Dim Z_File_Name As String = ""
        Dim writer As New StringBuilder()

        If myTable Is Nothing Then
            Throw New ArgumentNullException("myTable")
        End If

        ' Start the table
        writer.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        writer.Append("<head>")
        writer.Append("<title>")
        writer.Append("Page-")
        writer.Append(Guid.NewGuid().ToString())
        writer.Append("</title>")
        writer.Append("</head>")
        writer.Append("<body>")
        If X_Report_Title.Trim <> "" Then
            writer.Append("<table border='1px' cellpadding='5' cellspacing='0' bold='true'>")
            writer.Append("<tr align='center' valign='top'>")
            writer.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            writer.Append(X_Report_Title)
            writer.Append("</td><p>")
            writer.Append("</tr><p>")
            writer.Append("</table><p>")

        End If

        writer.Append("<table border='1px' cellpadding='5' cellspacing='0' ")
        writer.Append("style='border: solid 1px Silver; font-size: x-small;'>")

        ' Write all the column headings.
        If X_Table_Column_Head_Req = True Then
            writer.Append("<tr align='left' valign='top'>")

            For Each column As DataColumn In myTable.Columns

                ' Only Int16, Int32, Int64 and Double columns are right-aligned. Decimal, Single
                ' and all other types stay left-aligned, both in the header and in the data cells.
                If column.DataType.ToString = "System.Int16" Or _
                    column.DataType.ToString = "System.Int32" Or _
                    column.DataType.ToString = "System.Int64" Or _
                    column.DataType.ToString = "System.Double" Then
                    writer.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                Else
                    writer.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                End If
                writer.Append(column.ColumnName)
                writer.Append("</td><p>")
            Next column
            writer.Append("</tr><p>")
        End If

        ' Start building the table, one row at a time.
        For Each row As DataRow In myTable.Rows

            writer.Append("<tr align='left' valign='top'>")

            For Each column As DataColumn In myTable.Columns

                If column.DataType.ToString = "System.Int16" Or _
                    column.DataType.ToString = "System.Int32" Or _
                    column.DataType.ToString = "System.Int64" Or _
                    column.DataType.ToString = "System.Double" Then
                    writer.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                    ' A non-zero value is shown with two decimals and the current culture's
                    ' grouping, so 1234.5 becomes "1,234.50" under a comma-grouping culture. Zero
                    ' is written as stored, such as "0". DBNull gives Val("") = 0 and is written
                    ' as an empty cell.
                    If Val(row(column.ColumnName).ToString) <> 0.0 Then
                        writer.Append(FormatNumber(row(column.ColumnName).ToString, 2))
                    Else
                        writer.Append(row(column.ColumnName).ToString())
                    End If
                Else
                    writer.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                    writer.Append(row(column.ColumnName).ToString())
                End If
                writer.Append("</td><p>")
            Next column
        Next row

        ' Table ends
        writer.Append("</tr><p>")
        writer.Append("</table><p>")
        writer.Append("</body>")
        writer.Append("</html>")

        Z_File_Name = writer.ToString()
        Return Z_File_Name
    End Function
    ''' <summary>
    ''' Lists items joined to their group, with each price column and the status taken from
    ''' FI_Itmmast_location for the given location. Each value comes from its own correlated
    ''' subquery, so an item with no row for that location gets NULL there. The filters narrow the
    ''' list by group, by bar-code type and by active state. Any error text is passed back through
    ''' X_Error_Result.
    ''' </summary>
    Public Function M_Proc_Get_Fi_itmmast_location_data(ByVal X_Loc_code As String, _
                                                ByVal X_Grp_cd As String, _
                                                ByRef X_Error_Result As String, _
                                                ByVal X_BarCode_Non_BarCode_All As String, _
                                                ByVal X_Active_InActive_All As String) As DataSet
        Dim Z_Query As String
        Dim Z_DataSet As New DataSet
        Dim Z_Error As String
        Z_Error = ""
        ' Single quotes are doubled so a code such as O'K stays inside the SQL string literal. The
        ' group code gets the same treatment below.
        X_Loc_code = Replace(X_Loc_code, "'", "''")
        Z_Query = "select a.item_cd"
        Z_Query = Z_Query + ",a.item_desc"
        Z_Query = Z_Query + ",a.unit"
        Z_Query = Z_Query + ",(select sale_price from FI_Itmmast_location where item_cd = a.item_cd and loc_code='" + X_Loc_code + "') as [Price]"
        Z_Query = Z_Query + ",(select ACTIVE_INACTIVE from FI_Itmmast_location where item_cd = a.item_cd and loc_code='" + X_Loc_code + "') as [Status]"
        Z_Query = Z_Query + ",(select Dine_IN_Price from FI_Itmmast_location where item_cd = a.item_cd and loc_code='" + X_Loc_code + "') as [Dine_IN_Price]"
        Z_Query = Z_Query + ",(select Counter_Price from FI_Itmmast_location where item_cd = a.item_cd and loc_code='" + X_Loc_code + "') as [Counter_Price]"
        Z_Query = Z_Query + ",(select Delivery_Price from FI_Itmmast_location where item_cd = a.item_cd and loc_code='" + X_Loc_code + "') as [Delivery_Price]"
        Z_Query = Z_Query + ",(select Corporate_Price from FI_Itmmast_location where item_cd = a.item_cd and loc_code='" + X_Loc_code + "') as [Corporate_Price]"
        Z_Query = Z_Query + ",(select Drive_Through_Price from FI_Itmmast_location where item_cd = a.item_cd and loc_code='" + X_Loc_code + "') as [Drive_Through_Price]"
        Z_Query = Z_Query + ",(select Staff_Price from FI_Itmmast_location where item_cd = a.item_cd and loc_code='" + X_Loc_code + "') as [Staff_Price]"
        Z_Query = Z_Query + ",(select loc_code from FI_Itmmast_location where item_cd = a.item_cd and loc_code='" + X_Loc_code + "') AS [Location]"
        Z_Query = Z_Query & " from " & "fi_itmmast a , fi_grp_master b"
        Z_Query = Z_Query & " where " & "a.grp_cd = b.grp_cd "
        ' "*NA*" means no group filter, so every group is listed.
        If X_Grp_cd.Trim <> "*NA*" Then
            Z_Query = Z_Query & " and " & "a.grp_cd = '" & Replace(X_Grp_cd.Trim, "'", "''") & "'"
        End If

        ' Only the exact values "BarCode" and "NonBarCode" filter by the B/N flag; any other value
        ' lists both kinds. Likewise only "Active" and "InActive" filter the status below.
        If X_BarCode_Non_BarCode_All.Trim = "BarCode" Then
            Z_Query = Z_Query + " and a." + "BAR_CODE_NON_BAR_CODE='B'"
        ElseIf X_BarCode_Non_BarCode_All.Trim = "NonBarCode" Then
            Z_Query = Z_Query + " and a." + "BAR_CODE_NON_BAR_CODE='N'"
        Else
        End If

        If X_Active_InActive_All.Trim = "Active" Then
            Z_Query = Z_Query + " and (select ACTIVE_INACTIVE from FI_Itmmast_location where item_cd = a.item_cd and loc_code='" + X_Loc_code + "')='1'"
        ElseIf X_Active_InActive_All.Trim = "InActive" Then
            Z_Query = Z_Query + " and (select ACTIVE_INACTIVE from FI_Itmmast_location where item_cd = a.item_cd and loc_code='" + X_Loc_code + "')='0'"
        Else
        End If

        Z_Query = Z_Query & " order by a.item_desc"
        Z_DataSet = GetDataSet(Z_Query, Z_Error, "", True)

        ' After the query, the Location column is turned into a "1"/"0" flag. A non-blank location
        ' code becomes "1" and also sets Status to "1" whatever value was read. NULL or blank
        ' becomes "0". For an item without a location row, a NULL Status is then set to "0".
        For Z_LOOP As Int16 = 0 To Z_DataSet.Tables(0).Rows.Count - 1
            If IsDBNull(Z_DataSet.Tables(0).Rows(Z_LOOP).Item("Location")) Then
                Z_DataSet.Tables(0).Rows(Z_LOOP).Item("Location") = "0"
            Else
                If Z_DataSet.Tables(0).Rows(Z_LOOP).Item("Location").ToString.Trim <> "" Then
                    Z_DataSet.Tables(0).Rows(Z_LOOP).Item("Location") = "1"
                    Z_DataSet.Tables(0).Rows(Z_LOOP).Item("Status") = "1"
                Else
                    Z_DataSet.Tables(0).Rows(Z_LOOP).Item("Location") = "0"
                End If
            End If

            If Z_DataSet.Tables(0).Rows(Z_LOOP).Item("Location").ToString.Trim <> "1" Then
                If IsDBNull(Z_DataSet.Tables(0).Rows(Z_LOOP).Item("Status")) Then
                    Z_DataSet.Tables(0).Rows(Z_LOOP).Item("Status") = "0"
                End If
            End If
        Next

        X_Error_Result = Z_Error
        Return Z_DataSet
    End Function

    ''' <summary>
    ''' On the server (MCB "SERVER") asks for the locations, starting from the last choice; a blank
    ''' answer keeps X_Selected_Locations. Off the server it is left as it is.
    ''' </summary>
    Public Sub M_Proc_Selection_Location_For_Server_Mode(ByRef X_Selected_Locations As String)
        If M_Company_Data.MCB <> "SERVER" Then Exit Sub
        Dim F_Loc As New Frm_Selection_FI_LOC_MASTER(X_Selected_Locations)
        F_Loc.ShowDialog()
        ' Cancelling or returning a blank string keeps the caller's previous selection. The return
        ' value is read before Dispose releases the form.
        If F_Loc.xx_ReturnString IsNot Nothing AndAlso F_Loc.xx_ReturnString.Trim <> "" Then X_Selected_Locations = F_Loc.xx_ReturnString
        F_Loc.Dispose()
    End Sub
End Module
