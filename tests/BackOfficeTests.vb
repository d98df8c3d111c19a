' Drives the application's back office through reflection and WinForms against a fresh test
' database. BackOfficeDatabase sets the shared static globals and runs the startup updates, and
' every test calls it first. Each test then opens a form (the back office, the customer master or
' the POS configuration), clicks menu items or buttons, and checks the texts of the windows that
' opened and the rows left in the database. A modal window blocks the call that opened it, so an
' Answerer's timer, ticking inside that window's message loop, records and dismisses it. Where a
' test must fill a window itself, it starts a second timer and sets Leave so the Answerer skips
' that window type. The globals are static state shared by every test, so a test that changes one
' restores it in a Finally block.
Imports System.Data
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' 004's back office (MDI_BackOffice) as the owner reaches it from the main screen, against a
''' fresh database as the program's first start leaves it: each menu item opens its form or runs
''' its routine; the customer master and the POS configuration driven through their controls.
''' The windows a click opens are answered as they open (Yes where asked, the keyboard typed into,
''' any other closed) and kept in Opened with their texts.
''' </summary>
Public Class BackOfficeTests

    ''' <summary>
    ''' Every application type below is reached by name from this assembly. GetType returns Nothing
    ''' for an unknown name, so a renamed type fails later with a NullReferenceException rather than
    ''' here.
    ''' </summary>
    Private Shared ReadOnly App As Assembly = Assembly.Load("TorveVan")
    ''' <summary>
    ''' Holds the public static fields that SetGlobal writes and the forms read.
    ''' </summary>
    Private Shared ReadOnly Globals As Type = App.GetType("TorveVan.General_Variables")
    Private Shared ReadOnly Main As Type = App.GetType("TorveVan.Main")

    ''' <summary>
    ''' Its Timer is a WinForms timer and ticks on the UI thread, so it keeps firing while a modal
    ''' dialog's ShowDialog loop pumps messages. That is how the test regains control inside a
    ''' PerformClick that would otherwise block. It must be created before the click, or the first
    ''' dialog hangs the test.
    ''' </summary>
    Private NotInheritable Class Answerer
        Implements IDisposable
        ''' <summary>Each modal window opened: its type name, then its message or its texts.</summary>
        Public ReadOnly Opened As New List(Of String)
        ''' <summary>What is typed into the on-screen keyboard.</summary>
        Public Typed As String = ""
        ''' <summary>A window of this type name the test answers itself.</summary>
        Public Leave As String = ""
        ''' <summary>A list (Frm_Help) selects the row whose first column is Pick.</summary>
        Public Pick As String = ""
        ''' <summary>
        ''' A window can stay open up to one 100 ms tick before it is recorded and answered.
        ''' </summary>
        Private ReadOnly m_Timer As New Timer With {.Interval = 100}

        Public Sub New()
            ' Starting the timer in the constructor means a Using block around a click is all a
            ' test needs.
            AddHandler m_Timer.Tick, AddressOf Answer
            m_Timer.Start()
        End Sub

        Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
            ' ToList takes a snapshot, because answering a form changes Application.OpenForms
            ' during the loop. Modal and Visible keep the back office and other non-dialog windows
            ' out, and a hidden dialog is not recorded twice on the next tick. Leave excludes the
            ' one window type a test fills itself.
            For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible AndAlso x.GetType().Name <> Leave).ToList()
                ' The application's message windows carry their text in a control named
                ' lbl_Message, found at any depth. Other windows are recorded by their caption.
                Dim message = f.Controls.Find("lbl_Message", True)
                Opened.Add(f.GetType().Name & ": " & If(message.Length > 0, message(0).Text, f.Text))
                ' Yes is pressed only when that button is visible, so a message window that only
                ' informs falls through to the Cancel branch.
                If f.Controls.Find("Cmd_MB_Yes", True).Any(Function(c) c.Visible) Then
                    DirectCast(f.Controls.Find("Cmd_MB_Yes", True)(0), Button).PerformClick()
                    ' Yes, and the list's Select, end their dialog with Hide, after which Mono
                    ' leaves a dialog under it disabled; a DialogResult ends it the way Mono
                    ' re-enables that one from.
                    f.DialogResult = DialogResult.OK
                ElseIf f.GetType().Name = "Frm_Help" AndAlso Pick <> "" Then
                    ' Rows are scanned from 1, comparing the trimmed first column with Pick. If
                    ' several rows match, the last one is selected; if none does, Select is still
                    ' clicked on whatever row is current.
                    Dim grid = DirectCast(f.Controls.Find("fg1", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                    For r = 1 To grid.Rows.Count - 1
                        If CStr(grid(r, 1)).Trim = Pick Then grid.Row = r
                    Next
                    DirectCast(f.Controls.Find("Cmd_Select", True)(0), Button).PerformClick()
                    f.DialogResult = DialogResult.OK
                ElseIf f.GetType().Name = "Frm_Key_Board_INPUT" Then
                    ' The text goes in before Hide ends the dialog, so the window holds it when
                    ' its caller continues. With Typed left empty, an empty string is entered.
                    f.Controls.Find("Txt_input", True)(0).Text = Typed
                    f.Hide()
                Else
                    ' Every other window, including each form a FormItems entry opens, is closed
                    ' right after being recorded, so the click returns and the test moves on.
                    f.DialogResult = DialogResult.Cancel
                    f.Hide()
                End If
            Next
        End Sub

        ''' <summary>
        ''' After disposal no further ticks fire, and dialogs opened later are left unanswered.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            m_Timer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' GetField without binding flags finds only public fields. An unknown or non-public name
    ''' returns Nothing, and SetValue then throws a NullReferenceException.
    ''' </summary>
    Private Shared Sub SetGlobal(ByVal name As String, ByVal value As Object)
        Globals.GetField(name).SetValue(Nothing, value)
    End Sub

    ''' <summary>
    ''' Returns the first control of that name at any depth. It throws IndexOutOfRangeException when
    ''' no such control exists, and InvalidCastException when the control is not a T.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' A database after the first start and the server station's update (as PrisaTroFormsTests
    ''' makes it), with the globals Sub main and the login set: the MSSQL settings of POS.ini, the
    ''' company row of the script (location 00002, LOCAL), station 1 and the owner (user 1) logged
    ''' in; the global connection open.
    ''' </summary>
    Private Shared Function BackOfficeDatabase() As TestDatabase
        Dim db = TestDatabase.CreateFirstStarted()
        ' These globals match the MSSQL settings of POS.ini, pointed at the test database's
        ' server, name and login.
        SetGlobal("M_MS_Access_Database", False)
        SetGlobal("M_MS_Sql_Database", True)
        SetGlobal("M_DB_TYPE", "MSSQL")
        SetGlobal("M_IXBEVO_SQL_SERVER_NAME", db.Server)
        SetGlobal("M_IXBEVO_SQL_DB_NAME", db.Name)
        SetGlobal("M_IXBEVO_DB_Path_For_access", db.Name)
        SetGlobal("M_SQL_User", TestDatabase.User)
        SetGlobal("M_SQL_Password", TestDatabase.Password)
        SetGlobal("M_IXBEVO_SQL_PASSWORD", "")
        ' The owner, user 1, is logged in. Tests that switch users set this field back to 1
        ' afterwards.
        SetGlobal("M_User_ID", CShort(1))
        SetGlobal("M_User_Name", "ADMIN")
        SetGlobal("M_User_First_Name", "ADMIN")
        ' The company value is read, changed and written back with SetGlobal. The change therefore
        ' reaches the global field whether Company_Data is a class or a structure.
        Dim company = CType(Globals.GetField("M_Company_Data").GetValue(Nothing), PrisaTro.Company_Data)
        company.LOC_CODE = "00002"
        company.MCB = "LOCAL"
        company.Type_Of_Business = "Restaurant"
        company.Gmail_ID = ""
        SetGlobal("M_Company_Data", company)
        ' Any message the updates show is answered (Yes where offered), so the setup cannot block
        ' on a dialog.
        Using New Answerer
            ' The first start's own update (004's StartUp_Update makes FI_Caller_Master), then the
            ' update a server runs at the next start (DoUpdateDataBase's steps).
            Main.GetMethod("M_Proc_Open_Connection_Gloablly").Invoke(Nothing, Nothing)
            ' The first start's own update runs on the global connection opened just before.
            Main.GetMethod("StartUp_Update").Invoke(Nothing, Nothing)
            ' A separate update object works on the same MSSQL database and runs the server's
            ' startup steps in the order a server start takes.
            Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")
            p.Startup_Update()
            p.M_Proc_Update_Database_001()
            Main.GetMethod("StartUp_Update").Invoke(Nothing, Nothing)
            p.Update_Database()
            p.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)
        End Using
        ' The station global is a structure held as a boxed ValueType. FieldInfo.SetValue on that
        ' box changes the box itself, and writing the box back is what stores StationID 1 and
        ' STATION1 in the global.
        Dim station As ValueType = CType(Globals.GetField("M_FI_StationMaster").GetValue(Nothing), ValueType)
        station.GetType().GetField("StationID").SetValue(station, CShort(1))
        station.GetType().GetField("StationName").SetValue(station, "STATION1")
        SetGlobal("M_FI_StationMaster", station)
        Return db
    End Function

    Private Shared Function BackOffice() As Form
        ' Created with its parameterless constructor. Show, not ShowDialog, keeps the test in
        ' control; the Load tests read the menus as soon as this returns.
        Dim form = DirectCast(Activator.CreateInstance(App.GetType("TorveVan.MDI_BackOffice")), Form)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>A menu item of the back office, at any depth of its menus.</summary>
    Private Shared Function Item(ByVal form As Form, ByVal name As String) As ToolStripItem
        ' Searches breadth-first, one menu level at a time. For example, a name two menus deep is
        ' found after two SelectMany steps. Only ToolStripMenuItem has drop-downs, so separators
        ' and other items drop out at the next level. An empty level means the name is not in the
        ' menus.
        Dim items = form.MainMenuStrip.Items.Cast(Of ToolStripItem)().ToList()
        While items.Count > 0
            Dim found = items.FirstOrDefault(Function(i) i.Name = name)
            If found IsNot Nothing Then Return found
            items = items.OfType(Of ToolStripMenuItem)().SelectMany(Function(i) i.DropDownItems.Cast(Of ToolStripItem)()).ToList()
        End While
        Throw New ArgumentException("no menu item " & name)
    End Function

    ''' <summary>Clicks a menu item of the back office and lets the windows it opens be answered.</summary>
    Private Shared Sub Click(ByVal form As Form, ByVal name As String)
        ' PerformClick returns only after any modal window it opened has been closed, so an
        ' Answerer or a typer timer must already be running.
        Item(form, name).PerformClick()
        Application.DoEvents()
    End Sub

#Region "MDI_BackOffice"

    ''' <summary>The menu items and the form each opens (as a dialog over the back office).</summary>
    Public Shared ReadOnly Property FormItems As IEnumerable(Of Object())
        Get
            ' Each entry pairs a menu item with the type name expected among the recorded windows.
            ' Several items share Frm_Help or Frm_Master_Data_Grid. Mnu_Send_Bulk_SMS expects the
            ' on-screen keyboard, which the Answerer fills with Typed.
            Return New Object()() {
                ({"Mnu_Company_Information", "Frm_Location_Information"}), ({"Mnu_User_Master", "Frm_User_Master"}), ({"Mnu_User_Right_Master", "Frm_Help"}),
                ({"Mnu_Station_Information", "Frm_FI_StationMaster"}), ({"Mnu_Invoice_Printing_Design", "Frm_Bill_Printing_Design_TEMPLATE"}),
                ({"Mnu_Receipt_Printing_Design", "Frm_Receipt_Printing_Design_TEMPLATE"}), ({"Mnu_KOT_Printing_Design", "Frm_KOT_Printing_Design_TEMPLATE"}),
                ({"Mnu_TableGroupMaster", "Frm_Master_Data_Grid"}), ({"Mnu_TableView", "Frm_Help"}), ({"Mnu_Fi_Loc_Master", "Frm_Selection_FI_LOC_MASTER"}),
                ({"Mnu_FI_POS_Configuration", "Frm_FI_POS_Configuration"}), ({"Mnu_Discount_HappyHour_Configuration", "Frm_Discount_Scheme"}),
                ({"Mnu_Grp_Master", "Frm_Master_Data_Grid"}), ({"Mnu_Loc_Master", "Frm_Master_Data_Grid"}), ({"Mnu_Itmmast", "Frm_Itmmast"}),
                ({"Mnu_Define_KitchenPrinter_Against_Items", "Frm_Master_Data_Grid"}), ({"Mnu_Define_Mode_Master_Link_Price", "Frm_Master_Data_Grid"}),
                ({"Mnu_Driver_Master", "Frm_Master_Data_Grid"}), ({"Mnu_Define_Payment_Method", "Frm_Payment_Method_Master"}), ({"Mnu_Staff_Master", "Frm_Master_Data_Grid"}),
                ({"Mnu_Customer_Master", "Frm_Customer_Master"}), ({"Mnu_Suplier_Master", "FrmSupplierMast_BACKOFFICE"}), ({"Mnu_Supplier_BO", "FrmSupplierMast_BACKOFFICE"}),
                ({"Mnu_Card_Master", "Frm_FI_Card_Type_Master"}), ({"Mnu_Kill_Cashier_Login", "Frm_Help"}), ({"Mnu_Register_PDA_License", "Frm_Register_License"}),
                ({"Mnu_Issue_Monthly_Coupon", "Frm_Master_Data_Grid"}), ({"Mnu_Purchase", "Frm_Purchase"}), ({"Mnu_Purchase_Return", "Frm_Purchase_Return"}), ({"Mnu_Send_Bulk_SMS", "Frm_Key_Board_INPUT"}),
                ({"Mnu_Extend_Package_Expiry_Date", "Frm_Extend_Package_Expiry_Date"}), ({"Mnu_Floor_Master", "Frm_Master_Data_Grid"}),
                ({"Mnu_Driver_Summary", "Frm_Sale_Driver_Summary"}), ({"Mnu_Monthly_Coupon_Wise_Report", "Rpt_Monthly_Coupon_Wise_Report"}),
                ({"Mnu_Report_LogIN", "Frm_Report_LogIN"}), ({"Mnu_Sale_Item_Anylysis", "Frm_Sale_Item_Analysis"}), ({"Mnu_Generated_BO_Invoice", "Frm__Generated_BO_Invoice"}),
                ({"Mnu_Consumption_Details", "Frm_Consumption_Details"}), ({"Mnu_Payment_Receipt", "Frm_Payment_Receipt_Report"}),
                ({"Mnu_Check_IN_OUT_Logs", "Frm_User_Check_IN_OUT_Logs"}), ({"Mnu_Export_Sale_To_Tally", "Frm_Export_Sale_To_Tally"}),
                ({"Mnu_SMS_History", "Frm_Report_SMS_HISTORY"}), ({"Mnu_Version_History_Detail", "Frm_Help"}),
                ({"Mnu_Synchronization_Phone_Contact_to_GmailID", "Frm_Update_Gmail_ID_At_Evvotia"}), ({"Mnu_Synchronize_Phone_Contact_History", "Frm_Update_Gmail_ID_At_Evvotia"}),
                ({"Mnu_Online_Integration_With_Aggregator", "Frm_Aggregator_Registration"}), ({"Mnu_Procedures_Guide_Instruction", "Frm_Guide_Instruction"}),
                ({"Mnu_About", "FrmAbout"})}
        End Get
    End Property

    <Fact>
    Public Sub MenuItems_OpenTheirForms()
        ' The database and globals are prepared once and shared by every entry below.
        Dim db = BackOfficeDatabase()
        Dim failed As New List(Of String)
        Using answers As New Answerer
            ' Failures are collected rather than asserted one at a time, so a single run reports
            ' every item that did not open its form.
            For Each entry In FormItems
                answers.Opened.Clear()
                ' A new back office is opened for each entry, so one item's leftover state cannot
                ' affect the next.
                Using form = BackOffice()
                    Try
                        Click(form, CStr(entry(0)))
                        ' The trailing colon matches the type name as the Answerer writes it.
                        ' Frm_Help: therefore does not match a window type whose name only begins
                        ' with Frm_Help.
                        If Not answers.Opened.Any(Function(o) o.StartsWith(CStr(entry(1)) & ":")) Then failed.Add(entry(0) & " opened " & String.Join(" | ", answers.Opened))
                    Catch ex As Exception
                        ' GetBaseException unwraps wrapper exceptions, such as those from
                        ' reflection, to the innermost message.
                        failed.Add(entry(0) & " threw " & ex.GetBaseException().Message)
                    End Try
                End Using
            Next
        End Using
        Assert.Empty(failed)
    End Sub

    ''' <summary>The menu items that run a routine, and what the user is told when it is done.</summary>
    Public Shared ReadOnly Property RoutineItems As IEnumerable(Of Object())
        Get
            ' Each entry pairs a menu item with a text expected somewhere in one of the recorded
            ' windows once its routine ends.
            Return New Object()() {
                ({"Mnu_Create_INDEX", "Indexes created"}), ({"Mnu_Create_Table_Relation", "Table relations created"}),
                ({"Mnu_Refresh_Stock_Balance", "Stock Balance refreshed"}), ({"Mnu_Recalc_Invoice", "Recalculated"}),
                ({"Mnu_ReProcess_BackOffice_Invoice", "Uploaded Bills : 0"}), ({"Mnu_UnRegister_License", "Demo Version"}),
                ({"Mnu_Export_Master_To_Define_Another_Language", "Master names exported"}), ({"UpdateDatabaseToolStripMenuItem", "Database updated"})}
        End Get
    End Property

    <Fact>
    Public Sub MenuItems_RunTheirRoutines()
        Dim db = BackOfficeDatabase()
        Dim failed As New List(Of String)
        ' All the routines run in the listed order on one form and one database, so each sees what
        ' the earlier ones left.
        Using answers As New Answerer, form = BackOffice()
            For Each entry In RoutineItems
                answers.Opened.Clear()
                Try
                    Click(form, CStr(entry(0)))
                    ' The check uses Contains, because the expected text follows the window's type
                    ' name and may sit inside a longer message.
                    If Not answers.Opened.Any(Function(o) o.Contains(CStr(entry(1)))) Then failed.Add(entry(0) & " told " & String.Join(" | ", answers.Opened))
                Catch ex As Exception
                    failed.Add(entry(0) & " threw " & ex.GetBaseException().Message)
                End Try
            Next
        End Using
        Assert.Empty(failed)
    End Sub

    <Fact>
    Public Sub RefreshMenuGroupTree_WritesEachGroupsPath()
        Dim db = BackOfficeDatabase()
        Using answers As New Answerer, form = BackOffice()
            Click(form, "Mnu_Refresh_Menu_Group_Tree")
        End Using
        ' Without this check, the equality below would also pass when both tables were empty.
        Assert.NotEqual(0, CInt(db.Scalar("select count(*) from fi_grp_master")))
        Assert.Equal(CInt(db.Scalar("select count(*) from fi_grp_master")), CInt(db.Scalar("select count(*) from fi_grp_master_level_text")))
    End Sub

    <Fact>
    Public Sub DeleteTempTables_DropsTheReportsWorkTables_Only()
        Dim db = BackOfficeDatabase()
        ' The table name has the shape of a report work table. The expected count of exactly 1
        ' means the fresh database holds no other table of that shape.
        db.Execute("create table Temp_Rnd_PC1ADMIN12345_0101240000_1 (X int)")
        Using answers As New Answerer, form = BackOffice()
            Click(form, "Mnu_Delete_Temp_Tables")
            Assert.Contains(answers.Opened, Function(o) o.Contains("Deleted Temporary Tables : 1"))
        End Using
        ' Querying a dropped table fails, which shows the table is gone.
        Assert.ThrowsAny(Of Exception)(Sub() db.Scalar("select count(*) from Temp_Rnd_PC1ADMIN12345_0101240000_1"))
        ' The count succeeds, so the customer table survived the drop and is still empty.
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_Caller_Master")))
    End Sub

    <Fact>
    Public Sub Load_HidesTheItemsTheUserHasNoRightFor_AndTheOwnerSeesThem()
        Dim db = BackOfficeDatabase()
        ' The only rights row for user 2 is for location 00002. The owner, user 1, has no row
        ' inserted here.
        db.Execute("insert into FI_User_Rights_Master(Loc_Code,User_ID,Right_ID) values(@p0,@p1,@p2)", "00002", 2, 1030)
        Using form = BackOffice()
            Assert.True(Item(form, "Mnu_Card_Master").Available)
        End Using
        ' From here the forms see user 2 as logged in. Finally restores the owner, because the
        ' globals are shared by every test.
        SetGlobal("M_User_ID", CShort(2))
        Try
            Using form = BackOffice()
                Assert.True(Item(form, "Mnu_FI_POS_Configuration").Available)
                Assert.False(Item(form, "Mnu_Card_Master").Available)
            End Using
        Finally
            SetGlobal("M_User_ID", CShort(1))
        End Try
    End Sub

    <Fact>
    Public Sub Load_ShowsTheMenusInTheMainScreensLanguage()
        Dim db = BackOfficeDatabase()
        ' The expected caption is read, trimmed, from the other-language rights table for language
        ' 2 and right 1044, because the menu's Text is compared as it stands.
        Dim arabic = CStr(db.Scalar("select Right_name from FI_Rights_Master_Oth_lan where Language_ID=2 and Right_ID=1044")).Trim()
        ' Main keeps the main screen instance in a static field. Its X_Language_ID_Selected field
        ' is the language the back office follows here, and it is set back to 1 afterwards.
        Dim mainScreen = Main.GetField("M_Frm_Main_Entry").GetValue(Nothing)
        Dim selected = mainScreen.GetType().GetField("X_Language_ID_Selected")
        selected.SetValue(mainScreen, 2)
        Try
            Using form = BackOffice()
                Assert.Equal(arabic, Item(form, "Mnu_Card_Master").Text)
                Assert.False(Item(form, "Mnu_Export_Master_To_Define_Another_Language").Available)
            End Using
        Finally
            selected.SetValue(mainScreen, 1)
        End Try
    End Sub

    <Fact>
    Public Sub KillCashierLogin_ChecksTheCashierOut_AndKeepsTheKill()
        Dim db = BackOfficeDatabase()
        ' An open cashier login (record 7, user 1, station 3) is inserted with no check-out time,
        ' checked in five hours earlier.
        db.Execute("insert into FI_Cashier_IN_OUT_Log(Record_ID,User_ID,StationID,Cashier_IN_Datetime,Cashier_IN_Amount,LOC_CODE) values(7,1,3,@p0,100,'00002')", DateTime.Now.AddHours(-5))
        ' Pick makes the Answerer choose record 7 in the Frm_Help list the menu item opens.
        Using answers As New Answerer With {.Pick = "7"}, form = BackOffice()
            Click(form, "Mnu_Kill_Cashier_Login")
            Assert.Contains(answers.Opened, Function(o) o.Contains("Cashier Login Killed"))
        End Using
        ' The kill must fill in the check-out time of record 7.
        Assert.False(IsDBNull(db.Scalar("select Cashier_OUT_Datetime from FI_Cashier_IN_OUT_Log where Record_ID=7")))
        Dim kill = db.Query("select StationID,Kill_By_User_ID,Kill_By_Station_ID from FI_Kill_Cashier_Login_History where Record_ID=7")
        Assert.Equal(1, kill.Rows.Count)
        ' The history row keeps the login's own station 3. User 1 and station 1 come from the
        ' logged-in globals.
        Assert.Equal(3, CInt(kill.Rows(0)("StationID")))
        Assert.Equal(1, CInt(kill.Rows(0)("Kill_By_User_ID")))
        Assert.Equal(1, CInt(kill.Rows(0)("Kill_By_Station_ID")))
    End Sub

    <Fact>
    Public Sub DriverMaster_RowAddedInTheGrid_IsSaved_AndOneWithoutName_Refused()
        Dim db = BackOfficeDatabase()
        Dim grid As Form = Nothing
        ' Leave keeps the Answerer from closing the grid window, which the typer timer fills and
        ' closes itself.
        Using answers As New Answerer With {.Leave = "Frm_Master_Data_Grid"}, form = BackOffice()
            ' Like the Answerer's timer, this one ticks inside the grid's modal loop, so it can
            ' act while Click is blocked.
            Dim typer As New Timer With {.Interval = 50}
            AddHandler typer.Tick, Sub()
                                       ' The window is matched by its Form.Name. Until it exists,
                                       ' each tick returns at once.
                                       grid = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "Frm_Master_Data_Grid")
                                       If grid Is Nothing Then Exit Sub
                                       ' Stopping first ensures the grid is filled only once, even
                                       ' though a save message opens its own modal loop.
                                       typer.Stop()
                                       Dim cells = Find(Of DataGridView)(grid, "Dg_Data")
                                       ' The last row is the grid's blank new row, so typing into
                                       ' it adds a driver.
                                       Dim blank = cells.Rows.Count - 1
                                       cells(1, blank).Value = "Salim"
                                       cells(2, blank).Value = "0509998887"
                                       cells(3, blank).Value = "Active"
                                       Dim rows = DirectCast(cells.DataSource, DataTable)
                                       ' A second row with an empty name is added straight to the
                                       ' bound DataTable, so the same save also meets a row it
                                       ' must refuse.
                                       rows.Rows.Add(DBNull.Value, "", "0509998886", "Active", "")
                                       Find(Of Button)(grid, "Cmd_MB_Save").PerformClick()
                                       ' Exit closes the grid, which lets the blocked Click
                                       ' return.
                                       Find(Of Button)(grid, "Cmd_MB_Exit").PerformClick()
                                   End Sub
            typer.Start()
            Click(form, "Mnu_Driver_Master")
            typer.Dispose()
            ' Both texts must appear in one recorded entry, so a single message reports the saved
            ' row and the refused one.
            Assert.Contains(answers.Opened, Function(o) o.Contains("SuccessFully added data") AndAlso o.Contains("Please enter Driver Name"))
        End Using
        Dim driver = db.Query("select Code,Driver_Name,Mobile_No,LOC_CODE from FI_Driver_Master")
        ' Exactly one row shows that the nameless driver was not stored.
        Assert.Equal(1, driver.Rows.Count)
        Assert.Equal("Salim", CStr(driver.Rows(0)("Driver_Name")).Trim())
        Assert.Equal("00002", CStr(driver.Rows(0)("LOC_CODE")).Trim())
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheBackOffice()
        Dim db = BackOfficeDatabase()
        Using form = BackOffice()
            Click(form, "ExitToolStripMenuItem")
            ' After Exit, the form is no longer shown but has not yet been disposed.
            Assert.False(form.Visible)
        End Using
    End Sub

