' Handlers on the main entry form that list service lines and items below their minimum stock,
' build a consolidated cashier closing summary that is queued as an HTML event, and keep this
' machine's public IP on record. The two service lists start from the shared select built by
' Check_Service_Proc_Query, add a status filter, and then run a second query over invoice lines
' that have a service provider; each result appears in a Frm_Help dialog. For the consolidated
' report, Create_File_For_Email_FOR_Consolidated calls Create_DataSet_FOR_Consolidated, which
' fills a three-column temp table from several report sources, then turns the rows into HTML and
' inserts them into FI_Pend_Events. A timer runs PutPublicIPProcedure, which checks a remote
' expiry date, stores the Base64 form of the IP through M_POPIP_Check_File_Write, and updates the
' remote row. The global flags M_MS_Access_Database and M_MS_Sql_Database choose the SQL dialect
' everywhere.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid
Imports System.Text
Imports Microsoft.Win32
Imports System.IO
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Math
Imports System.Printing
Imports System.Drawing.Printing
Imports System.Management
Imports Newtonsoft.Json
Imports System.Web.HttpUtility
Imports System.Drawing.Drawing2D
Imports System.Web.UI.WebControls
Imports PrisaTro
Imports System.Threading
Imports System.Web

Partial Public Class Frm_Main_Entry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs two queries in turn and shows each in its own dialog only when it returns rows. The
    ''' first reads monitor log rows with prepared_status 0. The second reads unsettled invoice
    ''' lines that have a Service_Provider_ID above zero, with no date bound. An empty result is
    ''' skipped without a message.
    ''' </summary>
    Private Sub Cmd_Pending_Spa_Service_List_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Pending_Spa_Service_List.Click
        Dim SQRY As String = ""
        Dim Msg As String = ""
        Dim mdset As New DataSet

        ' The base query ends at "From FI_KOT_MONITOR_LOG a", so the where and order by clauses
        ' can be appended straight after it.
        SQRY = Check_Service_Proc_Query()
        SQRY = SQRY & " where prepared_status = 0"
        SQRY = SQRY & " order by ref_no,kot_datetime asc"

        mdset = GetDataSet(SQRY, Msg, "", True)
        If Msg.Trim <> "" Then
            Dim M As New MsgBoxThinkSoft(M_MsgBox_Title, Msg, "", True, 0, True)
            M.ShowDialog()
            M.Dispose()
        End If
        If mdset.Tables(0).Rows.Count = 0 Then
        Else
            Dim f1 As New Frm_Help("List Of Pending Service(displayed at SCREEN)", SQRY, Nothing, Nothing, Me, mdset, "")
            f1.ShowDialog()
            f1.Dispose()
        End If

        ' Invoice lines and headers are joined on ref_no through the comma join. Each name column
        ' is a correlated subquery, so a line whose provider, station or item has no master row
        ' gets Null in that column instead of being dropped.
        SQRY = " select item_desc,"
        SQRY = SQRY & " (select first_Name from FI_Service_Provider x  where x.Service_Provider_ID =  a.Service_Provider_ID) as [ServiceP]"
        SQRY = SQRY & ",qty"
        SQRY = SQRY & ",FTR_REF_DATE as [DateTime]"
        SQRY = SQRY & ",(select StationName from FI_StationMaster where StationID = a.StationID) as [StationNm]"
        SQRY = SQRY & ",(select Make_Time from fi_itmmast where ItemID=a.itemID) as [MakeTime]"
        SQRY = SQRY & ",a.ref_no as [InvoiceNo]"
        SQRY = SQRY & ",D_C_P_REF_NO as [Other Ref]"
        SQRY = SQRY & ",(select item_desc_sl from fi_itmmast where itemId = a.ItemID) as [ItemDescSL]"
        SQRY = SQRY & " from fi_giisftr a , fi_giishead b "
        SQRY = SQRY & " where(a.ref_no = b.ref_no)"
        SQRY = SQRY & " and Service_Provider_ID > 0"

        mdset = GetDataSet(SQRY, Msg, "", True)
        If Msg.Trim <> "" Then
            Dim M As New MsgBoxThinkSoft(M_MsgBox_Title, Msg, "", True, 0, True)
            M.ShowDialog()
            M.Dispose()
        End If
        If mdset.Tables(0).Rows.Count = 0 Then
        Else
            Dim f17 As New Frm_Help("List Of Pending Service", SQRY, Nothing, Nothing, Me, mdset, "")
            f17.ShowDialog()
            f17.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Returns the shared select list over FI_KOT_MONITOR_LOG aliased as a, with no where clause,
    ''' so callers must add their own filter and ordering. Giisftr_Header_ID is selected twice: once
    ''' as [Invoice No] and once under its own name.
    ''' </summary>
    Private Function Check_Service_Proc_Query() As String
        Dim SQRY As String = "select item_desc as [Name]"
        SQRY = SQRY & ",(select first_Name from FI_Service_Provider x  where x.Service_Provider_ID =  a.Service_Provider_ID) as [ServiceP]"
        SQRY = SQRY & ",qty"
        SQRY = SQRY & ",kot_datetime as [Date]"
        ' The Time column is built per dialect. Access format 'hh:nn' gives hours and minutes. On
        ' SQL Server, style 100 ends with the time, for example " 9:05PM"; right(…,7) takes those
        ' seven characters and ltrim drops the padding, which gives "9:05PM".
        If M_MS_Access_Database = True Then
            SQRY = SQRY & ",format(kot_datetime,'hh:nn') as [Time]"
        Else
            SQRY = SQRY & ",ltrim(right(convert(varchar(25), kot_datetime, 100), 7)) as [Time]"
        End If
        ' The station here comes from Display_Station_ID, while the invoice queries in the
        ' handlers look up StationID.
        SQRY = SQRY & ",(select StationName from FI_StationMaster where StationID = a.Display_Station_ID) as [StationNm]"
        SQRY = SQRY & ",Make_Time as [MakeTime]"
        SQRY = SQRY & ",Giisftr_Header_ID AS [Invoice No]"
        SQRY = SQRY & ",D_C_P_REF_NO as [Other Ref]"
        SQRY = SQRY & ",Giisftr_Header_ID"
        SQRY = SQRY & ",(select item_desc_sl from fi_itmmast where itemId = a.ItemID) as [ItemDescSL]"
        SQRY = SQRY & ",BAR_CODE_NON_BAR_CODE "

        SQRY = SQRY & " From FI_KOT_MONITOR_LOG a "

        Check_Service_Proc_Query = SQRY
    End Function

    ''' <summary>
    ''' Lists monitor rows with prepared_status 2 from the last 24 hours, then settled invoice lines
    ''' with a service provider from the same window. Only the second query reports an empty result
    ''' to the user.
    ''' </summary>
    Private Sub Cmd_Over_Spa_Service_List_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Over_Spa_Service_List.Click
        Dim SQRY As String = ""
        Dim Msg As String = ""
        Dim mdset As New DataSet

        SQRY = Check_Service_Proc_Query()
        SQRY = SQRY & " where prepared_status = 2"
        ' Access needs date literals in # signs, and the SQL Server branch turns them into quotes.
        ' Replace changes every # in the query, so no selected expression may contain one. The
        ' bound is 24 hours back from now, not the start of yesterday. The date text is written
        ' dd-MMM-yyyy in the invariant culture, whatever the machine's culture.
        SQRY = SQRY & " and kot_datetime >#" & DateAdd(DateInterval.Day, -1, Now).ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
        SQRY = SQRY & " order by ref_no,kot_datetime asc"
        If M_MS_Sql_Database = True Then
            SQRY = SQRY.Replace("#", "'")
        End If

        mdset = GetDataSet(SQRY, Msg, "", True)
        If Msg.Trim <> "" Then
            Dim M As New MsgBoxThinkSoft(M_MsgBox_Title, Msg, "", True, 0, True)
            M.ShowDialog()
            M.Dispose()
        End If
        If mdset.Tables(0).Rows.Count = 0 Then
        Else
            Dim f1 As New Frm_Help("List Of Pending Service", SQRY, Nothing, Nothing, Me, mdset, "")
            f1.ShowDialog()
            f1.Dispose()
        End If

        ' The same lookups as in the pending list, but read from the settled line and header
        ' tables.
        SQRY = " select item_desc,"
        SQRY = SQRY & " (select first_Name from FI_Service_Provider x  where x.Service_Provider_ID =  a.Service_Provider_ID) as [ServiceP]"
        SQRY = SQRY & ",qty"
        SQRY = SQRY & ",FTR_REF_DATE as [DateTime]"
        SQRY = SQRY & ",(select StationName from FI_StationMaster where StationID = a.StationID) as [StationNm]"
        SQRY = SQRY & ",(select Make_Time from fi_itmmast where ItemID=a.itemID) as [MakeTime]"
        SQRY = SQRY & ",a.ref_no as [InvoiceNo]"
        SQRY = SQRY & ",D_C_P_REF_NO as [Other Ref]"
        SQRY = SQRY & ",(select item_desc_sl from fi_itmmast where itemId = a.ItemID) as [ItemDescSL]"
        SQRY = SQRY & " from fi_giisftr_settled a , fi_giishead_settled b "
        SQRY = SQRY & " where a.ref_no = b.ref_no "
        SQRY = SQRY & " and Service_Provider_ID > 0"
        ' The same 24-hour bound, applied to the settled header's ref_date. The # markers are
        ' rewritten to quotes for SQL Server just as in the first query.
        SQRY = SQRY & " and b.ref_date >#" & DateAdd(DateInterval.Day, -1, Now).ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
        If M_MS_Sql_Database = True Then
            SQRY = SQRY.Replace("#", "'")
        End If
        mdset = GetDataSet(SQRY, Msg, "", True)
        If Msg.Trim <> "" Then
            Dim M As New MsgBoxThinkSoft(M_MsgBox_Title, Msg, "", True, 0, True)
            M.ShowDialog()
            M.Dispose()
        End If
        ' An empty settled result shows a message. The first query in this handler stays silent
        ' when it is empty.
        If mdset.Tables(0).Rows.Count = 0 Then
            Dim M2 As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry no any Finished Service .......", "", True, 0, True)
            M2.ShowDialog()
            M2.Dispose()
        Else
            Dim f17 As New Frm_Help("List Of Pending Service(WITHOUT MONITOR ON SCREEN)", SQRY, Nothing, Nothing, Me, mdset, "")
            f17.ShowDialog()
            f17.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the company setting equals "Yes" exactly, since the string comparison is
    ''' case-sensitive. It maps the POS location to a linked location code. If the link row exists
    ''' and is not Null, it lists active items whose closing stock is below a positive minimum
    ''' level. ShortQty is the minimum minus the stock, so a minimum of 10 with a stock of 4 shows
    ''' 6.
    ''' </summary>
    Private Sub List_Of_Item_Below_Min_Qty()
        Dim RsTemp As New DataSet
        Dim Msg As String = ""
        Dim Sqry As String = ""

        If M_Company_Data.POP_UP_Required_For_Min_Stk_Lev = "Yes" Then
            ' Single quotes in the location code are doubled so the value cannot end the SQL
            ' literal early.
            Sqry = "select Ixbevo_Loc_Code from FI_POS_LOC_TO_IXBEVO_LOC_LINK where Pos_Loc_Code='" & M_Company_Data.LOC_CODE.Trim.Replace("'", "''") & "'"
            RsTemp = GetDataSet(Sqry, Msg, "", True)
            If RsTemp Is Nothing = False Then
                If RsTemp.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(RsTemp.Tables(0).Rows(0).Item("Ixbevo_Loc_code")) = False Then
                        Sqry = "select "
                        Sqry = Sqry & " a.item_cd as [ItemCode]"
                        Sqry = Sqry & ",item_desc as [Name]"
                        Sqry = Sqry & ",a.cl_stk as [Stock]"
                        Sqry = Sqry & ",b.MIN_STK_LEVEL as [MinStkLevel] "
                        Sqry = Sqry & ",(b.MIN_STK_LEVEL-a.cl_stk) as [ShortQty]"
                        Sqry = Sqry & " from tbl_stkitems a "
                        Sqry = Sqry & ",itmmast b "
                        Sqry = Sqry & " where a.item_cd=b.item_cd "
                        ' The linked code from the first query becomes the loc_code filter,
                        ' escaped the same way.
                        Sqry = Sqry & " and loc_code='" & RsTemp.Tables(0).Rows(0).Item("Ixbevo_Loc_code").ToString.Trim.Replace("'", "''") & "'"
                        Sqry = Sqry & " and a.cl_stk < b.MIN_STK_LEVEL "
                        Sqry = Sqry & " and b.MIN_STK_LEVEL > 0"
                        Sqry = Sqry & " and b.active_inActive='A'"

                        RsTemp = GetDataSet(Sqry, Msg, "", True)

                        If RsTemp Is Nothing = False Then
                            If RsTemp.Tables(0).Rows.Count > 0 Then
                                Dim F2 As New Frm_Help("List of Stock goes down from Min. Stk level", Sqry, Nothing, Nothing, Me, RsTemp, "")
                                F2.ShowDialog()
                                F2.Dispose()
                            End If
                        End If
                        ' Leaves as soon as the linked query has run, whether or not rows were
                        ' shown, so the Dispose at the end runs only on paths where no link was
                        ' found.
                        Exit Sub
                    End If
                End If
            End If
        End If
        RsTemp.Dispose()
    End Sub

    Private Sub Cmd_MB_Package_Details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Package_Details.Click
        Dim F1 As New FI_Package_Trans_History(0, "")
        F1.ShowDialog()
        F1.Dispose()
    End Sub

    ''' <summary>
    ''' Selects delivery rows not yet sent to the kitchen, meaning Kot_Process_DT is Null, that are
    ''' due by the end of the server's current day. The customer name comes from FI_Caller_Master
    ''' matched on CustomerID.
    ''' </summary>
    Private Sub Cmd_FI_KOT_AND_Delivery_Management_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_FI_KOT_AND_Delivery_Management.Click
        Dim Sqry As String = ""
        Dim Msg As String = ""
        Dim RsTemp As New DataSet

        Sqry = " select InvoiceID"
        Sqry = Sqry & ",Invoice_DT"
        Sqry = Sqry & ",Expected_Delivery_DT"
        Sqry = Sqry & ",(select fname from FI_Caller_Master where CallerIDNumber =a.CustomerID) as [CustomerName]"
        Sqry = Sqry & ",item_desc "
        Sqry = Sqry & ",qty"
        Sqry = Sqry & " from FI_KOT_AND_Delivery_Management a "
        Sqry = Sqry & " where Kot_Process_DT is null "
        ' The bound is the server date plus " 23:59", so anything due up to the last minute of
        ' today is included. Format writes the month abbreviation in the machine's current
        ' culture, not the invariant one used in the other date filters.
        Sqry = Sqry & " and Expected_Delivery_DT <='" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy") & " 23:59'"

        RsTemp = GetDataSet(Sqry, Msg, "", True)
    End Sub

    ''' <summary>
    ''' Opens the separate remote connection, runs a single create table for Gmail_Link_To_Pos_Rest
    ''' keyed on Gmail_Id with text columns for the client id, client secret and refresh token, then
    ''' closes the connection. Creating a table that already exists fails in SQL, and any error text
    ''' lands in Msg.
    ''' </summary>
    Public Sub Update_EvvoTia_Site_Gmail_Link_To_POS()
        Dim Sqry As String = ""
        Dim Msg As String = ""
        Call M_Proc_Open_Connection_EVVOTIA()
        Sqry = "create table Gmail_Link_To_Pos_Rest("
        Sqry = Sqry & " Gmail_Id varchar(100) not null"
        Sqry = Sqry & ",Company_Name varchar(75)"
        Sqry = Sqry & ",valid_From_dt datetime"
        Sqry = Sqry & ",Valid_To_Dt datetime"
        Sqry = Sqry & ",client_id text"
        Sqry = Sqry & ",client_secret text"
        Sqry = Sqry & ",refresh_token text"
        Sqry = Sqry & ",constraint pk_Gmail_Link_To_Pos_Rest primary key(Gmail_Id)"
        Sqry = Sqry & ")"

        Call ExecuteSQL_EVVOTIA(Sqry, Msg)
        Call M_Proc_Close_Connection_EVVOTIA()
    End Sub

    Private Sub Cmd_EmaarUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_EmaarUpload.Click
        Dim F1 As New Frm_Emaar_Upload_Data
        F1.ShowDialog()
        F1.Dispose()
    End Sub

    Private Sub Frm_Main_Entry_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    End Sub

    ''' <summary>
    ''' Builds the consolidated cashier summary for one cashier record and queues it as a pending
    ''' event whose detail is HTML. A missing dataset or an empty one stops the method with a
    ''' message box and a log entry. Failures after that point are only logged.
    ''' </summary>
    Private Sub Create_File_For_Email_FOR_Consolidated(ByVal X_Record_No As Long)
        Dim SFileName As String = ""
        Dim RsTemp As New DataSet
        Dim Msg As String = ""


        ' Nothing comes back when the sale summary or the hourly summary reported error text.
        RsTemp = Create_DataSet_FOR_Consolidated(X_Record_No)
        SFileName = ""
        If RsTemp Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Logevent("Report not created.....for email!")
            Exit Sub
        End If
        If RsTemp.Tables(0).Rows.Count = 0 Then
            Logevent("Report not found.....for email!")
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        Try
            System.Windows.Forms.Application.DoEvents()
            Dim HtmlContent As String
            Dim ID As Integer
            ' Removes separator rows, meaning rows whose first column contains "==" or trims to
            ' empty. String.Trim treats the non-breaking spaces written as spacer rows as white
            ' space, so those spacer rows are removed here as well. AcceptChanges then commits the
            ' deletions before the table is rendered.
            For I As Integer = 0 To RsTemp.Tables(0).Rows.Count - 1
                If InStr(RsTemp.Tables(0).Rows(I).Item(0).ToString.Trim, "==") > 0 Or RsTemp.Tables(0).Rows(I).Item(0).ToString.Trim = "" Then
                    RsTemp.Tables(0).Rows(I).Delete()
                End If
            Next
            RsTemp.Tables(0).AcceptChanges()
            HtmlContent = ConvertToHtmlFile(RsTemp.Tables(0), "Cashier Closing Detail as on : " & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt") & "  Company: " & M_Company_Data.Name & " Location : " & M_Company_Data.LOC_CODE, True)

            ID = 0
            ' Single quotes in the HTML become double quotes so the whole markup can sit inside
            ' one SQL string literal. For example, class='x' becomes class="x".
            HtmlContent = HtmlContent.Replace("'", """")
            ' The next Event_ID is the current maximum plus 1, or 1 when the table has no rows or
            ' the maximum is Null. SFileName carries the error text from these calls.
            Msg = "select max(Event_ID) from FI_Pend_Events"
            RsTemp = GetDataSet(Msg, SFileName, "", True)
            If RsTemp.Tables(0).Rows.Count = 0 Then
                ID = 1
            Else
                If IsDBNull(RsTemp.Tables(0).Rows(0).Item(0)) = True Then
                    ID = 1
                Else
                    ID = CInt(RsTemp.Tables(0).Rows(0).Item(0).ToString.Trim) + 1
                End If
            End If

            Msg = "insert into FI_Pend_Events(Event_ID,Event_Subject,Event_Detail) values("
            Msg = Msg & ID
            ' The subject includes the server time, the company name and the location, with quotes
            ' in the last two doubled.
            Msg = Msg & ",'" & "Cash Closing (Consolidated) Report at : " & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt") & "  Company: " & Replace(M_Company_Data.Name, "'", "''") & " Location : " & Replace(M_Company_Data.LOC_CODE, "'", "''") & "'"

            If M_MS_Access_Database = True Then
                Msg = Msg & ",'" & HtmlContent.ToString.Trim & "'"
            Else
                ' On SQL Server the N prefix keeps non-ASCII characters in the HTML intact.
                Msg = Msg & ",N'" & HtmlContent.ToString.Trim & "'"
            End If
            Msg = Msg & ")"

            ExecuteSQL(Msg, SFileName)
            ' Error text from the insert is turned into an exception so the catch below logs it
            ' like any other failure.
            If SFileName.Trim <> "" Then
                Throw New Exception(SFileName)
            End If
        Catch ex As Exception
            Logevent(ex.Message.Trim)
        End Try
    End Sub

    ''' <summary>
    ''' Collects every section of the consolidated report into a temp table with PARA01 as the
    ''' label, para02 as the quantity and Para03 as the value. The sections are written in this
    ''' order: sale summary rows, then spacers and an "Hour Summary" heading with hourly totals,
    ''' then spacers and an "Item Menu Summary" heading with item rows and a discount row. The
    ''' method returns the temp table's rows as Type, Qty and Value. It returns Nothing only when
    ''' the sale summary or the hourly summary reported error text.
    ''' </summary>
    Private Function Create_DataSet_FOR_Consolidated(ByVal X_Record_No As Long) As DataSet
        Dim SFileName As String = ""
        Dim RsTemp As New DataSet
        Dim Msg As String = ""
        Dim RsSale As New DataSet
        Dim RsHourly As New DataSet
        Dim DisAmt As Double = 0

        Dim Temp_Table_1 As String

        Dim objRep As New Reports(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, M_SQL_Password)

        ' The temp table name comes from M_Proc_Generate_Temp_File_Name and is used in every later
        ' statement.
        Temp_Table_1 = M_Proc_Generate_Temp_File_Name("sa", True, "")

        If M_MS_Access_Database = True Then
            ' The label column is nvarchar on SQL Server so Unicode item names survive.
            Msg = "create table " & Temp_Table_1 & "(PARA01 varchar(80),para02 decimal(18,3),Para03 decimal(18,3))"
        Else
            Msg = "create table " & Temp_Table_1 & "(PARA01 nvarchar(80),para02 decimal(18,3),Para03 decimal(18,3))"
        End If
        ExecuteSQL(Msg, SFileName)

        RsSale = objRep.Sale_Summary2(Nothing, Nothing, X_Record_No, "", False, "Cashier Date", SFileName, True, False)
        If SFileName.Trim <> "" Then
            MsgBox(SFileName, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Return Nothing
        End If
        RsSale.Tables(0).TableName = "SaleSummary"
        For i As Long = 0 To RsSale.Tables(0).Rows.Count - 1
            Msg = "insert into " & Temp_Table_1 & "(para01,para03) values("
            If M_MS_Access_Database = True Then
                Msg = Msg & "'" & RsSale.Tables(0).Rows(i).Item(0).ToString.Trim.Replace("'", "''") & "'"
            Else
                Msg = Msg & "N'" & RsSale.Tables(0).Rows(i).Item(0).ToString.Trim.Replace("'", "''") & "'"
            End If

            ' A blank value is stored as Null. Otherwise the value's text goes into the SQL
            ' unquoted, as a numeric literal.
            If RsSale.Tables(0).Rows(i).Item(1).ToString.Trim <> "" Then
                Msg = Msg & "," & RsSale.Tables(0).Rows(i).Item(1).ToString.Trim
            Else
                Msg = Msg & ",Null"
            End If

            Msg = Msg & ")"
            ExecuteSQL(Msg, SFileName)
        Next
        ' The error holder is cleared here because the row inserts above may have left text in it,
        ' and that text would otherwise stop the next check.
        SFileName = ""
        RsHourly = objRep.Sale_Hour_Summary(Nothing, Nothing, X_Record_No, "", False, SFileName, X_Record_No)
        If SFileName.Trim <> "" Then
            MsgBox(SFileName, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Return Nothing
        End If
        If RsHourly Is Nothing = False Then
            RsHourly.Tables(0).TableName = "HourSummary"
            If RsHourly.Tables(0).Rows.Count > 0 Then
                Msg = "insert into " & Temp_Table_1 & "(para01) values("
                ' Two rows holding two non-breaking spaces each act as blank spacer lines before
                ' the heading row.
                Msg = Msg & "'" & ChrW(160) & ChrW(160) & "')"
                ExecuteSQL(Msg, SFileName)
                Msg = "insert into " & Temp_Table_1 & "(para01) values("
                Msg = Msg & "'" & ChrW(160) & ChrW(160) & "')"
                ExecuteSQL(Msg, SFileName)
                Msg = "insert into " & Temp_Table_1 & "(para01) values("
                Msg = Msg & "'" & "Hour Summary" & "')"
                ExecuteSQL(Msg, SFileName)

                For i As Long = 0 To RsHourly.Tables(0).Rows.Count - 1
                    DisAmt = 0
                    Msg = "insert into " & Temp_Table_1 & "(para01,para03) values("
                    Msg = Msg & "'" & RsHourly.Tables(0).Rows(i).Item("Time_12F").ToString.Trim.Replace("'", "''") & "'"
                    ' Columns.IndexOf returns -1 when a column is missing, so only sales-type
                    ' columns found at position 1 or later are added. For example, Dine 100 +
                    ' Counter 50 + Delivery 25 gives 175 for that hour.
                    If Val(RsHourly.Tables(0).Columns.IndexOf("Dine_IN_Amt").ToString) > 0 Then
                        DisAmt = DisAmt + Val(RsHourly.Tables(0).Rows(i).Item("Dine_IN_Amt").ToString)
                    End If

                    If Val(RsHourly.Tables(0).Columns.IndexOf("Counter_Amt").ToString) > 0 Then
                        DisAmt = DisAmt + Val(RsHourly.Tables(0).Rows(i).Item("Counter_Amt").ToString)
                    End If

                    If Val(RsHourly.Tables(0).Columns.IndexOf("Delivery_Amt").ToString) > 0 Then
                        DisAmt = DisAmt + Val(RsHourly.Tables(0).Rows(i).Item("Delivery_Amt").ToString)
                    End If

                    If Val(RsHourly.Tables(0).Columns.IndexOf("Corporate_Sale_Amt").ToString) > 0 Then
                        DisAmt = DisAmt + Val(RsHourly.Tables(0).Rows(i).Item("Corporate_Sale_Amt").ToString)
                    End If

                    If Val(RsHourly.Tables(0).Columns.IndexOf("Drive_Through_Amt").ToString) > 0 Then
                        DisAmt = DisAmt + Val(RsHourly.Tables(0).Rows(i).Item("Drive_Through_Amt").ToString)
                    End If


                    ' The hourly total is written to Para03 with the hour label from Time_12F.
                    ' DisAmt is reset for each row.
                    Msg = Msg & "," & DisAmt & ")"
                    ExecuteSQL(Msg, SFileName)
                Next
            End If
        End If

        ' The sale dataset is released here, and the variable is reused below for the discount
        ' query.
        RsSale.Clear()
        RsSale.Dispose()

        Dim OBJSaleReport As New PrisaTroTrans(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, "", M_SQL_User, "")
        Dim RsItemSummary As New DataSet
        Dim ExtraInfo As String = ""
        RsItemSummary = OBJSaleReport.M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT(M_Company_Data.LOC_CODE.Trim, Nothing, Nothing, "", "", ExtraInfo, "No", False, False, "Collection", SFileName, False, X_Record_No, "")

        ' Without an item summary the method jumps straight to the final select, returning the
        ' sections gathered so far.
        If RsItemSummary Is Nothing Then GoTo Last

        If RsItemSummary.Tables(0).Rows.Count > 0 Then
            Msg = "insert into " & Temp_Table_1 & "(para01) values("
            Msg = Msg & "'" & ChrW(160) & ChrW(160) & "')"
            ExecuteSQL(Msg, SFileName)
            Msg = "insert into " & Temp_Table_1 & "(para01) values("
            Msg = Msg & "'" & ChrW(160) & ChrW(160) & "')"
            ExecuteSQL(Msg, SFileName)
            Msg = "insert into " & Temp_Table_1 & "(para01) values("
            Msg = Msg & "'" & "Item Menu Summary" & "')"
            ExecuteSQL(Msg, SFileName)
            DisAmt = 0
            For i As Long = 0 To RsItemSummary.Tables(0).Rows.Count - 1
                ' Each item row stores columns 0, 1 and 2 as label, quantity and value. The name
                ' is escaped and Unicode-prefixed on SQL Server.
                Msg = "insert into " & Temp_Table_1 & "(para01,para02,para03) values("
                If M_MS_Sql_Database = True Then
                    Msg = Msg & "N'" & RsItemSummary.Tables(0).Rows(i).Item(0).ToString.Replace("'", "''") & "'"
                Else
                    Msg = Msg & "'" & RsItemSummary.Tables(0).Rows(i).Item(0).ToString.Replace("'", "''") & "'"
                End If

                Msg = Msg & "," & RsItemSummary.Tables(0).Rows(i).Item(1).ToString.Trim
                Msg = Msg & "," & RsItemSummary.Tables(0).Rows(i).Item(2).ToString.Trim
                Msg = Msg & ")"
                ExecuteSQL(Msg, SFileName)
            Next

            ' The discount total is negated so it reads as a deduction. For example, discounts of
            ' 5 and 7.5 on this cashier record give -12.5.
            Msg = " select "
            Msg = Msg & "'Discount Amount' as [Item_Name]"
            Msg = Msg & ",0 as [Total_Qty]"
            Msg = Msg & ",sum(discount_amount)*-1 as [Total_Value]"
            Msg = Msg & " From  FI_giishead_SETTLED "
            Msg = Msg & " WHERE Record_ID_FI_Cashier_IN_OUT_Log =" & X_Record_No
            If M_MS_Sql_Database = True Then
                Msg = Msg.Replace("#", "'")
            End If
            RsSale.Clear()
            RsSale.Dispose()
            RsSale = GetDataSet(Msg, SFileName, "", True)
            If Val(RsSale.Tables(0).Rows.Count) > 0 Then
                ' A discount row is added only when the total is not zero, and it goes after the
                ' item rows.
                If Val(RsSale.Tables(0).Rows(0).Item("Total_Value")) <> 0 Then
                    Msg = "insert into " & Temp_Table_1 & "(para01,para03) values("
                    Msg = Msg & "'" & "Discount Amount" & "'"

                    Msg = Msg & "," & RsSale.Tables(0).Rows(0).Item(2).ToString.Trim
                    Msg = Msg & ")"
                    ExecuteSQL(Msg, SFileName)
                    DisAmt += Val(RsSale.Tables(0).Rows(0).Item("Total_Value").ToString.Trim)
                End If
            End If
        End If
Last:
        ' The column aliases become the headings that ConvertToHtmlFile renders for the email.
        Msg = "SELECT para01 as [Type],para02 as [Qty], para03 as [Value] FROM " & Temp_Table_1
        RsTemp = GetDataSet(Msg, SFileName, "", True)

        Return RsTemp

    End Function

    ''' <summary>
    ''' Does nothing when no DNS server name is set. Otherwise it reads to_dt for that server from
    ''' cust_rec on the remote database. It stops with a message box when there is an error, no
    ''' dataset, no row, a Null date or an expired date. Because the timer calls it on every tick,
    ''' each of those messages repeats on every tick.
    ''' </summary>
    Private Sub PutPublicIPProcedure()
        Dim PIP As String = ""
        Dim Msg As String = ""
        Dim RsTemp As New DataSet
        Dim SFileName As String = ""

        If M_OUR_DNS_DBserver.Trim = "" Then
            Exit Sub
        End If

        Msg = "select to_dt from cust_rec where dbserver ='" & M_OUR_DNS_DBserver.Trim.Replace("'", "''") & "'"
        RsTemp = EVVOTIA_GetDataSet_With_Parameter(Msg, SFileName, "YOUR_DB_USER", "YOUR_DB_PASSWORD", "evvotia_Report_DB_Entry", True)
        If SFileName.Trim <> "" Then
            MsgBox(SFileName, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If RsTemp Is Nothing Then
            MsgBox("Sorry Dset Not created......", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If RsTemp.Tables(0).Rows.Count = 0 Then
            MsgBox("Sorry record not found......", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If IsDBNull(RsTemp.Tables(0).Rows(0).Item("To_Dt")) = True Then
            MsgBox("Sorry To Date not defined......", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Expiry is judged against the local clock, not the server clock.
        If CDate(RsTemp.Tables(0).Rows(0).Item("To_Dt")) < Now Then
            MsgBox("Sorry already expired......", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        RsTemp.Dispose()

        ' Line breaks and null characters are stripped from the result. An empty result or the
        ' text "Not Received" ends the update without writing anything.
        PIP = M_Proc_Get_Public_IP().Trim
        PIP = PIP.Replace(vbCrLf, "")
        PIP = PIP.Replace(Chr(0), "")

        If PIP = "" Then
            Exit Sub
        End If
        If PIP = "Not Received" Then Exit Sub

        ' The file copy is written before the remote update, so it holds the new IP even if the
        ' update fails.
        Call M_POPIP_Check_File_Write(PIP)

        ' PIP_Updated uses yyyy-MM-dd HH:mm:ss, which gives the same digits under any culture.
        Msg = "update cust_rec set pip='" & PIP.Replace("'", "''") & "',PIP_Updated='" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' where dbserver ='" & M_OUR_DNS_DBserver.Trim.Replace("'", "''") & "'"
        EVVOTIA_ExecuteSQL_With_Parameter(Msg, SFileName, "YOUR_DB_USER", "YOUR_DB_PASSWORD", "evvotia_Report_DB_Entry", True)
    End Sub

    ''' <summary>
    ''' Stores the Base64 of the UTF-8 bytes of the IP text in PIP.ini beside the executable, so
    ''' four input bytes become eight characters. Blank input leaves the file untouched. An existing
    ''' file is overwritten without a newline. A new file gets the text plus a line break, which the
    ''' reader strips.
    ''' </summary>
    Public Sub M_POPIP_Check_File_Write(ByVal X_PIP As String)
        Dim PIP_File_Name As String

        PIP_File_Name = Application.StartupPath & "\PIP.ini"


        Dim temp As String
        If X_PIP.Trim = "" Then Exit Sub
        temp = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(X_PIP))

        If File.Exists(PIP_File_Name) Then
            Dim sw As New StreamWriter(PIP_File_Name)
            sw.Write(temp)
            sw.Close()
        Else
            Dim sw As StreamWriter = File.CreateText(PIP_File_Name)
            If X_PIP.Trim <> "" Then
                sw.WriteLine(temp)
            End If
            sw.Flush()
            sw.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reverses M_POPIP_Check_File_Write and returns "" when PIP.ini is missing. Content that is
    ''' not valid Base64 makes FromBase64String throw.
    ''' </summary>
    Public Function M_POPIP_Check_File_Read() As String
        Dim PIP_File_Name As String

        PIP_File_Name = Application.StartupPath & "\PIP.ini"


        If File.Exists(PIP_File_Name) Then
            Dim str As String
            str = ""
            Dim fs As FileStream

            fs = File.Open(PIP_File_Name, FileMode.Open, FileAccess.Read)
            ' The array holds 1025 bytes. GetString decodes the whole buffer each time, so on a
            ' short first read the unused zero bytes come through as null characters, and the
            ' Replace calls below remove them before decoding.
            Dim byteData(1024) As Byte
            Dim encode As New System.Text.UTF8Encoding(True)

            Do While fs.Read(byteData, 0, byteData.Length) > 0
                str = str & encode.GetString(byteData)
            Loop
            fs.Close()
            str = str.Replace(vbCrLf, "")
            str = str.Replace(Chr(0), "")

            Dim decodedString As String = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(str))
            Return decodedString
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Each tick repeats the full expiry check and the IP update.
    ''' </summary>
    Private Sub Timer_For_DNS_Update_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_For_DNS_Update.Tick

        Call PutPublicIPProcedure()
    End Sub

    Private Sub Cmd_VOX_Report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_VOX_Report.Click
        Frm_VOX_Report.ShowDialog()
    End Sub

    Private Sub Cmd_Cloud_Details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Cloud_Details.Click
        Dim F1 As New Frm_Restaurant_Cloud_Registrtion(XXX_Cloud_EmailID)
        F1.ShowDialog()
        F1.Dispose()
    End Sub


 End Class
