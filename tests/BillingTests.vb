' Runs the compiled point-of-sale program in process and drives its billing flow through
' reflection, checking the results in the database tables. WithProgram gives each test a fresh
' database, a private config folder and an idle handler, then starts the main screen through Start
' and hands the test an Answerer. The Answerer polls for modal windows on a timer and answers each
' one once, in the way that Scripts, Amounts, Code and Counter say, recording every answered
' window in Opened. A test must fill those before the click that opens the window; CounterOrder,
' CashierIn and ClickMode then click main-screen buttons, which return only once the dialogs they
' opened have closed. Press, ClickItem and ClickMode first run the program's form-enabling
' routine, because forms that a dialog disabled ignore clicks.
Imports System.Data
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' 004's billing screen (Frm_Sale_Transactions) as the main screen's Counter button opens it
''' (Button_Action, M_Proc_Invoice), against a fresh database as the program's first start leaves
''' it, with a menu of three items (Tea 5.00, Coffee 7.50, Water without a price). What the user does
''' on the billing screen is the test's Bill script; the windows the program opens on the way are
''' answered as they open and kept in Opened with their messages. The demo bills are counted in a
''' folder of the test's own (XDG_CONFIG_HOME), never in the user's.
''' </summary>
Public Class BillingTests

    ''' <summary>
    ''' The program is loaded by assembly name, and its members are reached only by name through
    ''' reflection. A renamed member therefore shows up at run time, as a Nothing from GetType,
    ''' GetField or GetMethod, and not at compile time.
    ''' </summary>
    Private Shared ReadOnly App As Assembly = Assembly.Load("TorveVan")
    ''' <summary>
    ''' The shared settings type whose fields SetGlobal writes and the demo-limit test reads.
    ''' </summary>
    Private Shared ReadOnly Globals As Type = App.GetType("TorveVan.General_Variables")
    ''' <summary>
    ''' Its shared methods are invoked by name, for example the form-enabling routine, the start-up
    ''' update and the invoice and receipt query builders. Its shared fields hold the main screen
    ''' and the invoice number that the print routines read.
    ''' </summary>
    Private Shared ReadOnly Main As Type = App.GetType("TorveVan.Main")

    ''' <summary>
    ''' Answers each window the program opens, once, after the window's own message loop has started
    ''' (through BeginInvoke, so that a window an answer opens is answered in turn): the authorise
    ''' code with Code, the counter selection with counter 1CR01 the first time and its log out
    ''' after, the billing screen with the test's Bill script, a keypad with the next of Amounts
    ''' (else its own value), a payment screen with its first method (cash) at the balance, a list
    ''' with its first row, a message with Yes or OK; the script of Scripts for a window of that
    ''' name; any other window closed.
    ''' </summary>
    Private NotInheritable Class Answerer
        Implements IDisposable
        ''' <summary>
        ''' Tests compare these strings exactly. Each entry is a window's type name, followed by ":
        ''' " and its message text when one is found. Reply also adds "Error: " entries for answers
        ''' or scripts that threw.
        ''' </summary>
        Public ReadOnly Opened As New List(Of String)
        ''' <summary>
        ''' Values are consumed in queue order, one for each keypad window. Enqueue a value before
        ''' the click that opens the keypad; when the queue is empty, the keypad keeps its own
        ''' value.
        ''' </summary>
        Public ReadOnly Amounts As New Queue(Of String)
        ''' <summary>
        ''' The key is a window's type name. Act removes the entry when it runs it, so only the
        ''' first window of that name gets the script.
        ''' </summary>
        Public ReadOnly Scripts As New Dictionary(Of String, Action(Of Form))
        ''' <summary>
        ''' The default answers the authorise window. The back-office tests change it from inside a
        ''' script, so that a later authorise window receives the delete code instead.
        ''' </summary>
        Public Code As String = "1"
        ''' <summary>
        ''' Act empties this after picking the counter. The next time the counter selection opens,
        ''' when a bill has ended, it is therefore exited. CounterOrder sets it again for each
        ''' order.
        ''' </summary>
        Public Counter As String = "1CR01"
        ''' <summary>
        ''' HashSet.Add returns False for a window it already holds, so a window that stays on top
        ''' across many ticks is answered only once.
        ''' </summary>
        Private ReadOnly m_Answered As New HashSet(Of Form)
        ''' <summary>
        ''' The modal window that was on top at the previous tick. Answer compares it with the
        ''' current one.
        ''' </summary>
        Private m_Top As Form
        ''' <summary>
        ''' A Windows Forms timer ticks through the UI thread's message loop. It therefore also
        ''' fires inside the nested loop of any modal dialog, which is what lets dialogs be answered
        ''' while a PerformClick is still blocked in them.
        ''' </summary>
        Private ReadOnly m_Timer As New Timer With {.Interval = 100}
        ''' <summary>
        ''' This is a private field of Form, read by reflection. Answer calls GetValue on it for
        ''' every open form, so the field has to exist on the running framework.
        ''' </summary>
        Private Shared ReadOnly Closing As FieldInfo = GetType(Form).GetField("closing", BindingFlags.NonPublic Or BindingFlags.Instance)

        Public Sub New()
            ' Polling starts at construction. The Answerer therefore has to exist before the first
            ' window opens, which is why WithProgram creates it before Start.
            AddHandler m_Timer.Tick, AddressOf Answer
            m_Timer.Start()
        End Sub

        Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
            ' A window that set its DialogResult (Mono's closing) is ending its dialog, and isn't answered.
            Dim top = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso Not CBool(Closing.GetValue(x)))
            ' A window is answered once it is still on top at the next tick: one that ends its own
            ' dialog in Load (after a message box it shows there) is on top for one tick at most.
            Dim seen = m_Top
            ' The current top is stored before the checks below, so a window that is new this tick
            ' becomes the one to confirm at the next tick.
            m_Top = top
            ' Three cases leave the tick without answering: nothing modal and visible is on top,
            ' the top differs from last tick's (so it must be seen on two ticks in a row), or the
            ' window was already answered. For example, a window that shows a message and ends
            ' itself in Load is gone by the second tick.
            If top Is Nothing OrElse top IsNot seen OrElse Not m_Answered.Add(top) Then Exit Sub
            ' The search covers controls at any depth. The program's own message windows keep
            ' their text in this label.
            Dim message = top.Controls.Find("lbl_Message", True)
            ' Mono's MessageBox (MsgBox) draws its text, which it keeps in msgbox_text.
            Dim drawn = top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' The label's text is preferred, then Mono's drawn text, then the name alone. A
            ' message window therefore gives entries such as "MsgBoxThinkSoft: Sorry no any
            ' Finished Service .......", and a window with neither gives just
            ' "Frm_Register_License".
            Opened.Add(top.GetType().Name & If(message.Length > 0, ": " & message(0).Text, If(drawn IsNot Nothing, ": " & CStr(drawn.GetValue(top)), "")))
            ' Reply is queued on the window's own thread so that it runs from the dialog's message
            ' loop rather than inside this tick. Any window that Reply opens then runs its own
            ' nested loop, in which later ticks find and answer it.
            top.BeginInvoke(New Action(Sub() Reply(top)))
        End Sub

        Private Sub Reply(ByVal f As Form)
            Try
                ' Act is wrapped so that a failure in one answer does not escape the message loop
                ' and end the whole run.
                Act(f)
            Catch ex As Exception
                ' A missing control, a throwing script, or Press refusing a hidden or disabled
                ' button all reach the test as an "Error: " entry. Some tests assert that no entry
                ' starts with that prefix.
                Opened.Add("Error: " & ex.Message)
            End Try
            ' Hiding a modal form ends its ShowDialog. A window that its answer left open, such as
            ' a script that clicked nothing that closes it, therefore still returns control to the
            ' code that opened it.
            If f.Visible Then f.Hide()
        End Sub

        Private Sub Act(ByVal f As Form)
            Dim script As Action(Of Form) = Nothing
            ' A script for a window name takes precedence over every built-in answer below.
            If Scripts.TryGetValue(f.GetType().Name, script) Then
                ' A script is the user's one visit; a window of that name opened again is closed.
                Scripts.Remove(f.GetType().Name)
                script(f)
                Exit Sub
            End If
            Select Case f.GetType().Name
                Case "Frm_Check_Authorize_Code"
                    ' The authorise window receives Code in its text box and then its Enter
                    ' button.
                    f.Controls.Find("Txt_String", True)(0).Text = Code
                    Press(f, "Cmd_MB_Enter")
                Case "Frm_Counter_Selection"
                    ' An empty Counter means the order has already been taken, so this selection
                    ' is the one shown after the bill and is left through its exit button.
                    If Counter = "" Then
                        Press(f, "Cmd_MB_Exit")
                    Else
                        ' Counter buttons carry their counter in Tag. First throws when no button
                        ' matches, and Reply records that as an error.
                        f.Controls.Find("Pnl_Tables", True)(0).Controls.OfType(Of Button)().First(Function(b) CStr(b.Tag) = Counter).PerformClick()
                        ' The counter is emptied so that the next opening exits, as the check
                        ' above expects.
                        Counter = ""
                    End If
                Case "Frm_Multi_Qty"
                    ' The keypad receives, for example, "100" from CashierIn for the drawer, or
                    ' "10" and "20" for discount percentages.
                    If Amounts.Count > 0 Then f.Controls.Find("TextBox1", True)(0).Text = Amounts.Dequeue()
                    Press(f, "Cmd_MB_Enter")
                Case "Frm_Receipt_Settlement"
                    ' The first payment method's button is clicked. If the settlement window is
                    ' still shown after that click, its exit button ends the dialog.
                    f.Controls.Find("Pnl_Payment_Methods", True)(0).Controls.OfType(Of Button)().First().PerformClick()
                    If f.Visible Then Press(f, "Cmd_MB_Exit")
                Case "Frm_Help"
                    ' Row 0 of the list grid is its caption row, so row 1 is the first entry. It
                    ' is chosen only when the list has at least one entry, and Select is pressed
                    ' either way.
                    Dim grid = DirectCast(f.Controls.Find("fg1", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                    If grid.Rows.Count > 1 Then grid.Row = 1
                    Press(f, "Cmd_Select")
                Case "MsgBoxThinkSoft"
                    ' A question shows its Yes button, and that is pressed. Any other message gets
                    ' OK.
                    Press(f, If(f.Controls.Find("Cmd_MB_Yes", True)(0).Visible, "Cmd_MB_Yes", "Cmd_MB_OK"))
                Case Else
                    ' Setting DialogResult on a modal form closes it, so unknown windows end at
                    ' once with Yes as their result.
                    f.DialogResult = DialogResult.Yes
            End Select
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' This stops the polling. WithProgram's Using disposes the main screen first and this
            ' Answerer after it.
            m_Timer.Dispose()
        End Sub
    End Class

    ''' <summary>Clicks a button of a window, once the window a dialog left disabled is enabled
    ''' again (what Sub main's idle handler does between a user's clicks).</summary>
    Private Shared Sub Press(ByVal f As Control, ByVal name As String)
        ' Tests click with no idle time in between, so the routine that the idle handler would run
        ' is called here first. Otherwise a form left disabled by the last dialog would ignore the
        ' click.
        Main.GetMethod("M_Proc_Enable_Forms_After_Dialog").Invoke(Nothing, {Nothing, EventArgs.Empty})
        ' Find searches at any depth. Indexing the result throws when no control has that name.
        Dim button = DirectCast(f.Controls.Find(name, True)(0), Button)
        ' PerformClick does nothing on a hidden or disabled button, so this throws instead, making
        ' a missed click visible. Inside an Answerer script the throw becomes an "Error: " entry.
        If Not (button.Visible AndAlso button.Enabled) Then Throw New InvalidOperationException(name & " can't be clicked")
        button.PerformClick()
    End Sub

    Private Shared Sub SetGlobal(ByVal name As String, ByVal value As Object)
        ' The value must match the field's type, which is why callers pass CShort or CDbl values.
        ' GetField returns Nothing for an unknown name.
        Globals.GetField(name).SetValue(Nothing, value)
    End Sub

    ''' <summary>An item button of the billing screen (its Tag starts with the item code).</summary>
    Private Shared Sub ClickItem(ByVal bill As Form, ByVal code As String)
        Dim buttons As New List(Of Control)
        ' The walk is breadth-first over every control, because item buttons sit in nested panels
        ' rather than directly on the form.
        Dim pending As New Queue(Of Control)(bill.Controls.Cast(Of Control)())
        While pending.Count > 0
            Dim c = pending.Dequeue()
            ' Appending "" turns a Nothing tag into an empty string. Matching on the code followed
            ' by "|" keeps "T01" from matching a code such as "T010".
            If TypeOf c Is ThinkSoftLib001.ThinkSoftLib001 AndAlso CStr(c.Tag & "").StartsWith(code & "|") Then buttons.Add(c)
            For Each child As Control In c.Controls
                pending.Enqueue(child)
            Next
        End While
        ' The form-enabling routine runs for the same reason as in Press.
        Main.GetMethod("M_Proc_Enable_Forms_After_Dialog").Invoke(Nothing, {Nothing, EventArgs.Empty})
        ' Several controls can carry one item code, and only a visible one is clicked. First
        ' throws when none is visible, and DirectCast needs the item control to be a Button.
        DirectCast(buttons.First(Function(b) b.Visible), Button).PerformClick()
    End Sub

    Private Shared Function Grid(ByVal bill As Form) As C1.Win.C1FlexGrid.C1FlexGrid
        ' The bill's line grid. Row 0 is its caption row, so the tests count lines as Rows.Count -
        ' 1.
        Return DirectCast(bill.Controls.Find("fg1", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
    End Function

    ''' <summary>
    ''' A database as the program's first start and its update leave it, with the owner (user 1,
    ''' authorise code 1) logged out and the main screen started on it (as Sub main starts it from
    ''' POS.ini: MSSQL on the SQL Server stand-in, station STATION1, this computer the server), which
    ''' registers the station; then the menu: group Drinks with Tea 5.00, Coffee 7.50 and Water
    ''' without a price, saved as the item master saves them (no discount limit: 0) unless noLimit
    ''' leaves the limit unset, as 003's item posting (Transactions) does.
    ''' </summary>
    Private Shared Function Start(ByVal db As TestDatabase, Optional ByVal noLimit As Object = 0) As Form
        ' These settings are the ones Sub main would have read before opening the database. The
        ' server, database name and credentials come from the test database.
        SetGlobal("M_Type_Of_DataBase", "MSSQL")
        SetGlobal("M_MS_Access_Database", False)
        SetGlobal("M_MS_Sql_Database", True)
        SetGlobal("M_Dt_S", "'")
        SetGlobal("M_IXBEVO_SQL_SERVER_NAME", db.Server)
        SetGlobal("M_IXBEVO_SQL_DB_NAME", db.Name)
        SetGlobal("M_IXBEVO_DB_Path_For_access", db.Name)
        SetGlobal("M_SQL_User", TestDatabase.User)
        SetGlobal("M_SQL_Password", TestDatabase.Password)
        ' The program starts as the server rather than as a client.
        SetGlobal("M_POS_CLIENT_SERVER", "Server")
        ' A new process holds no cashier session until the start reads one.
        SetGlobal("M_Record_ID_FI_Cashier_IN_OUT_Log", CShort(0))
        ' The ratios are measured against an 800 by 600 design. A 1024 by 768 screen gives 1024 /
        ' 800 = 1.28 and 768 / 600 = 1.28.
        SetGlobal("M_Screen_Height", CDbl(Screen.PrimaryScreen.Bounds.Height))
        SetGlobal("M_Screen_Width", CDbl(Screen.PrimaryScreen.Bounds.Width))
        SetGlobal("M_Form_Ratio_Height", Screen.PrimaryScreen.Bounds.Height / 600)
        SetGlobal("M_Form_Ratio_Width", Screen.PrimaryScreen.Bounds.Width / 800)
        ' The station record is a structure. GetValue returns a boxed copy, and FieldInfo.SetValue
        ' on that box changes the box itself, so the box has to be written back; otherwise the
        ' global keeps its old station name.
        Dim station As ValueType = CType(Globals.GetField("M_FI_StationMaster").GetValue(Nothing), ValueType)
        station.GetType().GetField("StationName").SetValue(station, "STATION1")
        SetGlobal("M_FI_StationMaster", station)
        ' The first start's own update (004's StartUp_Update makes MODE_MASTER and the cashier log),
        ' with the update of the next start after it, as BackOfficeTests brings its database up.
        Main.GetMethod("M_Proc_Open_Connection_Gloablly").Invoke(Nothing, Nothing)
        Main.GetMethod("StartUp_Update").Invoke(Nothing, Nothing)
        ' The second updater is built against the same server, database and user as the program's
        ' connection.
        Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")
        p.Startup_Update()
        p.M_Proc_Update_Database_001()
        Main.GetMethod("StartUp_Update").Invoke(Nothing, Nothing)
        p.Update_Database()
        p.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)
        SetGlobal("M_ComputerName", "")
        ' The main screen is created by type name and stored in the module field, so the program's
        ' own code that refers to the main screen finds this instance. Show followed by one
        ' DoEvents lets its Load and first painting run.
        Dim mainScreen = DirectCast(Activator.CreateInstance(App.GetType("TorveVan.Frm_Main_Entry")), Form)
        Main.GetField("M_Frm_Main_Entry").SetValue(Nothing, mainScreen)
        mainScreen.Show()
        Application.DoEvents()
        ' Group 00002 sits under 00001. The items below refer to it by GRP_CD.
        db.Execute("insert into FI_GRP_MASTER(GRP_CD,GRP_SNAME,GRP_NAME,GROUP_YN,FOR_GRP_CD,LEVEL_TEXT,GRP_SNAME_SL,Font_Size,Status,Order_By,Group_Button_Base_Color_ARGB,Group_Button_Fore_Color_ARGB) values('00002','Drinks','Drinks','Y','00001','00001/00002','',8.5,NULL,1,'255,255,215,0','255,0,0,0')")
        ' Each entry holds code, name, price and id, and the id is also used as the button order.
        ' Water's price of 0 is what ItemWithoutARate_IsRefused relies on.
        For Each item In {({"T01", "Tea", 5, 1}), ({"T02", "Coffee", 7.5, 2}), ({"T03", "Water", 0, 3})}
            ' Parameters bind by position to @p0 through @p4. The discount limit @p4 is 0 by
            ' default, or DBNull.Value when a test passes noLimit, which stores a null.
            db.Execute("insert into FI_ITMMAST(ITEM_CD,ITEM_DESC,UNIT,SALE_PRICE,USER_NAME,ACTIVE_INACTIVE,TYPE_OF_ITEM,BAR_CODE_NON_BAR_CODE,ALLOW_CHANGE_RATE,GRP_CD,Make_Time,Service_Provider_Require,ItemID," &
                       "Dine_IN_Price,Drive_Through_Price,Counter_Price,Delivery_Price,Corporate_Price,Staff_Price,Product_Mode,ITEM_DESC_SL,Order_By,IMEI_Req,Change_Name_Allow,TAX1,TAX2,TAX_Price_Mode,MC_PER,SC_PER,Max_Allow_Discount_Per," &
                       "Item_Button_Base_Color_ARGB,Item_Button_Fore_Color_ARGB,Item_Button_Font_Name,Item_Button_Font_Size,Item_Button_Font_Bold) " &
                       "values(@p0,@p1,'PCS',@p2,'ADMIN','A','Sale','B','N','00002',0,'No',@p3,0,0,0,0,0,0,'Single','',@p3,'No','No',0,0,'NA',0,0,@p4,'255,192,192,192','255,0,0,0','Arial',8,1)", item(0), item(1), item(2), item(3), noLimit)
        Next
        ' WithProgram's Using disposes the returned form when the test ends.
        Return mainScreen
    End Function

    ''' <summary>Clicks a mode button of the main screen, once the forms a dialog left disabled are
    ''' enabled again, and comes back when the mode is left.</summary>
    Private Shared Sub ClickMode(ByVal mainScreen As Form, ByVal mode As String)
        ' The form-enabling routine runs for the same reason as in Press.
        Main.GetMethod("M_Proc_Enable_Forms_After_Dialog").Invoke(Nothing, {Nothing, EventArgs.Empty})
        ' Mode buttons are found by Tag. In these tests "2" opens a counter order, "101" is the
        ' cashier check-in and "103" opens the back office. First throws if no button has the tag.
        mainScreen.Controls.Find("Pnl_Main", True)(0).Controls.OfType(Of Button)().First(Function(b) CStr(b.Tag) = mode).PerformClick()
        ' PerformClick returns only after the modal windows it opened have closed. DoEvents then
        ' handles what those windows left queued before the test checks anything.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs a test on a fresh database with the program started on it and the demo bills counted in
    ''' a folder of its own; Sub main's idle handler enables the forms a dialog left disabled.
    ''' </summary>
    Private Shared Sub WithProgram(ByVal test As Action(Of TestDatabase, Answerer, Form), Optional ByVal noLimit As Object = 0)
        ' The caller's value is kept so the Finally block can restore it, including when it was
        ' unset.
        Dim config = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        ' A GUID makes the folder new for every test, so the demo count starts from nothing each
        ' time.
        Dim demo = Path.Combine(Path.GetTempPath(), "billing-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(demo)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", demo)
        ' This is the same routine that Sub main hooks to Application.Idle. Idle is raised in
        ' modal loops as well, so dialogs that the Answerer closes leave their owners enabled
        ' again.
        Dim idle As EventHandler = Sub(s, e) Main.GetMethod("M_Proc_Enable_Forms_After_Dialog").Invoke(Nothing, {s, e})
        AddHandler Application.Idle, idle
        Try
            ' Every test gets its own database, so counts and REF_NO values can be asserted
            ' without cleanup.
            Dim db = TestDatabase.CreateFirstStarted()
            ' The Answerer is created before Start, so windows opened while the program starts are
            ' answered too.
            Using answers As New Answerer, mainScreen = Start(db, noLimit)
                test(db, answers, mainScreen)
            End Using
        Finally
            ' The restore runs even when the test fails, so a failing test does not leave the
            ' handler, the variable or the folder behind for the next one. The folder is deleted
            ' with everything in it.
            RemoveHandler Application.Idle, idle
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config)
            Directory.Delete(demo, True)
        End Try
    End Sub

    ''' <summary>Logs the owner in as this station's cashier (Cashier IN, 100 in the drawer).</summary>
    Private Shared Sub CashierIn(ByVal answers As Answerer, ByVal mainScreen As Form)
        ' This is the drawer amount for the keypad that the check-in opens. It must be queued
        ' before the mode click.
        answers.Amounts.Enqueue("100")
        ClickMode(mainScreen, "101")
    End Sub

    ''' <summary>A Counter order at counter 1CR01: the billing screen does what bill says.</summary>
    Private Shared Sub CounterOrder(ByVal answers As Answerer, ByVal mainScreen As Form, ByVal bill As Action(Of Form))
        ' The previous order emptied Counter, so it is set again here.
        answers.Counter = "1CR01"
        ' The script is the billing screen's one visit. A second billing screen in the same order
        ' would be closed instead.
        answers.Scripts("Frm_Sale_Transactions") = bill
        ' The call returns once the bill has ended and the following counter selection has been
        ' exited.
        ClickMode(mainScreen, "2")
    End Sub

    <Fact>
    Public Sub Order_Saved_ReadsBackWithItsLinesAndTotals()
        ' Each click adds its own line, so two Teas are two lines of quantity 1. The total is 5 +
        ' 5 + 7.5 = 17.50 gross, and with no discount the net is the same.
        WithProgram(Sub(db, answers, mainScreen)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              ClickItem(bill, "T01")
                                                              ClickItem(bill, "T02")
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        Dim head = db.Query("select REF_NO,OrderType,D_C_P_REF_NO,Gross_Amount,Discount_Amount,Net_Amount,userID from FI_giishead")
                        Assert.Equal(1, head.Rows.Count)
                        Assert.Equal(2, CInt(head.Rows(0)("OrderType")))
                        Assert.Equal("1CR01", CStr(head.Rows(0)("D_C_P_REF_NO")).Trim())
                        Assert.Equal(17.5, CDbl(head.Rows(0)("Gross_Amount")))
                        Assert.Equal(17.5, CDbl(head.Rows(0)("Net_Amount")))
                        Assert.Equal(1, CInt(head.Rows(0)("userID")))
                        Dim lines = db.Query("select ITEM_CD,QTY,RATE from FI_giisftr where REF_NO=@p0 order by Record_No", head.Rows(0)("REF_NO"))
                        ' Each line is formatted as code:qty:rate, with trailing spaces trimmed
                        ' from the code.
                        Assert.Equal({"T01:1:5", "T01:1:5", "T02:1:7.5"}, lines.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)).Trim() & ":" & CDbl(r(1)) & ":" & CDbl(r(2))))
                    End Sub)
    End Sub

    <Fact>
    Public Sub DeliveryBill_InTheBillView_ShowsItsDriver()
        WithProgram(Sub(db, answers, mainScreen)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        ' The bill as a Delivery order with driver 7, Sam, holds it.
                        db.Execute("update FI_giishead set OrderType=3, Driver_ID=7, Driver_Name='Sam'")
                        ' The view is built with the bill's REF_NO and True but is never shown, so
                        ' the test expects its labels to be filled by construction.
                        Using view = DirectCast(Activator.CreateInstance(App.GetType("TorveVan.Frm_Bill_Detail_View"), {CStr(db.Scalar("select REF_NO from FI_giishead")), True}), Form)
                            Assert.Equal("Sam", view.Controls.Find("lbl_pax", True)(0).Text)
                            Assert.Equal("7", view.Controls.Find("lbl_tables", True)(0).Text)
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub KotPrint_GivesTheNewLinesTheNextKotNumber()
        WithProgram(Sub(db, answers, mainScreen)
                        Dim shown As New List(Of String)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              ' The first KOT print gives the Tea line KOT 1.
                                                              ' Coffee is added after that print, so the second
                                                              ' print gives it KOT 2.
                                                              Press(bill, "Cmd_KOT_Print_2")
                                                              ClickItem(bill, "T02")
                                                              Press(bill, "Cmd_KOT_Print_2")
                                                              ' The KOT numbers are read from the grid before
                                                              ' Save, so the check covers what the screen shows as
                                                              ' well as what is saved.
                                                              For r = 1 To Grid(bill).Rows.Count - 1
                                                                  shown.Add(CStr(Grid(bill)(r, Grid(bill).Cols.IndexOf("KOTNO"))))
                                                              Next
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        Assert.Equal({"1", "2"}, shown)
                        Dim lines = db.Query("select ITEM_CD,KOTNO from FI_giisftr order by Record_No")
                        Assert.Equal({"T01:1", "T02:2"}, lines.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)).Trim() & ":" & CInt(r(1))))
                    End Sub)
    End Sub

    <Fact>
    Public Sub KotPrint_OfAnItemWithAKitchenPrinter_BuildsTheTicketAndPrintsIt()
        WithProgram(Sub(db, answers, mainScreen)
                        ' Kitchen 2 with printer KOT-PRINTER is created, and every item is put in
                        ' it.
                        db.Execute("insert into Kitchen_Master(kitchen_no,Kitchen_Name,Printer_Name) values(2,'Hot','KOT-PRINTER')")
                        db.Execute("update FI_ITMMAST set KITCHEN_NO=2")
                        ' Only messages added after this point are checked, so anything from the
                        ' start-up does not count.
                        Dim before = answers.Opened.Count
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              Press(bill, "Cmd_KOT_Print_2")
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        Assert.DoesNotContain(answers.Opened.Skip(before), Function(m) m.Contains("not created"))
                        ' The ticket's work table (PrisaTroTrans' KOT<computer><user>_KOT) holds the line for its kitchen's printer;
                        ' the print itself then reaches the printer, which this machine need not have.
                        Dim ticket = CStr(db.Scalar("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME like 'KOT%' and right(TABLE_NAME,4)='_KOT'"))
                        Dim lines = db.Query("select item_desc,Printer_Name,ServiceProviderName from " & ticket)
                        ' The expected value is one ticket line, for Tea, addressed to the
                        ' kitchen's printer and with no service provider.
                        Assert.Equal("Tea:KOT-PRINTER:True", String.Join("|", lines.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)).Trim() & ":" & CStr(r(1)) & ":" & IsDBNull(r(2)))))
                    End Sub)
    End Sub

    <Fact>
    Public Sub Cash_SettlesTheBill_IntoTheSettledTables()
        WithProgram(Sub(db, answers, mainScreen)
                        ' The cashier has to be checked in first; without that the settlement is
                        ' refused, as Settle_WithoutACashierCheckIn_IsRefused shows.
                        CashierIn(answers, mainScreen)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              ClickItem(bill, "T02")
                                                              Press(bill, "Cmd_MB_Cash")
                                                          End Sub)
                        ' A settled bill moves out of the open tables. The settled copy holds the
                        ' net amount 5 + 7.5 = 12.50 and both lines.
                        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_giishead")))
                        Assert.Equal(12.5, CDbl(db.Scalar("select Net_Amount from FI_giishead_SETTLED")))
                        Assert.Equal(2, CInt(db.Scalar("select count(*) from FI_giisftr_SETTLED")))
                        Dim paid = db.Query("select Payment_Code,BC_Amount_Tendered,BC_AmountPaid from FI_Payment_SETTLED")
                        Assert.Equal(1, paid.Rows.Count)
                        ' One payment row is expected, with payment code 1 paying the full 12.50.
                        Assert.Equal(1, CInt(paid.Rows(0)(0)))
                        Assert.Equal(12.5, CDbl(paid.Rows(0)(2)))
                        ' The lines as the receipt print (M_Proc_Print_Receipt_01) stages and reads them, at their rates.
                        Main.GetField("XXX_Invoice_No").SetValue(Nothing, CStr(db.Scalar("select REF_NO from FI_giishead_SETTLED")))
                        ' The builder returns SQL text, which the test runs itself to get the
                        ' staged lines.
                        Dim lines = db.Query(CStr(Main.GetMethod("M_Proc_Make_Invoice_String").Invoke(Nothing, {"Temp_Rnd_Receipt_Lines", "Receipt"})))
                        ' The expected order is Coffee then Tea. With no discount, each line's
                        ' rate equals its original rate.
                        Assert.Equal({"Coffee:7.5:7.5", "Tea:5:5"}, lines.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("item_desc")).Trim() & ":" & CDbl(r("Rate")) & ":" & CDbl(r("Org_Rate"))))
                    End Sub)
    End Sub

    <Fact>
    Public Sub Receipt_InTheRecordNoStyle_ListsTheLines()
        WithProgram(Sub(db, answers, mainScreen)
                        CashierIn(answers, mainScreen)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              ClickItem(bill, "T02")
                                                              Press(bill, "Cmd_MB_Cash")
                                                          End Sub)
                        ' Location Information's receipt style RecordNo; the lines as the receipt print (M_Proc_Print_Receipt_01) stages and reads them.
                        db.Execute("update FI_Company_MASTER set Bill_Receipt_Print_Style='RecordNo'")
                        ' Company settings are reloaded so the new receipt style is picked up by
                        ' the builder.
                        Main.GetMethod("Set_Variables_from_FI_Company_MASTER").Invoke(Nothing, {""})
                        Main.GetField("XXX_Invoice_No").SetValue(Nothing, CStr(db.Scalar("select REF_NO from FI_giishead_SETTLED")))
                        Dim lines = db.Query(CStr(Main.GetMethod("M_Proc_Make_Receipt_String").Invoke(Nothing, {"Temp_Rnd_Receipt_Lines"})))
                        ' In this style the lines come back in the order they were entered: Tea,
                        ' then Coffee.
                        Assert.Equal({"Tea:5", "Coffee:7.5"}, lines.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("item_desc")).Trim() & ":" & CDbl(r("Rate"))))
                    End Sub)
    End Sub

    ''' <summary>The Crystal receipt of a cash bill is given the bill's payment with its lines: the data
    ''' set the report gets, which M_Proc_Print_Receipt_CRYSTAL also writes to Receipt.xml.</summary>
    <Fact>
    Public Sub CrystalReceipt_IsGivenTheBillsPayment()
        WithProgram(Sub(db, answers, mainScreen)
                        CashierIn(answers, mainScreen)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              ClickItem(bill, "T02")
                                                              Press(bill, "Cmd_MB_Cash")
                                                          End Sub)
                        ' The program's My.Application is reached through its non-public property,
                        ' to find the program's directory where Receipt.xml is written.
                        Dim program = App.GetType("TorveVan.My.MyProject").GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
                        Dim xml = Path.Combine(DirectCast(program, Microsoft.VisualBasic.ApplicationServices.ApplicationBase).Info.DirectoryPath, "Receipt.xml")
                        ' An older file is removed first, so it cannot stand in for the one this
                        ' print writes.
                        File.Delete(xml)
                        Main.GetMethod("M_Proc_Print_Receipt_CRYSTAL").Invoke(Nothing, {CStr(db.Scalar("select REF_NO from FI_giishead_SETTLED"))})
                        Dim given As New DataSet
                        given.ReadXml(xml)
                        ' The lookup uses both the table name and the namespace, each "Receipt",
                        ' as the written XML names them.
                        Dim paid = given.Tables("Receipt", "Receipt")
                        Assert.NotNull(paid)
                        Assert.Equal({"1:12.5"}, paid.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("Payment_Code")) & ":" & CDbl(r("BC_AmountPaid"))))
                    End Sub)
    End Sub

    ''' <summary>The bill print of a design whose item and rate captions take two lines ("/") and
    ''' whose value caption takes one draws the bill.</summary>
    <Fact>
    Public Sub BillPrint_WithTwoLineCaptions_AndAOneLineValueCaption_DrawsTheBill()
        WithProgram(Sub(db, answers, mainScreen)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        ' Each entry holds the field name, its caption, the report part and its
                        ' left position. The item and rate captions contain "/", and the value
                        ' caption does not.
                        For Each field In {({"TXT_BILL_REMARK", "", "Grp_Header", 10}), ({"TXT_ITEM_TEXT", "ITEM/Name", "Grp_Detail", 10}), ({"TXT_QTY_TEXT", "QTY", "Grp_Detail", 150}),
                                           ({"TXT_RATE_TEXT", "RATE/Each", "Grp_Detail", 200}), ({"TXT_VALUE_TEXT", "VALUE", "Grp_Detail", 280})}
                            ' Parameters bind by position: name, caption, left and then part,
                            ' which is why field(3) comes before field(2).
                            db.Execute("insert into FI_BILL_FORMAT_DESIGN(F_NAME,F_TEXT,F_LEFT,F_TOP,F_FONT_NAME,F_FONT_SIZE,F_FONT_ALIGN,F_FONT_BOLD_Y_N,F_FONT_COLOR,F_REPORT_PART,F_VISIBLE) " &
                                       "values(@p0,@p1,@p2,40,'Arial',9,'Left','False','Black',@p3,'True')", field(0), field(1), field(3), field(2))
                        Next
                        Main.GetField("XXX_Invoice_No").SetValue(Nothing, CStr(db.Scalar("select REF_NO from FI_giishead")))
                        ' Opened is cleared so that only windows opened by the print are checked.
                        answers.Opened.Clear()
                        ' A 400 by 800 bitmap serves as the page. The print-page handler is
                        ' invoked directly with its Graphics, so no printer is involved.
                        Using page As New Drawing.Bitmap(400, 800), g = Drawing.Graphics.FromImage(page)
                            Dim area As New Drawing.Rectangle(0, 0, 400, 800)
                            Main.GetMethod("M_Proc_Print_Invoice_01_BACKUP", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {Nothing, New Drawing.Printing.PrintPageEventArgs(g, area, area, Nothing)})
                        End Using
                        ' The assertion covers both the program's own message window and Mono's
                        ' MessageBox form.
                        Assert.Empty(answers.Opened.Where(Function(o) o.StartsWith("MsgBox") OrElse o.StartsWith("MessageBoxForm")))
                    End Sub)
    End Sub

    ''' <summary>On a machine whose culture writes the day first (Finnish: 16.12.2026 22.03.00), the
    ''' main screen's Finished Service leaves out a bill of three days ago: the list is of the last
    ''' 24 hours.</summary>
    <Fact>
    Public Sub FinishedService_OnADayFirstMachine_LeavesOutAnOlderBill()
        WithProgram(Sub(db, answers, mainScreen)
                        CashierIn(answers, mainScreen)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              Press(bill, "Cmd_MB_Cash")
                                                          End Sub)
                        ' The settled line is given a service provider so the bill is a finished
                        ' service, and its date is moved three days back.
                        db.Execute("update FI_giisftr_SETTLED set Service_Provider_ID=1")
                        db.Execute("update FI_giishead_SETTLED set REF_DATE=@p0", DateTime.Now.AddDays(-3))
                        answers.Opened.Clear()
                        ' The culture is switched only around the click and restored in Finally,
                        ' so it does not leak into later tests on this thread.
                        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fi-FI")
                        Try
                            ' The click is raised through the protected OnClick, which works on
                            ' any Control, while PerformClick exists only on buttons.
                            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(mainScreen.Controls.Find("Cmd_Over_Spa_Service_List", True)(0), {EventArgs.Empty})
                            Application.DoEvents()
                        Finally
                            Threading.Thread.CurrentThread.CurrentCulture = culture
                        End Try
                        ' The list must show exactly this one message, so the three-day-old bill
                        ' is left out.
                        Assert.Equal({"MsgBoxThinkSoft: Sorry no any Finished Service ......."}, answers.Opened)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Settle_TakesTheBalanceOnThePaymentScreen_AndSettles()
        WithProgram(Sub(db, answers, mainScreen)
                        CashierIn(answers, mainScreen)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T02")
                                                              ' Settle opens the payment screen, where the
                                                              ' Answerer pays the 7.50 balance with the first
                                                              ' method.
                                                              Press(bill, "Cmd_MB_Settle")
                                                          End Sub)
                        Assert.Contains(answers.Opened, Function(o) o.StartsWith("Frm_Receipt_Settlement"))
                        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_giishead")))
                        Assert.Equal(7.5, CDbl(db.Scalar("select BC_Amount_Tendered from FI_Payment_SETTLED where Payment_Code=1")))
                    End Sub)
    End Sub

    <Fact>
    Public Sub Settle_WithoutACashierCheckIn_IsRefused()
        WithProgram(Sub(db, answers, mainScreen)
                        ' There is no check-in before Cash, so the settlement is refused. Save
                        ' then keeps the bill as an open one.
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              Press(bill, "Cmd_MB_Cash")
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        Assert.Contains("MsgBoxThinkSoft: Sorry there is problem in Cashier Log-In", answers.Opened)
                        ' The bill stays open, and no payment is recorded.
                        Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_giishead")))
                        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_Payment")))
                    End Sub)
    End Sub

    <Fact>
    Public Sub Settle_PastTheDemoLimit_IsRefused()
        ' The limit is shared state, so the old value is kept and restored in Finally; otherwise
        ' it would affect later tests.
        Dim limit = Globals.GetField("M_Product_Serial_Max_Limit").GetValue(Nothing)
        ' One settled bill is allowed, so the first settlement passes and the second reaches the
        ' limit.
        SetGlobal("M_Product_Serial_Max_Limit", CShort(1))
        Try
            WithProgram(Sub(db, answers, mainScreen)
                            CashierIn(answers, mainScreen)
                            CounterOrder(answers, mainScreen, Sub(bill)
                                                                  ClickItem(bill, "T01")
                                                                  Press(bill, "Cmd_MB_Cash")
                                                              End Sub)
                            Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_giishead_SETTLED")))
                            CounterOrder(answers, mainScreen, Sub(bill)
                                                                  ClickItem(bill, "T02")
                                                                  Press(bill, "Cmd_MB_Settle")
                                                                  Press(bill, "Cmd_Save")
                                                              End Sub)
                            ' The refusal shows Mono's message box and then the license window.
                            ' The bill stays open at 7.50 with no payment.
                            Assert.Contains("MessageBoxForm: Sorry The limit of demo version is over...", answers.Opened)
                            Assert.Contains("Frm_Register_License", answers.Opened)
                            Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_giishead_SETTLED")))
                            Assert.Equal(7.5, CDbl(db.Scalar("select Net_Amount from FI_giishead")))
                            Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_Payment")))
                        End Sub)
        Finally
            SetGlobal("M_Product_Serial_Max_Limit", limit)
        End Try
    End Sub

    <Fact>
    Public Sub WeightLabel_WithoutARateField_AddsTheItemAtItsPrice()
        WithProgram(Sub(db, answers, mainScreen)
                        ' Station Information's barcode settings: item code in 1-3, grams in 4-8, no rate field.
                        db.Execute("update FI_StationMaster set PLU_ITEM_CD_START=1,PLU_ITEM_CD_LENGTH=3,PLU_AMOUNT_START=0,PLU_AMOUNT_LENGTH=0,PLU_WEIGHT_START=4,PLU_WEIGHT_LENGTH=5,PLU_RATE_START=0,PLU_RATE_LENGTH=0")
                        ' Settings are reloaded so the barcode layout written above is used.
                        Main.GetMethod("Set_Variables_from_FI_Company_MASTER").Invoke(Nothing, {""})
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              Dim code = bill.Controls.Find("Txt_Item_CD", True)(0)
                                                              ' Characters 1 to 3 give T01, and characters 4 to 8
                                                              ' give 01250 grams, which is quantity 1.25 at Tea's
                                                              ' rate of 5.00.
                                                              code.Text = "T0101250"
                                                              ' Enter is delivered through the protected
                                                              ' OnKeyDown, where the code box reads the label.
                                                              GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(code, {New KeyEventArgs(Keys.Enter)})
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        Dim lines = db.Query("select ITEM_CD,QTY,RATE from FI_giisftr")
                        Assert.Equal({"T01:1.25:5"}, lines.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)).Trim() & ":" & CDbl(r(1)) & ":" & CDbl(r(2))))
                    End Sub)
    End Sub

    <Fact>
    Public Sub ItemWithoutARate_IsRefused()
        WithProgram(Sub(db, answers, mainScreen)
                        Dim lines = -1
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ' Water has a price of 0, so its click is refused
                                                              ' before any line is added. Cancel then leaves no
                                                              ' bill.
                                                              ClickItem(bill, "T03")
                                                              lines = Grid(bill).Rows.Count - 1
                                                              Press(bill, "Cmd_MB_Cancel")
                                                          End Sub)
                        Assert.Contains("MsgBoxThinkSoft: Sorry Rate not defined for Item : Water......!", answers.Opened)
                        Assert.Equal(0, lines)
                        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_giishead")))
                    End Sub)
    End Sub

    <Fact>
    Public Sub VoidBill_RemovesTheBill_AndLogsItsItems()
        WithProgram(Sub(db, answers, mainScreen)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              ClickItem(bill, "T02")
                                                              Press(bill, "Cmd_KOT_Print_2")
                                                              Press(bill, "Cmd_MB_Void_Bill")
                                                          End Sub)
                        ' The Answerer answers the confirmation Yes, so the void goes ahead.
                        Assert.Contains("MsgBoxThinkSoft: Are You Sure to Void this Bill.......?", answers.Opened)
                        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_giishead")))
                        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_giisftr")))
                        ' Both voided items are logged with the button that removed them.
                        Dim logged = db.Query("select ITEM_DESC,Button_Pressed from FI_DELETED_ITEM_BF_SAVE order by ITEM_DESC")
                        Assert.Equal({"Coffee:Void", "Tea:Void"}, logged.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)).Trim() & ":" & CStr(r(1)).Trim()))
                    End Sub)
    End Sub

    <Fact>
    Public Sub Split_MovesTheSelectedLineToANewBill()
        WithProgram(Sub(db, answers, mainScreen)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              ClickItem(bill, "T02")
                                                              Press(bill, "Cmd_KOT_Print_2")
                                                              ' Row 2 is the second line, Coffee, so that line is
                                                              ' the one moved.
                                                              Grid(bill).Row = 2
                                                              Press(bill, "Cmd_Split_Bill")
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        Dim bills = db.Query("select a.REF_NO,a.D_C_P_REF_NO,b.ITEM_CD from FI_giishead a,FI_giisftr b where a.REF_NO=b.REF_NO order by a.REF_NO")
                        ' Both bills keep the same counter, and each holds one of the two lines.
                        Assert.Equal({"1CR01:T01", "1CR01:T02"}, bills.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(1)).Trim() & ":" & CStr(r(2)).Trim()))
                        Assert.NotEqual(CInt(bills.Rows(0)(0)), CInt(bills.Rows(1)(0)))
                        ' The split announces the new bill's number, and this checks it against
                        ' the second REF_NO.
                        Assert.Contains("MsgBoxThinkSoft: New Bill No : " & CInt(bills.Rows(1)(0)), answers.Opened)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ItemWiseDiscount_ShowsTheNewRates_AndTheSavedBillKeepsThem()
        WithProgram(Sub(db, answers, mainScreen)
                        db.Execute("insert into Discount_Remark(Remarks) values(@p0)", "Regular guest")
                        Dim shown = ""
                        ' The discount type window chooses item-wise, which opens the item-wise
                        ' window scripted below.
                        answers.Scripts("Frm_Discount_By_Percentage_OR_By_Amount") = Sub(f) Press(f, "Cmd_MB_ItemWise")
                        answers.Scripts("Frm_Discount_ItemWise") = Sub(f)
                                                                       ' Row 1 is the first line, Tea, and 20 is queued for
                                                                       ' the percentage keypad.
                                                                       DirectCast(f.Controls.Find("fg1", True)(0), C1.Win.C1FlexGrid.C1FlexGrid).Row = 1
                                                                       answers.Amounts.Enqueue("20")
                                                                       Press(f, "Cmd_MB_Disc_Per")
                                                                       Press(f, "Cmd_MB_Save")
                                                                   End Sub
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              ClickItem(bill, "T02")
                                                              Press(bill, "Cmd_KOT_Print_2")
                                                              Press(bill, "Cmd_MB_Define_Discount")
                                                              ' Val reads the rate cell, and the label shows two
                                                              ' decimals. Tea at 5 with 20% off gives 4, and the
                                                              ' gross is 4 + 7.5 = 11.50.
                                                              shown = Val(CStr(Grid(bill)(1, Grid(bill).Cols.IndexOf("Rate")))) & " " & bill.Controls.Find("lbl_Gross_Value", True)(0).Text
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        Assert.Equal("4 11.50", shown)
                        Assert.Equal(4.0, CDbl(db.Scalar("select RATE from FI_giisftr where ITEM_CD='T01'")))
                        Assert.Equal(11.5, CDbl(db.Scalar("select Net_Amount from FI_giishead")))
                    End Sub)
    End Sub

    <Fact>
    Public Sub PercentageDiscount_OnItemsWithoutADiscountLimit_IsGiven()
        WithProgram(Sub(db, answers, mainScreen)
                        db.Execute("insert into Discount_Remark(Remarks) values(@p0)", "Regular guest")
                        answers.Scripts("Frm_Discount_By_Percentage_OR_By_Amount") = Sub(f) Press(f, "Cmd_MB_Percentage")
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              ClickItem(bill, "T02")
                                                              Press(bill, "Cmd_KOT_Print_2")
                                                              answers.Amounts.Enqueue("10")
                                                              Press(bill, "Cmd_MB_Define_Discount")
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        ' With the discount limit left null, 10% of 12.50 gives 1.25 off, for a
                        ' net of 11.25.
                        Assert.Equal(1.25, CDbl(db.Scalar("select Discount_Amount from FI_giishead")))
                        Assert.Equal(11.25, CDbl(db.Scalar("select Net_Amount from FI_giishead")))
                    End Sub, noLimit:=DBNull.Value)
    End Sub

    ''' <summary>A menu item of a form's menus, at any depth.</summary>
    Private Shared Function MenuItem(ByVal form As Form, ByVal name As String) As ToolStripItem
        ' The search goes one menu level at a time: each pass checks the current level and then
        ' moves to the dropdown items of every menu item in it.
        Dim items = form.MainMenuStrip.Items.Cast(Of ToolStripItem)().ToList()
        While items.Count > 0
            Dim found = items.FirstOrDefault(Function(i) i.Name = name)
            If found IsNot Nothing Then Return found
            items = items.OfType(Of ToolStripMenuItem)().SelectMany(Function(i) i.DropDownItems.Cast(Of ToolStripItem)()).ToList()
        End While
        ' The loop ends when a level has no items left, meaning no menu item has this name.
        Throw New ArgumentException("no menu item " & name)
    End Function

    <Fact>
    Public Sub DeleteTransactions_BetweenDates_RemovesTheSettledBills_AndKeepsACopy()
        WithProgram(Sub(db, answers, mainScreen)
                        CashierIn(answers, mainScreen)
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              Press(bill, "Cmd_MB_Cash")
                                                          End Sub)
                        ' The settled REF_NO is kept so it can be found again in the backup copy.
                        Dim settled = CInt(db.Scalar("select REF_NO from FI_giishead_SETTLED"))
                        ' The back office's Delete Transactions asks for its own code, which SystemCfg reads from POS.ini.
                        SetGlobal("M_Delete_Transactions_Code", "37924792")
                        answers.Scripts("MDI_BackOffice") = Sub(f)
                                                                ' Code is changed only once the back office is open,
                                                                ' so the authorise window that the menu item opens
                                                                ' receives the delete code.
                                                                answers.Code = "37924792"
                                                                MenuItem(f, "Mnu_Delete_Transaction").PerformClick()
                                                            End Sub
                        answers.Scripts("Frm_Delete_Transactions") = Sub(f)
                                                                         ' Setting both ends of the range to today covers the
                                                                         ' bill settled just before.
                                                                         DirectCast(f.Controls.Find("Dt_From", True)(0), DateTimePicker).Value = Today
                                                                         DirectCast(f.Controls.Find("Dt_To", True)(0), DateTimePicker).Value = Today
                                                                         Press(f, "Cmd_MB_Delete_From_To")
                                                                     End Sub
                        ClickMode(mainScreen, "103")
                        Assert.Contains("MsgBoxThinkSoft: SuccessFully Deleted Tranactions.........!", answers.Opened)
                        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_giishead_SETTLED")))
                        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_giisftr_SETTLED")))
                        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_Payment_SETTLED")))
                        ' The copy is the other table whose name starts with the settled table's
                        ' name.
                        Dim copy = CStr(db.Scalar("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME like 'FI_giishead_SETTLED%' and TABLE_NAME <> 'FI_giishead_SETTLED'"))
                        Assert.Equal(settled, CInt(db.Scalar("select REF_NO from " & copy)))
                    End Sub)
    End Sub

    ''' <summary>Totals of a bill whose line has an empty cell (no price mode) cannot be worked
    ''' out; the user is told so, and the labels keep what they showed.</summary>
    <Fact>
    Public Sub Totals_OfALineWithAnEmptyCell_TellTheUser()
        ' The grid is never shown, and the program's total routine is called on it directly.
        Using answers As New ModalAnswerer, grid As New C1.Win.C1FlexGrid.C1FlexGrid
            ' The grid gets the program's invoice column layout, so the column lookups by name
            ' below find their columns.
            Main.GetMethod("Define_Grid_Header_Invoice_Item_Detail").Invoke(Nothing, {grid})
            ' One caption row and one line. Only Qty and Rate are filled, so the line's other
            ' cells stay empty.
            grid.Rows.Count = 2
            grid(1, grid.Cols.IndexOf("Qty")) = 2
            grid(1, grid.Cols.IndexOf("Rate")) = 5
            ' The arguments are the grid followed by four labels, each starting at "0.00".
            Dim labels As Object() = {grid, New Label With {.Text = "0.00"}, New Label With {.Text = "0.00"}, New Label With {.Text = "0.00"}, New Label With {.Text = "0.00"}}
            Main.GetMethod("Calc_Total_Value_INVOICE").Invoke(Nothing, labels)
            Assert.Single(answers.Told)
            ' The first label still shows "0.00", so the failure left the totals as they were.
            Assert.Equal("0.00", DirectCast(labels(1), Label).Text)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteInvoices_TwiceInOneMinute_KeepsTheSecondBill_WhoseCopyCannotBeMade()
        WithProgram(Sub(db, answers, mainScreen)
                        CashierIn(answers, mainScreen)
                        For i = 1 To 2
                            CounterOrder(answers, mainScreen, Sub(bill)
                                                                  ClickItem(bill, "T01")
                                                                  Press(bill, "Cmd_MB_Cash")
                                                              End Sub)
                        Next
                        ' Two settled bills are expected, in REF_NO order.
                        Dim bills = db.Query("select REF_NO from FI_giishead_SETTLED order by REF_NO").Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToList()
                        Assert.Equal(2, bills.Count)
                        ' Both deletes fall in one minute, so the second finds the backup tables the first made.
                        If Now.Second > 45 Then Threading.Thread.Sleep((61 - Now.Second) * 1000)
                        SetGlobal("M_Delete_Transactions_Code", "37924792")
                        answers.Scripts("MDI_BackOffice") = Sub(f)
                                                                answers.Code = "37924792"
                                                                MenuItem(f, "Mnu_Delete_Transaction").PerformClick()
                                                            End Sub
                        answers.Scripts("Frm_Delete_Transactions") = Sub(f)
                                                                         ' Both invoices are deleted one after the other from
                                                                         ' the same window, inside the same minute.
                                                                         For Each bill In bills
                                                                             f.Controls.Find("Txt_Invoice_No", True)(0).Text = CStr(bill)
                                                                             Press(f, "Cmd_MB_Delete_Invoice")
                                                                         Next
                                                                     End Sub
                        ClickMode(mainScreen, "103")
                        Assert.Contains("MsgBoxThinkSoft: SuccessFully Deleted Tranactions.........!", answers.Opened)
                        Assert.Contains("MsgBoxThinkSoft: Sorry, nothing deleted: please check the date/s......!", answers.Opened)
                        ' Only the second bill and its one line remain settled.
                        Assert.Equal(bills(1), CInt(db.Scalar("select REF_NO from FI_giishead_SETTLED")))
                        Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_giisftr_SETTLED where REF_NO = @p0", bills(1))))
                    End Sub)
    End Sub

    <Fact>
    Public Sub ItemPages_OfEightyItems_AreThree()
        WithProgram(Sub(db, answers, mainScreen)
                        ' 80 items at the default 32 a page: two full pages and half a third.
                        Dim tea = db.Query("select * from FI_ITMMAST where ITEM_CD='T01'")
                        Dim columns = tea.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToList()
                        ' Items T04 to T80 are added, 77 of them, which with the three menu items
                        ' makes 80.
                        For i = 4 To 80
                            tea.Rows(0)("ITEM_CD") = "T" & i.ToString("00")
                            tea.Rows(0)("ITEM_DESC") = "Tea " & i
                            tea.Rows(0)("ItemID") = i
                            ' Parameters are numbered by column position, so they match the
                            ' ItemArray order.
                            db.Execute("insert into FI_ITMMAST(" & String.Join(",", columns) & ") values(" & String.Join(",", columns.Select(Function(c, k) "@p" & k)) & ")", tea.Rows(0).ItemArray)
                        Next
                        Dim pages = -1
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ' UBound gives the highest index of the item panel
                                                              ' array, which the test takes as the page count. The
                                                              ' field is private and is read by reflection.
                                                              pages = UBound(DirectCast(bill.GetType().GetField("Pnl_Item_Array", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(bill), Panel()))
                                                              Press(bill, "Cmd_MB_Cancel")
                                                          End Sub)
                        Assert.Equal(3, pages)
                    End Sub)
    End Sub

End Class