#End Region

#Region "Frm_Customer_Master"

    Private Shared Function CustomerForm() As Form
        ' Opened in its ADD mode with the caller ID argument "0". The MODIFY opening further down
        ' passes a saved number instead.
        Dim form = DirectCast(Activator.CreateInstance(App.GetType("TorveVan.Frm_Customer_Master"), New Object() {"0", False, False, "Local", "ADD", False, "Customer"}), Form)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    <Fact>
    Public Sub Customer_SavedWithTwoAddresses_ReadsBack()
        Dim db = BackOfficeDatabase()
        Using answers As New Answerer, form = CustomerForm()
            Find(Of TextBox)(form, "Txt_CallerID").Text = "0501234567"
            Find(Of TextBox)(form, "Txt_Fname").Text = "Ravi"
            Find(Of TextBox)(form, "Txt_Addl1").Text = "Flat 12, Palm Tower"
            Find(Of TextBox)(form, "Txt_City").Text = "Dubai"
            Find(Of Button)(form, "Cmd_MB_Save").PerformClick()
            Application.DoEvents()
            Assert.Contains(answers.Opened, Function(o) o.Contains("Successfully added customer"))
            ' Saving assigns the customer's CallerIDNumber, and the form must show that same
            ' number.
            Dim number = CInt(db.Scalar("select CallerIDNumber from FI_Caller_Master where CallerID=@p0", "0501234567"))
            Assert.Equal(number.ToString(), Find(Of TextBox)(form, "Txt_CallerID_Number").Text)

            ' The second address, through the form's Add Address button.
            answers.Opened.Clear()
            ' From here the Answerer leaves the address window alone, and the typer timer below
            ' fills it, saves it and exits.
            answers.Leave = "Frm_Customer_Master_Additional_Add"
            Dim address As Form = Nothing
            Dim typer As New Timer With {.Interval = 50}
            AddHandler typer.Tick, Sub()
                                       address = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "Frm_Customer_Master_Additional_Add")
                                       If address Is Nothing Then Exit Sub
                                       typer.Stop()
                                       address.Controls.Find("Txt_Add1_01", True)(0).Text = "Office 3, Bay Square"
                                       DirectCast(address.Controls.Find("Cmd_Save", True)(0), Button).PerformClick()
                                       DirectCast(address.Controls.Find("Cmd_Exit", True)(0), Button).PerformClick()
                                   End Sub
            typer.Start()
            ' This click blocks in the address window's modal loop until the timer's Exit closes
            ' it.
            Find(Of Button)(form, "Cmd_Additional_Address").PerformClick()
            typer.Dispose()
        End Using

        Dim customer = db.Query("select FName,Addl1,City,Caller_Type,Status from FI_Caller_Master where CallerID=@p0", "0501234567")
        Assert.Equal(1, customer.Rows.Count)
        Assert.Equal("Ravi", CStr(customer.Rows(0)("FName")).Trim())
        Assert.Equal("Flat 12, Palm Tower", CStr(customer.Rows(0)("Addl1")).Trim())
        Assert.Equal("Dubai", CStr(customer.Rows(0)("City")).Trim())
        ' A newly added customer is stored with Status 1.
        Assert.Equal(1, CInt(customer.Rows(0)("Status")))
        ' The customer's first additional address gets RecordID 1.
        Assert.Equal("Office 3, Bay Square", CStr(db.Scalar("select Addl1 from FI_Caller_Master_Additional_Add where RecordID=1")).Trim())

        ' Opened again for the number, the form shows the customer to modify.
        Using answers As New Answerer
            ' Opened in MODIFY mode with the saved caller ID, the form loads that customer's
            ' fields.
            Dim form = DirectCast(Activator.CreateInstance(App.GetType("TorveVan.Frm_Customer_Master"), New Object() {"0501234567", True, False, "Local", "MODIFY", True, "Customer"}), Form)
            form.Show()
            Application.DoEvents()
            Assert.Equal("Ravi", Find(Of TextBox)(form, "Txt_Fname").Text)
            Assert.Equal("Flat 12, Palm Tower", Find(Of TextBox)(form, "Txt_Addl1").Text)
            form.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub Customer_WithoutName_IsRefused()
        Dim db = BackOfficeDatabase()
        Using answers As New Answerer, form = CustomerForm()
            Find(Of TextBox)(form, "Txt_CallerID").Text = "0507654321"
            Find(Of Button)(form, "Cmd_MB_Save").PerformClick()
            Application.DoEvents()
            Assert.Contains(answers.Opened, Function(o) o.Contains("Please Enter Customer Name"))
            ' Additional addresses are refused until the customer has been saved.
            Find(Of Button)(form, "Cmd_Additional_Address").PerformClick()
            Assert.Contains(answers.Opened, Function(o) o.Contains("Please save the Customer first"))
        End Using
        ' The refused save must leave the customer table empty.
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_Caller_Master")))
    End Sub

    <Fact>
    Public Sub CustomerAddress_WithNoZoneChosen_IsSaved()
        Dim db = BackOfficeDatabase()
        Using answers As New Answerer
            ' The address form is opened directly for caller number 7, with no customer row
            ' inserted for it.
            Dim form = DirectCast(Activator.CreateInstance(App.GetType("TorveVan.Frm_Customer_Master_Additional_Add"), New Object() {7L}), Form)
            form.Show()
            Application.DoEvents()
            Find(Of TextBox)(form, "Txt_Add1_01").Text = "Villa 9, Jumeirah"
            ' Setting SelectedIndex to -1 clears the zone, so the save runs with no zone chosen.
            Find(Of ComboBox)(form, "Cbo_Zone_Master_01").SelectedIndex = -1
            Find(Of Button)(form, "Cmd_Save").PerformClick()
            Application.DoEvents()
            form.Dispose()
        End Using
        ' The address is stored under caller number 7 as its first record.
        Assert.Equal("Villa 9, Jumeirah", CStr(db.Scalar("select Addl1 from FI_Caller_Master_Additional_Add where CallerIDNumber=7 and RecordID=1")).Trim())
    End Sub

