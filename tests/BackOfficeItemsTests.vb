' Tests drive back-office menu items and forms through WinForms, then check both what a reopened
' dialog shows and what the database holds. Work sets a 50 ms WinForms timer going before it
' clicks a menu item, so the timer ticks through the message loop while the dialog that the click
' opens is running. On each tick it looks for the visible dialog, runs the test's action on it and
' closes it. The report tests read Frm_Report_Viewer the same way and take the DataTable bound to
' its fg1 grid. Globals and the culture that a test changes are put back in Finally blocks.
Imports System.Data
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Back-office menu items tried as a new user would on a database after the first start: the
''' print designs saved with their options and opened again, the raw-material locations, the
''' language export after the update, the driver summary and the station form on this screen.
''' </summary>
Partial Public Class BackOfficeTests

    ''' <summary>
    ''' Clicks a menu item whose dialog the test works itself: once the dialog of type Name shows,
    ''' Work is done on it and the dialog is closed; the other windows are answered as they open.
    ''' </summary>
    Private Shared Sub Work(ByVal answers As Answerer, ByVal form As Form, ByVal item As String, ByVal name As String, ByVal todo As Action(Of Form))
        ' Naming the dialog here keeps the Answerer from answering it, so the timer can work it
        ' instead; Finally clears the name so later windows of that type are answered again.
        answers.Leave = name
        ' A WinForms timer ticks on the UI thread through the message loop, so it still fires
        ' while the clicked item's dialog runs its own loop.
        Dim worker As New Timer With {.Interval = 50}
        AddHandler worker.Tick, Sub()
                                    ' Matching on both the type name and Visible skips a form of
                                    ' that type that is not on screen yet or is already hidden.
                                    Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = name AndAlso f.Visible)
                                    If dialog Is Nothing Then Exit Sub
                                    worker.Stop()
                                    todo(dialog)
                                    dialog.Close()
                                End Sub
        worker.Start()
        Try
            ' If Click throws or the dialog never shows, Finally still disposes the timer and
            ' clears Leave.
            Click(form, item)
        Finally
            worker.Dispose()
            answers.Leave = ""
        End Try
    End Sub

    <Fact>
    Public Sub ReceiptDesign_SavedWithItsOptions_OpensWithThemAgain()
        Dim db = BackOfficeDatabase()
        ' The second Work fills this list; if the design form never opened it stays empty and the
        ' assert below fails.
        Dim reopened As New List(Of Boolean)
        Using answers As New Answerer, form = BackOffice()
            Work(answers, form, "Mnu_Receipt_Printing_Design", "Frm_Receipt_Printing_Design_TEMPLATE",
                 Sub(design)
                     Find(Of CheckBox)(design, "Chk_LTOL_TAX").Checked = True
                     Find(Of CheckBox)(design, "Chk_KOT_No_Required").Checked = True
                     Find(Of Button)(design, "Cmd_Save_Design").PerformClick()
                 End Sub)
            Work(answers, form, "Mnu_Receipt_Printing_Design", "Frm_Receipt_Printing_Design_TEMPLATE",
                 Sub(design) reopened.AddRange({Find(Of CheckBox)(design, "Chk_LTOL_TAX").Checked, Find(Of CheckBox)(design, "Chk_KOT_No_Required").Checked, Find(Of CheckBox)(design, "Chk_Amt_WO_TAX_For_In_Method").Checked}))
        End Using
        ' The order follows AddRange: the two options checked before the save read True, and
        ' Amt_WO_TAX_For_In_Method, never touched, reads False.
        Assert.Equal({True, True, False}, reopened)
        ' What BILL Print looks for before it prints the receipt.
        Assert.NotEqual(0, CInt(db.Scalar("select count(*) from FI_RECEIPT_FORMAT_DESIGN where F_REPORT_PART='Grp_Header' and F_VISIBLE='True'")))
        ' Every saved row must hold the three options as Yes, Yes, No, so the count of rows that
        ' break this must be 0.
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_RECEIPT_FORMAT_DESIGN where not (LTOL_TAX='Yes' and KOT_No_Required='Yes' and Amt_WO_TAX_For_In_Method='No')")))
    End Sub

    <Fact>
    Public Sub InvoiceDesign_SavedWithItsOptions_OpensWithThemAgain()
        Dim db = BackOfficeDatabase()
        ' Object, because the checkboxes give Boolean and the NumericUpDown gives Decimal.
        Dim reopened As New List(Of Object)
        ' The save reads the company and station settings again, which asks for the computer's
        ' name as the main screen's Load sets it.
        SetGlobal("M_ComputerName", "PC1")
        Try
            Using answers As New Answerer, form = BackOffice()
                Work(answers, form, "Mnu_Invoice_Printing_Design", "Frm_Bill_Printing_Design_TEMPLATE",
                     Sub(design)
                         Find(Of CheckBox)(design, "Chk_LTOL_TAX").Checked = True
                         Find(Of CheckBox)(design, "Chk_TAX_BreakUp_Requred").Checked = True
                         Find(Of NumericUpDown)(design, "db_Line_Gap").Value = 4
                         Find(Of NumericUpDown)(design, "DB_Item_Desc_Char_Length").Value = 30
                         Find(Of Button)(design, "Cmd_Save_Design").PerformClick()
                     End Sub)
                ' The save must open exactly one message box, titled with M_MsgBox_Title; any
                ' other window opened during the save adds an entry and fails this.
                Assert.Equal({"MessageBoxForm: " & CStr(Globals.GetField("M_MsgBox_Title").GetValue(Nothing))}, answers.Opened)
                Work(answers, form, "Mnu_Invoice_Printing_Design", "Frm_Bill_Printing_Design_TEMPLATE",
                     Sub(design) reopened.AddRange({Find(Of CheckBox)(design, "Chk_LTOL_TAX").Checked, Find(Of CheckBox)(design, "Chk_TAX_BreakUp_Requred").Checked, Find(Of NumericUpDown)(design, "db_Line_Gap").Value}))
            End Using
        Finally
            ' Cleared even on failure, so later tests do not see this computer name.
            SetGlobal("M_ComputerName", Nothing)
        End Try
        ' NumericUpDown.Value is Decimal, so the gap is expected as 4D; a boxed Integer 4 would
        ' not equal it.
        Assert.Equal(New Object() {True, True, 4D}, reopened)
        Assert.NotEqual(0, CInt(db.Scalar("select count(*) from FI_BILL_FORMAT_DESIGN")))
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_BILL_FORMAT_DESIGN where not (LTOL_TAX='Yes' and TAX_BreakUp_Requred='Yes' and Line_Gap=4)")))
    End Sub

    <Fact>
    Public Sub LocationRawMaterial_ListsTheLocations_AndSavesANewOne()
        Dim db = BackOfficeDatabase()
        Dim listed As String = ""
        Using answers As New Answerer, form = BackOffice()
            Work(answers, form, "Mnu_Loc_Master", "Frm_Master_Data_Grid",
                 Sub(grid)
                     Dim cells = Find(Of DataGridView)(grid, "Dg_Data")
                     ' A grid that lets users add rows ends with the new-row placeholder, so that
                     ' row's index is Count - 1 and rows 0 to blank - 1 are the stored locations.
                     Dim blank = cells.Rows.Count - 1
                     ' Column 1 holds the short name, trimmed of padding; a database holding
                     ' PRIMARY and MAIN gives "PRIMARY,MAIN".
                     listed = String.Join(",", Enumerable.Range(0, blank).Select(Function(r) CStr(cells(1, r).Value).Trim()))
                     ' Columns 1 to 4 fill LOC_SNAME, LOC_NAME, FOR_GRP_CD and GROUP_YN, as the
                     ' count query at the end checks.
                     cells(1, blank).Value = "STORE"
                     cells(2, blank).Value = "Main Store"
                     cells(3, blank).Value = "00001"
                     cells(4, blank).Value = "N"
                     Find(Of Button)(grid, "Cmd_MB_Save").PerformClick()
                 End Sub)
            ' The save reports its result in a message box, whose text is recorded in Opened.
            Assert.Contains(answers.Opened, Function(o) o.Contains("SuccessFully inserted data"))
        End Using
        Assert.Equal("PRIMARY,MAIN", listed)
        Assert.Equal(1, CInt(db.Scalar("select count(*) from LOC_MASTER where LOC_SNAME='STORE' and LOC_NAME='Main Store' and FOR_GRP_CD='00001' and GROUP_YN='N'")))
    End Sub

    <Fact>
    Public Sub ExportMasterNames_AfterTheUpdate_LeavesTheOtherLanguagesNames()
        Dim db = BackOfficeDatabase()
        Using answers As New Answerer, form = BackOffice()
            ' The database update runs first and the export after it, the order this test covers;
            ' rows with lng_id 2 must exist afterwards.
            Click(form, "UpdateDatabaseToolStripMenuItem")
            Click(form, "Mnu_Export_Master_To_Define_Another_Language")
        End Using
        Assert.NotEqual(0, CInt(db.Scalar("select count(*) from tbl_pr_menu_master_other_lng where lng_id=2")))
    End Sub

    <Fact>
    Public Sub DriverSummary_ShowsTheBillTakenWithADriver()
        Dim db = BackOfficeDatabase()
        ' One settled bill for driver Salim at location 00002; the single parameter @p0 puts the
        ' current time in all three date columns.
        db.Execute("insert into FI_giishead_SETTLED(REF_NO,LOC_CODE,Driver_Name,Net_Amount,REF_DATE,Settle_DT,Cashier_Settled_Date) values(7,'00002','Salim',42,@p0,@p0,@p0)", DateTime.Now)
        Dim shown As DataTable = Nothing
        ' Leave names the report viewer so the Answerer leaves it open for the timer below.
        Using answers As New Answerer With {.Leave = "Frm_Report_Viewer"}
            ' The form as the back office's Driver / Station Wise Summary opens it.
            Dim summary As New PrisaTro.Frm_Sale_Driver_Summary(True, "ADMIN", "", "MSSQL", db.Name, db.Server, "00002", CStr(Globals.GetField("M_Date_Format").GetValue(Nothing)), 1, TestDatabase.User)
            summary.Show()
            ' DoEvents lets the shown form finish loading before its button is clicked.
            Application.DoEvents()
            Dim reader As New Timer With {.Interval = 50}
            AddHandler reader.Tick, Sub()
                                        Dim viewer = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "Frm_Report_Viewer" AndAlso f.Visible)
                                        If viewer Is Nothing Then Exit Sub
                                        reader.Stop()
                                        ' The DataTable is taken from the grid before the viewer
                                        ' is closed.
                                        shown = DirectCast(Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(viewer, "fg1").DataSource, DataTable)
                                        viewer.Close()
                                    End Sub
            reader.Start()
            ' The click opens the report viewer; the timer ticks while the viewer is open, copies
            ' its table and closes it.
            Find(Of Button)(summary, "ThinkSoftLib0011").PerformClick()
            reader.Dispose()
            summary.Dispose()
            ' No other window, such as an error box, may have opened along the way.
            Assert.Empty(answers.Opened)
        End Using
        ' Single fails unless the report holds exactly the one inserted bill.
        Assert.Equal("Salim", CStr(shown.Rows.Cast(Of DataRow)().Single()("Driver_Name")).Trim())
    End Sub

    ''' <summary>The appointment list of today shows the appointment's customer by first and last
    ''' name.</summary>
    <Fact>
    Public Sub AppointmentList_ShowsTheCustomersFirstAndLastName()
        Dim db = BackOfficeDatabase()
        ' The columns the list reads that the schedule's update (Update_Appointment_Schedule) does
        ' not add on SQL Server yet.
        Dim have = db.Query("select * from FI_App_Sch where 1=0").Columns
        ' A column is added only when the table lacks it, so the test also runs on a schema that
        ' already has it; the name checked is the text before the first space.
        For Each column In {"Notes varchar(200)", "UserID int", "UserName varchar(50)"}
            If Not have.Contains(column.Split(" "c)(0)) Then db.Execute("alter table FI_App_Sch add " & column)
        Next
        db.Execute("insert into FI_Caller_Master(CallerIDNumber,CallerID,FName,LName) values(5,'555','Maria','Lopez')")
        ' Cust_ID 5 ties the appointment to Maria Lopez inserted above, and its status is Open.
        db.Execute("insert into FI_App_Sch(App_ID,App_DateTime,Cust_ID,SP_ID,ItemID,Loc_Code,Status,ComboID,App_ID_COMBO,App_DateTime_END) values(1,@p0,5,0,0,'00002','Open',0,1,@p0)", DateTime.Now)
        Dim shown As DataTable = Nothing
        Using answers As New Answerer With {.Leave = "Frm_Report_Viewer"}
            ' The form is built by reflection from its full type name in App, with no arguments.
            Dim list = DirectCast(Activator.CreateInstance(App.GetType("TorveVan.Frm_Appointed_List_IN_GRID")), Form)
            list.Show()
            Application.DoEvents()
            Dim reader As New Timer With {.Interval = 50}
            AddHandler reader.Tick, Sub()
                                        Dim viewer = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "Frm_Report_Viewer" AndAlso f.Visible)
                                        If viewer Is Nothing Then Exit Sub
                                        reader.Stop()
                                        shown = DirectCast(Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(viewer, "fg1").DataSource, DataTable)
                                        viewer.Close()
                                    End Sub
            reader.Start()
            Find(Of Button)(list, "Cmd_MD_Process").PerformClick()
            reader.Dispose()
            list.Dispose()
            Assert.Empty(answers.Opened)
        End Using
        Dim row = shown.Rows.Cast(Of DataRow)().Single()
        ' The two name columns are trimmed and joined with one space, so "Maria" and "Lopez" give
        ' "Maria Lopez".
        Assert.Equal("Maria Lopez", CStr(row("CustomerFirstName")).Trim() & " " & CStr(row("CustomerLastName")).Trim())
    End Sub

    ''' <summary>On a machine whose culture writes the day first (Finnish), the schedule's update
    ''' marks an appointment of three days ago without a status Deleted and one of tomorrow Open.</summary>
    <Fact>
    Public Sub AppointmentSchedule_OnADayFirstMachine_MarksThePastDeletedAndTheComingOpen()
        Dim db = BackOfficeDatabase()
        ' Appointment 1 lies three days back and appointment 2 one day ahead; neither row is given
        ' a status.
        db.Execute("insert into FI_App_Sch(App_ID,App_DateTime,Cust_ID,SP_ID,ItemID,Loc_Code,ComboID,App_ID_COMBO,App_DateTime_END) values(1,@p0,5,0,0,'00002',0,1,@p0)", DateTime.Now.AddDays(-3))
        db.Execute("insert into FI_App_Sch(App_ID,App_DateTime,Cust_ID,SP_ID,ItemID,Loc_Code,ComboID,App_ID_COMBO,App_DateTime_END) values(2,@p0,5,0,0,'00002',0,2,@p0)", DateTime.Now.AddDays(1))
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' fi-FI writes the day before the month, so any date the update formats or parses as text
        ' follows that order.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fi-FI")
        Try
            ' Invoke with Nothing as the target calls Update_Appointment_Schedule as a shared
            ' method with no arguments.
            Main.GetMethod("Update_Appointment_Schedule").Invoke(Nothing, Nothing)
        Finally
            ' The thread's culture is put back even when the update throws, so other tests keep
            ' their own.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' Ordering by App_ID puts the past appointment first, so the expected statuses are
        ' Deleted, then Open.
        Assert.Equal({"Deleted", "Open"}, db.Query("select Status from FI_App_Sch order by App_ID").Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()))
    End Sub

    ''' <summary>Station Information, sized for this screen as Sub main sizes the forms, lies on the
    ''' screen, and each tab's controls lie within the tab.</summary>
    <Fact>
    Public Sub StationInformation_FitsTheScreen()
        Dim db = BackOfficeDatabase()
        Dim desk = Screen.PrimaryScreen.Bounds
        Dim outside As New List(Of String)
        ' These values copy Sub main's sizing for this screen: each ratio is the screen size over
        ' 800 x 600, so a 1920 x 1080 screen gives 2.4 wide and 1.8 high.
        SetGlobal("M_Screen_Height", CDbl(desk.Height))
        SetGlobal("M_Screen_Width", CDbl(desk.Width))
        SetGlobal("M_Form_Ratio_Height", desk.Height / 600)
        SetGlobal("M_Form_Ratio_Width", desk.Width / 800)
        Try
            Using answers As New Answerer, form = BackOffice()
                Work(answers, form, "Mnu_Station_Information", "Frm_FI_StationMaster",
                     Sub(station)
                         ' The form's Bounds are in screen coordinates; Contains needs all four
                         ' edges within the primary screen.
                         If Not desk.Contains(station.Bounds) Then outside.Add("form " & station.Bounds.ToString())
                         Dim tabs = Find(Of TabControl)(station, "Tab_Main")
                         For Each page As TabPage In tabs.TabPages
                             ' Each page is selected and messages are pumped so the page lays out
                             ' its controls before their positions are read.
                             tabs.SelectedTab = page
                             Application.DoEvents()
                             Dim controls = page.Controls.Cast(Of Control)().ToList()
                             ' The controls are walked one level at a time; the loop ends when a
                             ' level has no children.
                             While controls.Count > 0
                                 ' Each visible control's client area is mapped to the screen and
                                 ' back into page coordinates, so a nested control is checked
                                 ' against the page, not just its own parent.
                                 For Each c In controls.Where(Function(x) x.Visible AndAlso Not page.ClientRectangle.Contains(page.RectangleToClient(x.RectangleToScreen(x.ClientRectangle))))
                                     outside.Add(page.Name & "." & c.Name)
                                 Next
                                 ' The next level is the children of this level's controls; the
                                 ' children of a TabControl are not walked.
                                 controls = controls.Where(Function(x) Not TypeOf x Is TabControl).SelectMany(Function(x) x.Controls.Cast(Of Control)()).ToList()
                             End While
                         Next
                     End Sub)
            End Using
        Finally
            ' The form ratios go back to 1.0 even on failure, for the tests that follow.
            SetGlobal("M_Form_Ratio_Height", 1.0)
            SetGlobal("M_Form_Ratio_Width", 1.0)
        End Try
        ' Each entry names the form or page.control that lies outside, so a failure shows which
        ' ones.
        Assert.Empty(outside)
    End Sub

End Class
