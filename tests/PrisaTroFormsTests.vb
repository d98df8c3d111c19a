' Drives the item, location, card, payment-method, purchase and user forms by setting their
' controls and clicking their buttons, then checks the rows and texts they leave. Each test builds
' its database with StoreDatabase, and purchases add PurchaseDatabase's masters on top. An
' Answerer is created before a form and disposed after it, and it answers the modal boxes the form
' opens, so a click that opens a dialog returns. Its Told list records what the user would have
' read, and Pick chooses the row a Help list returns. Find, ClickTool and ClickPanel locate
' controls by name or tag, and the click helpers pump messages afterwards.
Imports System.Data
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' 002's item, location and purchase forms driven through their controls, as the back-office
''' menu opens them, against a fresh database as a server station's first starts leave it. The boxes
''' a form asks or tells in are answered as they open (Yes where asked, OK otherwise) and their
''' texts kept, to see what the user was told.
''' </summary>
Public Class PrisaTroFormsTests

    ''' <summary>
    ''' The user every form is opened as; PurchaseDatabase also enters it in usermast with Password.
    ''' </summary>
    Private Const User As String = "ADMIN"

    ''' <summary>
    ''' Answers every modal box the program opens while it lives: a list (Frm_Help) selects the
    ''' row whose first column is Pick, a Yes/No box says Yes, any other box is closed. The boxes'
    ''' texts are kept in Told.
    ''' </summary>
    Private NotInheritable Class Answerer
        Implements IDisposable
        ''' <summary>
        ''' Filled on the test's own thread, because the timer below ticks there, so the tests read
        ''' it without locking.
        ''' </summary>
        Public ReadOnly Told As New List(Of String)
        ''' <summary>
        ''' Compared with the Help grid's trimmed first column; it can be changed between clicks to
        ''' pick a different row.
        ''' </summary>
        Public Pick As String = ""
        ''' <summary>
        ''' A Windows Forms timer ticks only while the test thread pumps messages, inside a modal
        ''' dialog's loop or Application.DoEvents. Boxes are therefore answered between test steps,
        ''' never alongside them.
        ''' </summary>
        Private ReadOnly m_Timer As New Timer With {.Interval = 100}

        Public Sub New()
            AddHandler m_Timer.Tick, AddressOf Answer
            ' Starting in the constructor means the Answerer must exist before the form whose
            ' boxes it answers, which the Using order in each test ensures.
            m_Timer.Start()
        End Sub

        Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
            ' The list is copied first because answering closes forms and so changes OpenForms
            ' during the loop. The Modal filter leaves out forms under test, which are opened with
            ' Show.
            For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible).ToList()
                Dim message = f.Controls.Find("lbl_Message", True)
                ' Mono's MessageBox (MsgBox) draws its text, which it keeps in msgbox_text.
                Dim drawn = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                ' The text recorded is the box's lbl_Message label when it has one, else the
                ' MessageBox's msgbox_text field, else the window caption.
                Told.Add(If(message.Length > 0, message(0).Text, If(drawn IsNot Nothing, CStr(drawn.GetValue(f)), f.Text)))
                If TypeOf f Is PrisaTro.Frm_Help Then
                    Dim grid = DirectCast(f.Controls.Find("fg1", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                    ' Row 0 is skipped as the header row. When several rows match, the last one
                    ' stays selected, and when none match, Select takes whatever row was current.
                    For r = 1 To grid.Rows.Count - 1
                        If CStr(grid(r, 1)).Trim = Pick Then grid.Row = r
                    Next
                    DirectCast(f.Controls.Find("Cmd_Select", True)(0), Button).PerformClick()
                    ' Frm_Help and the Yes button end their dialog with Hide, after which Mono
                    ' leaves the calling form disabled; a DialogResult ends it the way Mono
                    ' re-enables the caller from.
                    f.DialogResult = DialogResult.OK
                ElseIf f.Controls.Find("Cmd_MB_Yes", True).Any(Function(c) c.Visible) Then
                    ' Yes is pressed only when a visible Cmd_MB_Yes exists; boxes without one fall
                    ' through to the plain close below.
                    DirectCast(f.Controls.Find("Cmd_MB_Yes", True)(0), Button).PerformClick()
                    f.DialogResult = DialogResult.OK
                Else
                    ' The result is set before Close so the code that showed the box sees OK.
                    f.DialogResult = DialogResult.OK
                    f.Close()
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' After disposal nothing answers boxes any more, so every click that can open one must
            ' stay inside the Using.
            m_Timer.Dispose()
        End Sub
    End Class

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        ' Searches all nested controls and takes the first match; a missing name throws
        ' IndexOutOfRangeException and a wrong type InvalidCastException.
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' The toolbar button the menu rights give (TL_ADD, TL_MODIFY, TL_DELETE, TL_HELP).
    ''' </summary>
    Private Shared Sub ClickTool(ByVal form As Form, ByVal name As String)
        ' Items returns Nothing for an unknown name, so a tool the menu rights do not give fails
        ' here with a NullReferenceException.
        Find(Of ToolStrip)(form, "TS_Menu").Items(name).PerformClick()
        ' DoEvents lets the click's posted messages and any pending answer run before the next
        ' step.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A button of the flow panel at the bottom, found by its tag (SAVE, EXIT, ...).
    ''' </summary>
    Friend Shared Sub ClickPanel(ByVal form As Form, ByVal tag As String)
        ' First throws when no button carries the tag; a button whose Tag is Nothing never
        ' matches.
        Find(Of FlowLayoutPanel)(form, "FlowLayoutPanel1").Controls.OfType(Of Button)().First(Function(c) CStr(c.Tag) = tag).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A database as a server station leaves it after its first starts: TestDatabase's first start,
    ''' then the update a server runs at the next start while its station row is missing
    ''' (DoUpdateDataBase: 002's Startup_Update and M_Proc_Update_Database_001, 004's StartUp_Update
    ''' on its global connection, which now finds FI_Itmmast and gives it ItemID, then 002's
    ''' Update_Database, which remakes the empty FI_ITMMAST_HS with it, and CommonUpdate).
    ''' </summary>
    Private Shared Function StoreDatabase() As TestDatabase
        Dim db = TestDatabase.CreateFirstStarted()
        Dim app = Reflection.Assembly.Load("TorveVan")
        Dim globals = app.GetType("TorveVan.General_Variables")
        Dim main = app.GetType("TorveVan.Main")
        ' The same shared settings the program's startup gives TorveVan, written before its global
        ' connection is opened.
        globals.GetField("M_MS_Access_Database").SetValue(Nothing, False)
        globals.GetField("M_MS_Sql_Database").SetValue(Nothing, True)
        globals.GetField("M_IXBEVO_SQL_SERVER_NAME").SetValue(Nothing, db.Server)
        globals.GetField("M_IXBEVO_SQL_DB_NAME").SetValue(Nothing, db.Name)
        globals.GetField("M_SQL_User").SetValue(Nothing, TestDatabase.User)
        globals.GetField("M_SQL_Password").SetValue(Nothing, TestDatabase.Password)
        ' The update routines can open boxes, so an Answerer runs around them.
        Using New Answerer
            Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")
            p.Startup_Update()
            p.M_Proc_Update_Database_001()
            ' Main's methods are found without binding flags, so only its public members qualify;
            ' Invoke with Nothing calls them as shared methods with no arguments.
            main.GetMethod("M_Proc_Open_Connection_Gloablly").Invoke(Nothing, Nothing)
            main.GetMethod("StartUp_Update").Invoke(Nothing, Nothing)
            ' The global connection is closed again before 002's own updates run on their separate
            ' connections.
            main.GetMethod("M_Proc_Close_Connection_Gloablly").Invoke(Nothing, Nothing)
            p.Update_Database()
            p.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)
        End Using
        Return db
    End Function

