' Builds selection tables, paged button grids and fixed-width text, and drives the receipt printer
' and serial cash drawer. It also logs each drawer opening, upgrades the appointment table's
' schema, and renders DataTables as HTML. Fill_Buttons rebuilds a set of same-sized panels over a
' template panel, one per page of buttons, and hands back the new panels, buttons and page index
' through its ByRef parameters. The two print routines each attach a PrintPage handler, print one
' document, then detach it. The drawer routine and its handler share
' General_Variables.M_Print_Open_CashDrawer_String_To_Print, which the handler empties after
' drawing.
Imports System.Drawing.Printing
Imports ThinkSoftLib001
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Management
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text
Imports System.Net.Mail
Imports Newtonsoft.Json

Partial Module Main

    ''' <summary>
    ''' Returns a one-row, two-column table (Code 2, Name "Supplier") that can be bound as a fixed
    ''' lookup list; the SQL and message locals are not used.
    ''' </summary>
    Function M_Proc_FI_Caller_Master_Caller_Type_FOR_Supplier() As DataTable

        Dim X_Str_SQL As String = ""
        Dim X_Message As String = ""


        Dim dt As New DataTable
        Dim dc As New DataColumn


        dt.Columns.Add("Code", GetType(Integer))
        dt.Columns.Add("Name", GetType(String))

        Dim dRow_1 As DataRow = dt.NewRow()
        dRow_1("Code") = 2
        dRow_1("Name") = "Supplier"
        dt.Rows.Add(dRow_1)

        Return dt

    End Function

    ''' <summary>
    ''' Lays buttons out in pages: one new panel per page, each a copy of Pnl_Main_Group's position
    ''' and size, holding up to X_Total_Item_In_Frame buttons. Both returned arrays are 1-based and
    ''' index 0 is left unused; Cmd_MB_Main_Group_Name ends up with one slot per row of
    ''' X_Ds.Tables(0).
    ''' </summary>
    Sub Fill_Buttons(ByVal X_Ds As DataSet _
                     , ByVal X_Frm As System.Windows.Forms.Form _
                     , ByRef Pnl_Main_Group As System.Windows.Forms.Panel _
                     , ByRef Pnl_Main_Group_Array() As System.Windows.Forms.Panel _
                     , ByRef Cmd_MB_Main_Group_Name() As ThinkSoftLib001.ThinkSoftLib001 _
                     , ByRef Cmd_MB_Main_Group As ThinkSoftLib001.ThinkSoftLib001 _
                     , ByRef Cmd_Group_PREVIOUS As ThinkSoftLib001.ThinkSoftLib001 _
                     , ByRef Cmd_Group_NEXT As ThinkSoftLib001.ThinkSoftLib001 _
                     , ByRef Pnl_Main_Group_Array_POSITION As Integer _
                     , ByRef X_Total_Item_In_Row As Integer _
                     , ByVal X_Total_Item_In_Frame As Integer)

        If Pnl_Main_Group_Array Is Nothing Then ReDim Pnl_Main_Group_Array(0)

        Dim X_Message As String = ""

        Dim X_Row_No As Short = 0
        Dim X_Column_No As Short = 3
        Dim X_Btn_Count As Short = 1
        Dim X_Btn_Group_Count As Short = 1
        Dim X_No_of_Frame_Req As Short = 1

        Dim X_No_Of_Pages As Double = 0

        ' Drops the panels a previous call added to the form, so a refill replaces pages instead
        ' of stacking new ones on top of them.
        For X As Short = 0 To UBound(Pnl_Main_Group_Array)
            X_Frm.Controls.Remove(Pnl_Main_Group_Array(X))
        Next

        ' Page count for a partial last page: 9 rows at 4 per page gives 2.25, whose fraction is
        ' under 0.49, so 9/4+1 = 3.25 is stored in a Short and rounds to 3. 11 rows gives 2.75, so
        ' Int(2.75)+1 = 3. An empty table takes the Mod branch and yields 0 pages.
        If X_Ds.Tables(0).Rows.Count Mod X_Total_Item_In_Frame = 0 Then
            X_No_of_Frame_Req = X_Ds.Tables(0).Rows.Count / X_Total_Item_In_Frame
        Else
            X_No_Of_Pages = Val(X_Ds.Tables(0).Rows.Count) / Val(X_Total_Item_In_Frame)
            If X_No_Of_Pages - Int(X_No_Of_Pages) < 0.49 Then
                X_No_of_Frame_Req = X_Ds.Tables(0).Rows.Count / X_Total_Item_In_Frame + 1
            Else
                X_No_of_Frame_Req = Int(X_No_Of_Pages) + 1
            End If

            If X_No_of_Frame_Req = 0 Then X_No_of_Frame_Req = 1
        End If

        ReDim Pnl_Main_Group_Array(X_No_of_Frame_Req)

        ReDim Cmd_MB_Main_Group_Name(X_Ds.Tables(0).Rows.Count)

        ' Row and column offsets restart for each panel, but X_Btn_Count runs across all panels
        ' and is also the index into the button array.
        For X As Short = 1 To X_No_of_Frame_Req
            Pnl_Main_Group_Array(X) = New System.Windows.Forms.Panel
            Pnl_Main_Group_Array(X).Top = Pnl_Main_Group.Top
            Pnl_Main_Group_Array(X).Left = Pnl_Main_Group.Left
            Pnl_Main_Group_Array(X).Width = Pnl_Main_Group.Width
            Pnl_Main_Group_Array(X).Height = Pnl_Main_Group.Height
            Pnl_Main_Group_Array(X).Tag = X
            X_Frm.Controls.Add(Pnl_Main_Group_Array(X))
            X_Row_No = 0 : X_Btn_Group_Count = 1 : X_Column_No = 0

            For Y As Short = 1 To X_Total_Item_In_Frame
                Cmd_MB_Main_Group_Name(X_Btn_Count) = New ThinkSoftLib001.ThinkSoftLib001
                Cmd_MB_Main_Group_Name(X_Btn_Count).Top = X_Row_No
                Cmd_MB_Main_Group_Name(X_Btn_Count).Left = X_Column_No
                Cmd_MB_Main_Group_Name(X_Btn_Count).Height = 40

                ' The column step below uses the button's Width as it stands after this call;
                ' Height is fixed at 40 before it.
                M_Proc_Transfer_Property_MB_BUTTON(Cmd_MB_Main_Group _
                                                   , Cmd_MB_Main_Group_Name(X_Btn_Count) _
                                                   , False)

                Pnl_Main_Group_Array(X).Controls.Add(Cmd_MB_Main_Group_Name(X_Btn_Count))

                ' Wrapping is decided by the running button count, so with 4 per row buttons 1–3
                ' step right by width+2 and button 4 starts a new row 42 pixels down. Columns line
                ' up on every page only when items per frame is a multiple of items per row.
                If X_Btn_Count Mod X_Total_Item_In_Row > 0 Then
                    X_Column_No = X_Column_No + Cmd_MB_Main_Group_Name(X_Btn_Count).Width + 2
                Else
                    X_Row_No = X_Row_No + Cmd_MB_Main_Group_Name(X_Btn_Count).Height + 2
                    X_Column_No = 0
                End If

                ' Stops placing buttons once every row has one; the count is not advanced past the
                ' last row, so it never indexes beyond the array.
                If X_Btn_Count = X_Ds.Tables(0).Rows.Count Then
                    Exit For
                Else
                    X_Btn_Count = X_Btn_Count + 1
                End If
            Next
        Next

        ' Hides the template and shows page 1 as current, so Previous starts disabled.
        Pnl_Main_Group.Visible = False
        Pnl_Main_Group_Array_POSITION = 1
        Cmd_Group_PREVIOUS.Enabled = False
        Cmd_Group_PREVIOUS.ForeColor = Color.Gray

        ' Next is disabled only when all buttons fit on one page; UBound of the button array
        ' equals the row count.
        If UBound(Cmd_MB_Main_Group_Name) <= X_Total_Item_In_Frame Then
            Cmd_Group_PREVIOUS.Enabled = False
            Cmd_Group_PREVIOUS.ForeColor = Color.Gray
            Cmd_Group_NEXT.Enabled = False
            Cmd_Group_NEXT.ForeColor = Color.Gray
        End If

    End Sub


    ''' <summary>
    ''' Opens the named serial port, sets 9600 baud, 8 data bits, no parity, one stop bit and RTS
    ''' handshaking, and writes the fixed byte sequence. The Using block closes the port on exit,
    ''' even if Write throws.
    ''' </summary>
    Sub M_Proc_Open_Cash_Drawer_For_Seiral(ByVal X_Com_Port As String)
        Dim LPT1 As Byte() = {27, 112, 0, 25, 250}
        Using XX_Data As IO.Ports.SerialPort = My.Computer.Ports.OpenSerialPort(X_Com_Port)
            XX_Data.BaudRate = 9600
            XX_Data.DataBits = 8
            XX_Data.Parity = IO.Ports.Parity.None
            XX_Data.StopBits = IO.Ports.StopBits.One
            XX_Data.Handshake = IO.Ports.Handshake.RequestToSend
            XX_Data.Write(LPT1, 0, LPT1.Length)
        End Using
    End Sub


    ''' <summary>
    ''' Centres text in a field of X_len characters. Text whose trimmed length already equals X_len
    ''' comes back untrimmed, and longer text is cut to the first X_len characters of the untrimmed
    ''' input.
    ''' </summary>
    Private Function Add_Space(ByVal X_Msg As String, ByVal X_len As Integer) As String
        Dim X_Rtn_Msg As String = ""

        If X_Msg.Trim.Length = X_len Then
            Add_Space = X_Msg : Exit Function
        End If

        If X_Msg.Trim.Length > X_len Then
            X_Rtn_Msg = X_Msg.Substring(0, X_len)
        Else
            X_Rtn_Msg = X_Msg.Trim
            ' The Double bound is rounded to Integer: "ABC" in 6 gives (6-3)/2 = 1.5, which rounds
            ' to 2 leading spaces, then one trailing space fills it to "  ABC ".
            For X As Integer = 1 To (X_len - X_Msg.Trim.Length) / 2
                X_Rtn_Msg = " " + X_Rtn_Msg
            Next

            For X As Integer = X_Rtn_Msg.Length To X_len - 1
                X_Rtn_Msg += " "
            Next
        End If

        Return X_Rtn_Msg

    End Function


    ''' <summary>
    ''' Renders a DataTable as one HTML page. The title goes in its own one-cell table when it is
    ''' not blank, and an optional header row holds the column names. Values are appended as text
    ''' without encoding.
    ''' </summary>
    Public Function ConvertToHtmlFile(ByVal myTable As DataTable, ByVal X_Report_Title As String, ByVal X_Table_Column_Head_Req As Boolean) As String
        Dim X_Report_HTML As String = ""
        Dim sb As StringBuilder = New StringBuilder
        If myTable Is Nothing Then Throw New ArgumentNullException("myTable")
        sb.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        sb.Append("<head>")
        sb.Append("<title>")
        sb.Append("Page-")
        ' A new GUID in the title gives every generated page a distinct title.
        sb.Append(System.Guid.NewGuid.ToString)
        sb.Append("</title>")
        sb.Append("</head>")
        sb.Append("<body>")

        If X_Report_Title.Trim <> "" Then
            sb.Append("<table border='1px' cellpadding='5' cellspacing='0' bold='true'>")
            sb.Append("<tr align='center' valign='top'>")
            sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            sb.Append(X_Report_Title)
            sb.Append("</td><p>")
            sb.Append("</tr><p>")
            sb.Append("</table><p>")
        End If

        sb.Append("<table border='1px' cellpadding='5' cellspacing='0' ")
        sb.Append("style='border: solid 1px Silver; font-size: x-small;'>")

        If X_Table_Column_Head_Req = True Then
            sb.Append("<tr align='left' valign='top'>")
            For Each column As DataColumn In myTable.Columns
                ' Type is matched by its name, so only Int16, Int32, Int64 and Double count as
                ' numeric and are right-aligned; every other type, Decimal included, stays
                ' left-aligned.
                If column.DataType.ToString = "System.Int16" Or column.DataType.ToString = "System.Int32" Or column.DataType.ToString = "System.Int64" Or column.DataType.ToString = "System.Double" Then
                    sb.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                Else
                    sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                End If
                sb.Append(column.ColumnName)
                sb.Append("</td><p>")
            Next
            sb.Append("</tr><p>")
        End If

        For Each row As DataRow In myTable.Rows
            sb.Append("<tr align='left' valign='top'>")
            For Each column As DataColumn In myTable.Columns
                If column.DataType.ToString = "System.Int16" Or column.DataType.ToString = "System.Int32" Or column.DataType.ToString = "System.Int64" Or column.DataType.ToString = "System.Double" Then
                    sb.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                    ' Non-zero numbers are shown with two decimals and grouping taken from the
                    ' regional settings, e.g. 1234.5 as "1,234.50" where a comma groups thousands.
                    ' Zero, DBNull (which gives an empty string) and text Val reads as 0 are
                    ' written unchanged.
                    If Val(row(column.ColumnName).ToString) <> 0 Then
                        sb.Append(FormatNumber(row(column.ColumnName).ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                    Else
                        sb.Append(row(column.ColumnName).ToString)
                    End If
                Else
                    sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                    sb.Append(row(column.ColumnName).ToString)
                End If

                sb.Append("</td><p>")
            Next
        Next
        sb.Append("</tr><p>")
        sb.Append("</table><p>")

        sb.Append("</body>")
        sb.Append("</html>")
        X_Report_HTML = sb.ToString
        Return X_Report_HTML
    End Function

    ''' <summary>
    ''' Sends the pending drawer text to the station's receipt printer and records the opening in
    ''' CASH_DRAWER_OPEN_HISOTRY.
    ''' </summary>
    Sub M_Proc_Print_Open_CashDrawer()

        Dim X_DsSEARCH As New DataSet
        Dim X_Str_SQL As String = ""
        Dim X_Message As String = ""

        Dim Printer_Name As String
        Printer_Name = General_Variables.M_FI_StationMaster.ReceiptPrinterName
        Dim XX_PrinterSettings As New PrinterSettings
        XX_PrinterSettings.PrinterName = Printer_Name

        Dim XX_Print_Doc As New PrintDocument
        XX_Print_Doc.PrinterSettings.PrinterName = XX_PrinterSettings.PrinterName

        AddHandler XX_Print_Doc.PrintPage, AddressOf M_Proc_Print_Open_CashDrawer_01

        Try
            ' The PrintPage handler draws the shared string and clears it during this call.
            XX_Print_Doc.Print()
        Catch ex As Exception
            ' Exit Sub here still runs the Finally block, so a history row is written whether
            ' printing succeeded or threw.
            Dim MsgBox_Form As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            MsgBox_Form.ShowDialog() : MsgBox_Form.Dispose() : MsgBox_Form = Nothing : Exit Sub
        Finally

            X_Str_SQL = "INSERT INTO CASH_DRAWER_OPEN_HISOTRY("
            X_Str_SQL = X_Str_SQL & " COMP_NAME"
            X_Str_SQL = X_Str_SQL & ",USER_NAME"
            X_Str_SQL = X_Str_SQL & ",DATE_AND_TIME"
            X_Str_SQL = X_Str_SQL + ",LOC_CODE"
            X_Str_SQL = X_Str_SQL & ",unique_guid"
            X_Str_SQL = X_Str_SQL & ") VALUES("

            ' Single quotes are doubled so names containing apostrophes stay inside their SQL
            ' literals.
            X_Str_SQL = X_Str_SQL & "'" & My.Computer.Name.ToString.Trim.Replace("'", "''") & "'"
            X_Str_SQL = X_Str_SQL & ",'" & General_Variables.M_User_First_Name.Replace("'", "''") & "'"
            ' Stamps the row with the server's clock, not the workstation's, in a 12-hour form
            ' with an AM/PM marker.
            X_Str_SQL = X_Str_SQL & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt") & "'"
            X_Str_SQL = X_Str_SQL + ",'" & General_Variables.M_Company_Data.LOC_CODE.Trim.Replace("'", "''") & "'"
            ' Format "N" gives 32 hex digits without hyphens.
            X_Str_SQL = X_Str_SQL & ",'" & System.Guid.NewGuid.ToString("N") & "'"
            X_Str_SQL = X_Str_SQL & ")"

            ' Errors come back through X_Message rather than an exception, so a non-empty message
            ' after the call means the insert failed.
            ExecuteSQL(X_Str_SQL, X_Message)
            If X_Message.Trim <> "" Then
                Dim MsgBox_Form As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, X_Message, "", True, 0, True)
                MsgBox_Form.ShowDialog() : MsgBox_Form.Dispose() : MsgBox_Form = Nothing
            End If

        End Try

        ' Reached only when printing did not throw, because the Catch path leaves the sub before
        ' this line.
        RemoveHandler XX_Print_Doc.PrintPage, AddressOf M_Proc_Print_Open_CashDrawer_01

    End Sub

    ''' <summary>
    ''' Draws the shared text at the page's top-left corner in 11-point Arial. HasMorePages is left
    ''' false, so the job is a single page.
    ''' </summary>
    Private Sub M_Proc_Print_Open_CashDrawer_01(ByVal sender As System.Object, ByVal args As System.Drawing.Printing.PrintPageEventArgs)

        Dim X_Str_SQL As String = ""
        Dim X_Message As String = ""
        Dim X_DsSEARCH As New DataSet
        Dim X_DsSEARCH_1 As New DataSet
        Dim X_DsSEARCH_2 As New DataSet


        Dim X_Font As New Font("Arial", 11)

        args.Graphics.DrawString _
                      (General_Variables.M_Print_Open_CashDrawer_String_To_Print _
                      , X_Font _
                      , Brushes.Black _
                      , 0 _
                      , 0)

        ' Emptied after drawing so the next drawer opening does not print stale text.
        General_Variables.M_Print_Open_CashDrawer_String_To_Print = ""

    End Sub

    ''' <summary>
    ''' Brings FI_App_Sch and FI_App_Sch_Attended up to the current schema by issuing every step on
    ''' each call. Failures come back in X_Message, which is never checked, so steps that fail
    ''' because the table, column or index already exists are skipped and the rest still run. The
    ''' function has no Return, so callers always get False.
    ''' </summary>
    Function Update_Appointment_Schedule() As Boolean
        Dim X_Str_SQL As String = ""
        Dim X_Message As String = ""

        X_Str_SQL = "create table FI_App_Sch(App_ID integer,App_DateTime datetime "
        X_Str_SQL = X_Str_SQL & ",Cust_ID integer"
        X_Str_SQL = X_Str_SQL & ",SP_ID integer"
        X_Str_SQL = X_Str_SQL & ",ITEM_CD varchar(40)"
        X_Str_SQL = X_Str_SQL & ",User_ID_Attended integer "
        X_Str_SQL = X_Str_SQL & " ,Constraint PK_FI_App_Sch_ID primary key(App_ID) "
        X_Str_SQL = X_Str_SQL + ")"
        ExecuteSQL(X_Str_SQL, X_Message)

        ' Each added column is followed by an update that fills nulls, so existing rows get a
        ' usable default.
        X_Str_SQL = "alter table FI_App_Sch add ItemID int" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "update FI_App_Sch set ItemID=0 where ItemID is null " : ExecuteSQL(X_Str_SQL, X_Message)

        X_Str_SQL = "alter table FI_App_Sch add UserID int,UserName varchar(50),StationID int,StationName varchar(60),Attended_UserID int,Attended_UserName varchar(50),Attended_StationID int,Attended_StationName varchar(60)" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "alter table FI_App_Sch drop column Service_ID " : ExecuteSQL(X_Str_SQL, X_Message) 'colm not req
        X_Str_SQL = "alter table FI_App_Sch add  SP_ID integer" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "alter table FI_App_Sch add  Created_Date date,Attended_Date date" : ExecuteSQL(X_Str_SQL, X_Message)

        If M_MS_Sql_Database = True Then
            X_Str_SQL = "alter table FI_App_Sch add Notes text" : ExecuteSQL(X_Str_SQL, X_Message)
        Else
            X_Str_SQL = "alter table FI_App_Sch add column Notes memo" : ExecuteSQL(X_Str_SQL, X_Message)
        End If

        X_Str_SQL = "alter table FI_App_Sch add  ComboID int" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "update FI_App_Sch set ComboID=0 where ComboID is null" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "alter table  FI_App_Sch add  App_ID_COMBO int" : ExecuteSQL(X_Str_SQL, X_Message)
        ' A row with no combo link points to itself through App_ID_COMBO.
        X_Str_SQL = "update FI_App_Sch set App_ID_COMBO=App_ID where App_ID_COMBO is null" : ExecuteSQL(X_Str_SQL, X_Message)

        'col for service provider invoice id
        X_Str_SQL = "alter table FI_App_Sch add Invoice_ID int" : ExecuteSQL(X_Str_SQL, X_Message)

        X_Str_SQL = "alter table FI_App_Sch add App_DateTime_END datetime" : ExecuteSQL(X_Str_SQL, X_Message)
        ' This update has no filter, so every call resets each row's end time to its start time.
        X_Str_SQL = "update FI_App_Sch set App_DateTime_END=App_DateTime  " : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "alter table FI_App_Sch add Table_Ref_No varchar(50)" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "update FI_App_Sch set Table_Ref_No=' ' where Table_Ref_No is null " : ExecuteSQL(X_Str_SQL, X_Message)

        ' Order matters: the old single-column key is dropped, Loc_Code is filled with this
        ' location and made NOT NULL, then App_ID and Loc_Code together become the key. A primary
        ' key column cannot hold nulls.
        X_Str_SQL = "alter table FI_App_Sch drop constraint  PK_FI_App_Sch_ID" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "alter table FI_App_Sch  add Loc_Code varchar(50) " : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "update FI_App_Sch set loc_code='" & General_Variables.M_Company_Data.LOC_CODE.Replace("'", "''") & "' where loc_code is null" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "alter table FI_App_Sch  alter column Loc_Code varchar(50) not null" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "alter table FI_App_Sch  alter column App_ID integer not null" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "alter table FI_App_Sch add constraint PK_FI_App_Sch_ID_Loc_code primary key(App_ID,loc_code)" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "alter table FI_App_Sch  alter column Cust_ID integer not null" : ExecuteSQL(X_Str_SQL, X_Message)
        'unique index
        X_Str_SQL = "create unique index IDX_FI_App_Sch_App_DateTime_ItemID_SP_ID_LOC_CODE_Cust_ID ON FI_App_Sch(App_DateTime,ItemID,SP_ID,loc_code,Cust_ID)" : ExecuteSQL(X_Str_SQL, X_Message)

        ' Rows with no status are classed once by date. Run at 10:00, rows at or before 10:00 the
        ' previous day become Deleted and rows from today's midnight onward become Open. Rows in
        ' between keep a null status until a later call.
        X_Str_SQL = "alter table FI_App_Sch  add  Status varchar(10)" : ExecuteSQL(X_Str_SQL, X_Message)

        If M_MS_Sql_Database = True Then
            ' SQL Server needs quoted date literals, so the # delimiters are swapped for quotes.
            ' The other branch keeps # for Access. The dates are written dd-MMM-yyyy in the
            ' invariant culture, whatever the machine's culture.
            X_Str_SQL = ("update FI_App_Sch set Status='Deleted' where status is null and App_DateTime <= #" & DateTime.Now.AddDays(-1).ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#").Replace("#", "'") : ExecuteSQL(X_Str_SQL, X_Message)
        Else
            X_Str_SQL = ("update FI_App_Sch set Status='Deleted' where status is null and App_DateTime <= #" & DateTime.Now.AddDays(-1).ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#") : ExecuteSQL(X_Str_SQL, X_Message)
        End If
        If M_MS_Sql_Database = True Then
            X_Str_SQL = ("update FI_App_Sch set Status='Open' where status is null and App_DateTime >=#" & Now.ToString("dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#").Replace("#", "'") : ExecuteSQL(X_Str_SQL, X_Message)
        Else
            X_Str_SQL = ("update FI_App_Sch set Status='Open' where status is null and App_DateTime >=#" & Now.ToString("dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#") : ExecuteSQL(X_Str_SQL, X_Message)
        End If
        X_Str_SQL = "alter table FI_App_Sch  add  Confirm_Date datetime" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "alter table FI_App_Sch  add  Cancel_Date datetime" : ExecuteSQL(X_Str_SQL, X_Message)
        X_Str_SQL = "alter table FI_App_Sch  add  Executed_Date datetime" : ExecuteSQL(X_Str_SQL, X_Message)

        X_Str_SQL = "alter table FI_App_Sch  add Invoice_no int" : ExecuteSQL(X_Str_SQL, X_Message)

        X_Str_SQL = "create table FI_App_Sch_Attended("
        X_Str_SQL = X_Str_SQL + " App_ID int not null"
        X_Str_SQL = X_Str_SQL + ",Invoice_no int not null"
        X_Str_SQL = X_Str_SQL + ",C_Date datetime not null"
        X_Str_SQL = X_Str_SQL + ",Constraint PK_FI_App_Sch_Attended primary key(App_ID,Invoice_no) "
        X_Str_SQL = X_Str_SQL + ")"
        ExecuteSQL(X_Str_SQL, X_Message)

    End Function

    ''' <summary>
    ''' Keeps only characters Char.IsDigit accepts, so "A1-b2" gives "12"; an empty string gives an
    ''' empty result.
    ''' </summary>
    Function M_Proc_Remove_Non_Numeric_Charactor(ByVal X_Input_String As String) As String
        Dim X_Return As String = ""
        For Each X_Char As Char In X_Input_String
            If Char.IsDigit(X_Char) Then X_Return = X_Return & X_Char
        Next
        Return X_Return
    End Function

    ''' <summary>
    ''' Keeps letters and digits and drops spaces and punctuation, so "a b-1" gives "ab1". Mid is
    ''' 1-based, so the loop runs from 1 to Length, and a Nothing input throws when Length is read.
    ''' </summary>
    Function M_Proc_Remove_Special_Character(ByVal X_Input_String As String) As String
        Dim X_Return As String = ""
        For X = 1 To X_Input_String.Length
            If Char.IsLetterOrDigit(Mid(X_Input_String, X, 1)) Then
                X_Return = X_Return & Mid(X_Input_String, X, 1)
            End If
        Next
        Return X_Return
    End Function


    Sub Print_Cash_Settle_Report(ByVal X_Record_ID As Integer)
        Dim X_Str_SQL As String = ""
        Dim X_Message As String = ""

        ' PrintPage handlers receive only sender and event arguments, so a per-report value has to
        ' travel through shared state such as this module variable.
        XXX_FI_Cashier_IN_OUT_Log = X_Record_ID

        Dim Printer_Name As String
        Dim XX_PrinterSettings As New PrinterSettings

        ' The bill printer name is overwritten on the next line, so the report always goes to the
        ' receipt printer.
        Printer_Name = General_Variables.M_FI_StationMaster.BillPrinterName
        XX_PrinterSettings.PrinterName = Printer_Name
        Printer_Name = General_Variables.M_FI_StationMaster.ReceiptPrinterName
        XX_PrinterSettings.PrinterName = Printer_Name

        Dim XX_Print_Doc As New PrintDocument
        XX_Print_Doc.PrinterSettings.PrinterName = XX_PrinterSettings.PrinterName

        AddHandler XX_Print_Doc.PrintPage, AddressOf Print_Cash_Settle_Report_01

        Try
            XX_Print_Doc.Print()
        Catch ex As Exception
            Dim MsgBox_Form As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            MsgBox_Form.ShowDialog() : MsgBox_Form.Dispose() : MsgBox_Form = Nothing : Exit Sub
        End Try

        ' Reached only when printing did not throw, because the Catch path leaves the sub first.
        RemoveHandler XX_Print_Doc.PrintPage, AddressOf Print_Cash_Settle_Report_01

    End Sub

End Module