#End Region

#Region "Frm_FI_POS_Configuration"


    ''' <summary>On a new database: the lists offer the back-office masters' base rows of the schema.</summary>
    <Fact>
    Public Sub PosConfiguration_RowSaved_ThenDeleted()
        Dim db = BackOfficeDatabase()
        Using answers As New Answerer
            Dim form = DirectCast(Activator.CreateInstance(App.GetType("TorveVan.Frm_FI_POS_Configuration")), Form)
            form.Show()
            Application.DoEvents()
            Find(Of TextBox)(form, "Txt_Pos_Loc_Code").Text = "00002"
            ' Process stores the link row for location 00002 and reports success.
            Find(Of Button)(form, "MB_Cmd_Process").PerformClick()
            Application.DoEvents()
            Assert.Contains(answers.Opened, Function(o) o.Contains("SuccessFully Define"))
            Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_POS_LOC_TO_IXBEVO_LOC_LINK where Pos_Loc_Code=@p0", "00002")))

            ' The saved row, picked from the grid, is deleted.
            Find(Of TextBox)(form, "Txt_Pos_Loc_Code").Text = ""
            Dim grid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(form, "fg1")
            grid.Row = 1
            ' Setting Row does not raise the grid's Click. The private handler is therefore
            ' invoked through reflection with the grid as sender; it copies the picked row's code
            ' into the text box, as the next line checks.
            Dim onClick = form.GetType().GetMethod("fg1_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
            onClick.Invoke(form, New Object() {grid, EventArgs.Empty})
            Assert.Equal("00002", Find(Of TextBox)(form, "Txt_Pos_Loc_Code").Text)
            ' With the row picked, Delete removes it, and the link table ends up empty.
            Find(Of Button)(form, "MB_Cmd_Delete").PerformClick()
            Application.DoEvents()
            Assert.Contains(answers.Opened, Function(o) o.Contains("SuccessFully Deleted"))
            form.Dispose()
        End Using
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_POS_LOC_TO_IXBEVO_LOC_LINK")))
    End Sub

    ''' <summary>
    ''' Issue Monthly Coupon as its grid saves a row (M_Proc_Save_FI_MONTHLY_OFFER_TRANS with the
    ''' row's XML and the location): the action in any case is saved; a second offer for the
    ''' customer from the day his last one starts is refused; that last offer itself still modifies.
    ''' </summary>
    <Fact>
    Public Sub MonthlyCoupon_SecondOfferFromTheSameStartDay_IsRefused_AndTheFirstStillModifies()
        Dim db = BackOfficeDatabase()
        ' Customer 7 exists before any offer refers to it.
        db.Execute("insert into FI_Caller_Master (CallerIDNumber, CallerID, FName) values (7, @p0, @p1)", "0501112223", "Rania")
        ' Each call builds a one-row FI_MONTHLY_OFFER_TRANS table inside a data set named DS. It
        ' passes the table's XML to the save procedure through a new transaction object. The
        ' message comes back through the ByRef parameter.
        Dim save = Function(action As String, recordId As String, ByRef message As String) As Boolean
                       Dim row As New DataTable("FI_MONTHLY_OFFER_TRANS")
                       For Each column In {"RecordID", "CustomerID", "Food_Ref_no", "Food_Name", "Ref_Code", "From_Dt", "To_Dt", "Amount", "Rec_Amount", "Disc_Amt", "Bill_Amt_Without_Disc", "Remarks", "Cashier_Process_ID", "LOC_CODE"}
                           row.Columns.Add(column, GetType(String))
                       Next
                       ' Every column is a string. RecordID is the argument: "0" for a new offer,
                       ' "1" for the one already saved.
                       row.Rows.Add(recordId, "7", "1", "Lunch", "", "01-Mar-2026", "31-Mar-2026", "500", "0", "0", "500", "", "0", "00002")
                       Dim xml As New DataSet("DS")
                       xml.Tables.Add(row)
                       Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")
                       Return p.M_Proc_Save_FI_MONTHLY_OFFER_TRANS(action, "00002", xml.GetXml(), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message, 0)
                   End Function
        Dim said = ""
        ' The message is passed as the assertion text, so a failure shows why the save was
        ' refused.
        Assert.True(save("Add", "0", said), said)
        Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_MONTHLY_OFFER_TRANS where CustomerID = 7")))
        ' "ADD" differs from "Add" only in case. With the same start day for the same customer,
        ' the second offer is refused and still only one row exists.
        Assert.False(save("ADD", "0", said))
        Assert.Contains("Already Define Earlier", said)
        ' Modifying record 1, the first offer itself, succeeds and adds no row, so the count stays
        ' at 1.
        Assert.True(save("MODIFY", "1", said), said)
        Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_MONTHLY_OFFER_TRANS where CustomerID = 7")))
    End Sub

#End Region

End Class