#Region "Frm_FI_Itmmast"

    Private Shared Function ItemForm(ByVal db As TestDatabase) As PrisaTro.Frm_FI_Itmmast
        ' Show rather than ShowDialog keeps control with the test, and DoEvents lets the form
        ' finish loading before its controls are set.
        Dim form As New PrisaTro.Frm_FI_Itmmast(True, User, "", "MSSQL", db.Name, db.Server, "00002", "1009", 1)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Private Shared Sub TypeItem(ByVal form As Form, ByVal code As String, ByVal name As String, ByVal rate As Decimal)
        Find(Of TextBox)(form, "TXT_ID").Text = code
        Find(Of TextBox)(form, "TXT_ITEM_DESC").Text = name
        ' The unit is always CUP, so tests vary only code, name and rate.
        Find(Of TextBox)(form, "TXT_UNIT").Text = "CUP"
        Find(Of NumericUpDown)(form, "Db_Rate").Value = rate
    End Sub

    <Fact>
    Public Sub MenuItem_Added_Modified_AndDeleted_ThroughTheForm()
        Dim db = StoreDatabase()
        Using answers As New Answerer, form = ItemForm(db)
            ' The toolbar mode is chosen before the fields are typed, as a user would.
            ClickTool(form, "TL_ADD")
            TypeItem(form, "T001", "Masala Tea", 5D)
            ClickPanel(form, "SAVE")
            Dim row = db.Query("select ITEM_DESC, UNIT, SALE_PRICE, ItemID from FI_ITMMAST where ITEM_CD = @p0", "T001")
            Assert.Equal(1, row.Rows.Count)
            Assert.Equal("Masala Tea", CStr(row.Rows(0)("ITEM_DESC")).Trim())
            Assert.Equal(5D, Convert.ToDecimal(row.Rows(0)("SALE_PRICE")))
            Assert.Contains(answers.Told, Function(t) t.Contains("SuccessFully Inserted"))

            ClickTool(form, "TL_MODIFY")
            ' Pick is set before the Help button because the Help list opens modally inside that
            ' click, and the Answerer selects the T001 row there.
            answers.Pick = "T001"
            Find(Of Button)(form, "Cmd_MB_Call_Item_Help").PerformClick()
            Assert.Equal("Masala Tea", Find(Of TextBox)(form, "TXT_ITEM_DESC").Text)
            ' The rate box shows two decimals, so 5 reads back as 5.00.
            Assert.Equal("5.00", Find(Of NumericUpDown)(form, "Db_Rate").Text)
            Find(Of TextBox)(form, "TXT_ITEM_DESC").Text = "Ginger Tea"
            Find(Of NumericUpDown)(form, "Db_Rate").Value = 6.5D
            ClickPanel(form, "SAVE")
            row = db.Query("select ITEM_DESC, SALE_PRICE from FI_ITMMAST where ITEM_CD = @p0", "T001")
            Assert.Equal("Ginger Tea", CStr(row.Rows(0)("ITEM_DESC")).Trim())
            Assert.Equal(6.5D, Convert.ToDecimal(row.Rows(0)("SALE_PRICE")))

            ClickTool(form, "TL_DELETE")
            ' Pick is still T001, so the same item is loaded for deletion; the confirmation that
            ' follows the Save click is answered Yes.
            Find(Of Button)(form, "Cmd_MB_Call_Item_Help").PerformClick()
            ClickPanel(form, "SAVE")
            Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_ITMMAST where ITEM_CD = @p0", "T001")))
        End Using
    End Sub

    <Fact>
    Public Sub MenuItem_WithoutName_OrWithAGivenCode_IsRefused()
        Dim db = StoreDatabase()
        Using answers As New Answerer, form = ItemForm(db)
            ClickTool(form, "TL_ADD")
            ' An empty description is refused before anything is written.
            TypeItem(form, "T001", "", 5D)
            ClickPanel(form, "SAVE")
            Assert.Contains(answers.Told, Function(t) t.Contains("Please enter Description"))
            Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_ITMMAST")))

            ' The form stays in add mode after each Save, so the second Save tries to insert T001
            ' again and is refused as a code already given, leaving the first name in place.
            TypeItem(form, "T001", "Masala Tea", 5D)
            ClickPanel(form, "SAVE")
            TypeItem(form, "T001", "Lemon Tea", 4D)
            ClickPanel(form, "SAVE")
            Assert.Contains(answers.Told, Function(t) t.Contains("Item Code : T001 already given"))
            Assert.Equal("Masala Tea", CStr(db.Scalar("select ITEM_DESC from FI_ITMMAST where ITEM_CD = @p0", "T001")).Trim())
            Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_ITMMAST")))
        End Using
    End Sub

    <Fact>
    Public Sub MenuItem_NameWithApostrophe_Saved_AndModified()
        Dim db = StoreDatabase()
        Using answers As New Answerer, form = ItemForm(db)
            ClickTool(form, "TL_ADD")
            ' Apostrophes in the code and in every text field check that each value reaches the
            ' table unchanged, both on insert and on the update below.
            TypeItem(form, "T'02", "Chef's Tea", 5D)
            Find(Of TextBox)(form, "TXT_ITEM_DESC_SL").Text = "Chef's Chai"
            Find(Of TextBox)(form, "TXT_ITEM_DESC_KOT").Text = "Chef's"
            Find(Of Control)(form, "Txt_Ingredients").Text = "Chef's leaves"
            ClickPanel(form, "SAVE")
            Assert.Equal("Chef's Tea", CStr(db.Scalar("select ITEM_DESC from FI_ITMMAST where ITEM_CD = @p0", "T'02")).Trim())
            ' Each value is trimmed, since the columns may come back padded.
            Assert.Equal("Chef's Chai|Chef's|Chef's leaves", String.Join("|", db.Query("select ITEM_DESC_SL, ITEM_DESC_KOT, Ingredients from FI_ITMMAST where ITEM_CD = @p0", "T'02").Rows(0).ItemArray.Select(Function(v) CStr(v).Trim())))

            ClickTool(form, "TL_MODIFY")
            answers.Pick = "T'02"
            Find(Of Button)(form, "Cmd_MB_Call_Item_Help").PerformClick()
            Find(Of TextBox)(form, "TXT_ITEM_DESC").Text = "Chef's Ginger Tea"
            Find(Of TextBox)(form, "TXT_ITEM_DESC_SL").Text = "Chef's Ginger Chai"
            ClickPanel(form, "SAVE")
            Assert.Equal("Chef's Ginger Tea", CStr(db.Scalar("select ITEM_DESC from FI_ITMMAST where ITEM_CD = @p0", "T'02")).Trim())
            Assert.Equal("Chef's Ginger Chai", CStr(db.Scalar("select ITEM_DESC_SL from FI_ITMMAST where ITEM_CD = @p0", "T'02")).Trim())
        End Using
    End Sub

#End Region

#Region "Frm_Location_Information"

    Private Shared Function LocationForm(ByVal db As TestDatabase) As PrisaTro.Frm_Location_Information
        ' The location form is opened for location 00002, whose FI_Company_MASTER row is read back
        ' below.
        Dim form As New PrisaTro.Frm_Location_Information(True, User, "", "MSSQL", db.Name, db.Server, "00002")
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    <Fact>
    Public Sub LocationSettings_Saved_ReadBack()
        Dim db = StoreDatabase()
        Using answers As New Answerer
            Using form = LocationForm(db)
                Assert.Equal("Demo Restaurant", Find(Of TextBox)(form, "Txt_COMP_NAME").Text)
                Find(Of TextBox)(form, "Txt_COMP_NAME").Text = "Harbour Cafe"
                Find(Of TextBox)(form, "Txt_COMP_CITY").Text = "Muscat"
                Find(Of ComboBox)(form, "Cbo_DateFormat").Text = "MM/dd/yyyy"
                ' Company details and shop times are saved by two separate buttons, and each save
                ' reports its own success, which is why two such texts are expected.
                Find(Of Button)(form, "Cmd_MD_Save").PerformClick()
                Find(Of TabControl)(form, "TabControl1").SelectedTab = Find(Of TabPage)(form, "Tab_Appointment")
                ' Only the time of day is stored, in 24-hour form: 9:30 AM becomes 09:30 and 10:45
                ' PM becomes 22:45.
                Find(Of DateTimePicker)(form, "DT_Shop_Open_Time").Value = #1/1/2026 9:30:00 AM#
                Find(Of DateTimePicker)(form, "DT_Shop_Close_Time").Value = #1/1/2026 10:45:00 PM#
                Find(Of Button)(form, "Cmd_MB_Save_Time").PerformClick()
            End Using
            Dim row = db.Query("select COMP_NAME, COMP_CITY, DateFormat, Shop_Open_Time, Shop_Close_Time from FI_Company_MASTER where LOC_CODE = @p0", "00002").Rows(0)
            Assert.Equal("Harbour Cafe", CStr(row("COMP_NAME")).Trim())
            Assert.Equal("Muscat", CStr(row("COMP_CITY")).Trim())
            Assert.Equal("MM/dd/yyyy", CStr(row("DateFormat")).Trim())
            Assert.Equal("09:30", CStr(row("Shop_Open_Time")).Trim())
            Assert.Equal("22:45", CStr(row("Shop_Close_Time")).Trim())
            Assert.Equal(2, answers.Told.Where(Function(t) t.Contains("SuccessFully Saved")).Count())

            Using form = LocationForm(db)
                Assert.Equal("Harbour Cafe", Find(Of TextBox)(form, "Txt_COMP_NAME").Text)
                Assert.Equal("MM/dd/yyyy", Find(Of ComboBox)(form, "Cbo_DateFormat").Text)
                ' The form shows the opening hours worked out from the stored times: 22:45 minus
                ' 09:30 gives 13:15.
                Assert.Equal("13:15 Hours", Find(Of TextBox)(form, "TextBox1").Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LocationSettings_WithoutTheCounterMode_OpenWithEachModeNameOnItsOwnButton()
        Dim db = StoreDatabase()
        ' With mode code 2's row gone, each of the four buttons must still show its own mode name,
        ' not one shifted from another button.
        db.Execute("delete from MODE_MASTER where MODE_CODE = @p0", 2)
        Using answers As New Answerer
            Using form = LocationForm(db)
                Assert.Equal("Dine-IN", Find(Of Button)(form, "Cmd_MB_DineIN").Text)
                Assert.Equal("Counter", Find(Of Button)(form, "Cmd_MB_Counter").Text)
                Assert.Equal("Delivery", Find(Of Button)(form, "Cmd_MB_Delivery").Text)
                Assert.Equal("Corporate Sale", Find(Of Button)(form, "Cmd_MB_Corporate").Text)
            End Using
        End Using
    End Sub

#End Region

#Region "Frm_FI_Card_Type_Master"

    <Fact>
    Public Sub IssueCard_ToACustomerNumberedAbove32767_OpensTheIssueForm()
        Dim db = StoreDatabase()
        ' The customer list reads Zone_CD, which 002's Startup_Update adds at the next start, once
        ' 004's StartUp_Update has made FI_Caller_Master.
        db.Execute("alter table FI_Caller_Master add Zone_CD int")
        ' Caller number 40000 is above 32767, the largest Int16 value, so the issue path must
        ' carry the number without narrowing it to Short.
        db.Execute("insert into FI_Caller_Master (CallerIDNumber, CallerID, FName, LName, Caller_Type, Status) values (@p0, @p1, @p2, @p3, 0, 1)", 40000, "0501112223", "Rania", "Haddad")
        ' Pick matches the customer's first name, which the customer list shows in its first
        ' column.
        Using answers As New Answerer With {.Pick = "Rania"}, form As New PrisaTro.Frm_FI_Card_Type_Master(True, User, "", "MSSQL", db.Name, db.Server, "00002")
            form.Show()
            Application.DoEvents()
            Find(Of Button)(form, "Cmd_MB_Issue_Card_Creation").PerformClick()
            ' Contains on the list needs an entry exactly equal to Issue Card, the caption
            ' recorded when that form opens modally.
            Assert.True(answers.Told.Contains("Issue Card"), String.Join(" | ", answers.Told))
        End Using
    End Sub

#End Region

#Region "Frm_Payment_Method_Master"

    <Fact>
    Public Sub PaymentMethod_Added_WithATickedLocation_KeepsThatLocationUnderItsOwnCode()
        Dim db = StoreDatabase()
        ' Every company row is marked SERVER, and a second location is added, so the location list
        ' has an extra entry to tick.
        db.Execute("update FI_Company_MASTER set MCB = @p0", "SERVER")
        db.Execute("insert into FI_LOC_MASTER (LOC_CODE, LOC_SNAME, LOC_NAME, GROUP_YN, FOR_GRP_CD, LEVEL_TEXT) values (@p0, @p1, @p1, 'N', '00001', @p1)", "00009", "Marina")
        Using answers As New Answerer, form As New PrisaTro.Frm_Payment_Method_Master(True, User, "", "MSSQL", db.Name, db.Server, "00002")
            form.Show()
            Application.DoEvents()
            Find(Of Button)(form, "Cmd_Add").PerformClick()
            Find(Of TextBox)(form, "Txt_Name").Text = "Talabat"
            Find(Of TextBox)(form, "Txt_Name_Of_Country").Text = "UAE"
            Dim locations = Find(Of CheckedListBox)(form, "Lst_Locations")
            ' IndexOf needs an item equal to the location's name; if none is listed, it returns -1
            ' and SetItemChecked throws.
            locations.SetItemChecked(locations.Items.IndexOf("Marina"), True)
            Find(Of Button)(form, "Cmd_Save").PerformClick()
            ' DoEvents lets the save's posted messages finish before the form is disposed.
            Application.DoEvents()
        End Using
        Dim code = db.Scalar("select Code from FI_Payment_Method_Master where Name = @p0", "Talabat")
        Assert.NotNull(code)
        ' Exactly one location row is stored under the new method's Code, and it holds the ticked
        ' location's name.
        Assert.Equal({"Marina"}, db.Query("select Loc_Code from fi_driver_master_location where Driver_ID = @p0", code).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)).Trim()))
    End Sub

#End Region

#Region "Frm_Purchase and Frm_Purchase_Return"

    ''' <summary>
    ''' Given to the purchase forms and stored for User in usermast, so the user posting the
    ''' purchase can be matched.
    ''' </summary>
    Private Const Password As String = "secret"

    ''' <summary>
    ''' The masters a purchase names beyond the schema's base rows (cost centre MAIN, branch COMMON,
    ''' sale executive Default, the purchase and purchase-return accounts 00041 and 00047, automatic
    ''' numbering P and PR, store MAIN): the user who posts it, supplier Fresh Farms, items R001
    ''' and R002 (ten of each in stock at the store) and location 00002's purchase settings.
    ''' </summary>
    Private Shared Function PurchaseDatabase() As TestDatabase
        Dim db = StoreDatabase()
        db.Execute("insert into usermast (user_name, PASS_WORD, user_desc) values (@p0, @p1, @p2)", User, Password, "Back office")
        db.Execute("insert into ptmast (party_cd, party_nm, acc_type, Active_InActive) values (@p0, @p1, @p2, @p3)", "00201", "Fresh Farms", "CREDITOR", "A")
        db.Execute("insert into acccodemast (acc_code, acc_code_desc, OP_BAL_VAL) values (@p0, @p1, @p2)", "00201", "Fresh Farms", 0D)
        For Each item In {"R001", "R002"}
            ' Each item starts with ten in stock at an average cost of 4, both in itmmast and in
            ' location 00002's stock row, which the stock checks below start from.
            db.Execute("insert into itmmast (item_cd, item_desc, unit, grp_cd, AVG_COST, cl_stk, Active_InActive, Inv_NonInv) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", item, "RAW " & item, "KG", "00001", 4D, 10D, "A", "I")
            db.Execute("insert into TBL_STKITEMS (ITEM_CD, LOC_CODE, CL_STK, AVG_COST) values (@p0, @p1, @p2, @p3)", item, "00002", 10D, 4D)
        Next
        ' The return columns reuse @p3 to @p7, so a purchase return gets the same currency,
        ' factor, cost centre, branch and location as a purchase; only its template PR and account
        ' 00047 differ.
        db.Execute("insert into FI_POS_LOC_TO_IXBEVO_LOC_LINK (Pos_Loc_Code, Purchase_Template_Code, Debit_to_PURCHASE, curr_code_PURCHASE, Conv_Fac_PURCHASE, COST_CODE_PURCHASE, Branch_code_PURCHASE, Ixbevo_Loc_Code_PURCHASE, " &
                   "Purchase_Return_Template_Code, Credit_to_PURCHASE_RETURN, curr_code_PURCHASE_RETURN, Conv_Fac_PURCHASE_RETURN, COST_CODE_PURCHASE_RETURN, Branch_code_PURCHASE_RETURN, Ixbevo_Loc_Code_PURCHASE_RETURN) " &
                   "values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p3, @p4, @p5, @p6, @p7)", "00002", "P", "00041", "DHS", 1D, "00002", "00002", "00002", "PR", "00047")
        Return db
    End Function

    ''' <summary>
    ''' Types a line as a user does: the item code and Enter, then quantity and rate.
    ''' </summary>
    Friend Shared Sub TypeLine(ByVal form As Form, ByVal row As Integer, ByVal item As String, ByVal qty As Decimal, ByVal rate As Decimal)
        Dim grid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(form, "Fg1")
        ' The item code is placed in its cell and the cursor moved there. Enter is then raised as
        ' a KeyPress, which makes the grid fill the line's description, checked later as RAW R002.
        grid(row, "ITEM_CD") = item
        grid.Row = row
        grid.Col = grid.Cols.IndexOf("ITEM_CD")
        Raise(grid, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        grid(row, "QTY") = qty
        grid(row, "RATE") = rate
        ' The key-up after quantity and rate makes the form recompute its totals; the discount and
        ' total checks rely on it.
        Raise(grid, "OnKeyUp", New KeyEventArgs(Keys.D0))
    End Sub

    Private Shared Sub Raise(ByVal control As Control, ByVal name As String, ByVal e As EventArgs)
        ' Looks up the protected On method on Control; Invoke calls it virtually, so a grid
        ' override of that method runs.
        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {e})
    End Sub

    <Fact>
    Public Sub Purchase_WithTwoLinesAndADiscount_SavesItsTotals_AndAReturnOfOneLineSaves()
        Dim db = PurchaseDatabase()
        Using answers As New Answerer
            Using form As New PrisaTro.Frm_Purchase(True, User, Password, "MSSQL", db.Name, db.Server, "00002")
                form.Show()
                Application.DoEvents()
                Find(Of ComboBox)(form, "Cbo_Party").Text = "Fresh Farms"
                TypeLine(form, 1, "R001", 2D, 10D)
                TypeLine(form, 2, "R002", 3D, 5D)
                Assert.Equal("RAW R002", CStr(Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(form, "Fg1")(2, "ITEM_DESC")))
                Find(Of NumericUpDown)(form, "FpDbDiscount").Value = 10D
                ' Lines total 2 × 10 + 3 × 5 = 35, and 10 percent of that is 3.5.
                Assert.Equal(3.5D, Find(Of NumericUpDown)(form, "FpDiscountAmt").Value)
                ' 35 minus the 3.5 discount gives 31.5, with no VAT added on these items.
                Assert.Equal(31.5D, Find(Of NumericUpDown)(form, "DB_SP_TOTAL_AMOUNT_WITH_VAT").Value)
                ClickPanel(form, "SAVE")
            End Using
            Dim head = db.Query("select REF_NO, TYPE, TOTAL_VALUE, DISCOUNT_AMOUNT, PARTY_CD, DEBIT_CREDIT_TO from GIISHEAD where TTYPE_CD = @p0", "P")
            ' On failure the recorded box texts are shown, which tell why no head row was written.
            Assert.True(1 = head.Rows.Count, String.Join(" | ", answers.Told))
            ' The first purchase under numbering P gets PI000001.
            Assert.Equal("PI000001", CStr(head.Rows(0)("REF_NO")).Trim())
            Assert.Equal(31.5D, Convert.ToDecimal(head.Rows(0)("TOTAL_VALUE")))
            Assert.Equal(3.5D, Convert.ToDecimal(head.Rows(0)("DISCOUNT_AMOUNT")))
            Assert.Equal("00201", CStr(head.Rows(0)("PARTY_CD")).Trim())
            Assert.Equal("00041", CStr(head.Rows(0)("DEBIT_CREDIT_TO")).Trim())
            Dim lines = db.Query("select ITEM_CD, QTY, RATE from GIISFTR where REF_NO = @p0 order by RECORD_NO", "PI000001")
            Assert.Equal(2, lines.Rows.Count)
            Assert.Equal(3D, Convert.ToDecimal(lines.Rows(1)("QTY")))
            Assert.Equal(5D, Convert.ToDecimal(lines.Rows(1)("RATE")))
            ' The purchase adds its quantities to stock: 10 + 2 = 12 for R001 and 10 + 3 = 13 for
            ' R002.
            Assert.Equal(12D, Convert.ToDecimal(db.Scalar("select CL_STK from TBL_STKITEMS where ITEM_CD = @p0", "R001")))
            Assert.Equal(13D, Convert.ToDecimal(db.Scalar("select CL_STK from TBL_STKITEMS where ITEM_CD = @p0", "R002")))

            Using form As New PrisaTro.Frm_Purchase_Return(True, User, Password, "MSSQL", db.Name, db.Server, "00002")
                form.Show()
                Application.DoEvents()
                Find(Of ComboBox)(form, "Cbo_Party").Text = "Fresh Farms"
                TypeLine(form, 1, "R001", 1D, 10D)
                ClickPanel(form, "SAVE")
            End Using
            ' TTYPE_CD separates returns (PR) from purchases (P) in the same head table.
            head = db.Query("select REF_NO, TOTAL_VALUE, DEBIT_CREDIT_TO from GIISHEAD where TTYPE_CD = @p0", "PR")
            Assert.True(1 = head.Rows.Count, String.Join(" | ", answers.Told))
            ' One unit of R001 at 10 gives a return worth 10, credited to the return account
            ' 00047.
            Assert.Equal(10D, Convert.ToDecimal(head.Rows(0)("TOTAL_VALUE")))
            Assert.Equal("00047", CStr(head.Rows(0)("DEBIT_CREDIT_TO")).Trim())
            ' The return takes R001's stock from 12 back to 11.
            Assert.Equal(11D, Convert.ToDecimal(db.Scalar("select CL_STK from TBL_STKITEMS where ITEM_CD = @p0", "R001")))
        End Using
    End Sub

    <Fact>
    Public Sub Purchase_WithoutSupplierOrLines_IsRefused()
        Dim db = PurchaseDatabase()
        Using answers As New Answerer, form As New PrisaTro.Frm_Purchase(True, User, Password, "MSSQL", db.Name, db.Server, "00002")
            form.Show()
            Application.DoEvents()
            ClickPanel(form, "SAVE")
            ' Both missing supplier and missing lines are reported together in the same box.
            Assert.Contains(answers.Told, Function(t) t.Contains("Please select Supplier") AndAlso t.Contains("Please enter Items"))
            Assert.Equal(0, CInt(db.Scalar("select count(*) from GIISHEAD")))
        End Using
    End Sub

#End Region

#Region "Frm_User_Master"

    <Fact>
    Public Sub UserMaster_AddAfterTheOwnerIsModifiedAndCancelled_LetsTheJobTitleAndStatusBePicked()
        Dim db = StoreDatabase()
        ' The form moves the users to its location as it loads, after it has filled its grid: the
        ' owner is there from the form's second opening on.
        db.Execute("update FI_USERMAST set loc_code = '00002'")
        Using answers As New Answerer, form As New PrisaTro.Frm_User_Master(True, User, "", "MSSQL", db.Name, db.Server, "00002", 1)
            form.Show()
            Application.DoEvents()
            ' The owner, user 1, is the only user and so the row shown.
            Assert.Equal(1D, Find(Of NumericUpDown)(form, "Db_User_ID").Value)
            Find(Of Button)(form, "Cmd_Modify").PerformClick()
            ' While the owner is being modified, the job title cannot be changed.
            Assert.False(Find(Of ComboBox)(form, "Cbo_Job_Tile_ID").Enabled)
            Find(Of Button)(form, "Cmd_Cancel").PerformClick()
            Find(Of Button)(form, "Cmd_Add").PerformClick()
            ' Adding after that cancelled modify must enable the job title and status lists again.
            Assert.True(Find(Of ComboBox)(form, "Cbo_Job_Tile_ID").Enabled)
            Assert.True(Find(Of ComboBox)(form, "Cbo_Active_InActive").Enabled)
        End Using
    End Sub

#End Region

End Class
