' Exercises the program's dialogs one at a time, either by constructing the form directly or by
' reaching module members through reflection on StartedDatabase.Main. Each modal form is answered
' by a ModalAnswerer whose Answer callback returns False for forms it does not handle and True
' after pressing keys or buttons on the one it does. The tests then read back the values the
' callers see: result properties, ByRef arguments or database rows. Tests that change station or
' global settings do so inside a StartedDatabase.Keep scope that names them. The TCP test starts
' the main screen itself as the server and queries it over loopback from the same process.
Imports System.Data
Imports System.Drawing
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' 004's dialogs that the billing screen and the main screen open, driven through their keys as a
''' user presses them, and what their callers read back; and the TAB station's query to its server
''' station over TCP.
''' </summary>
Public Class DialogFormsTests

    ''' <summary>Presses the keypad key whose caption (Tag) is each of <paramref name="keys"/>, then the named button.</summary>
    Private Shared Sub Press(ByVal form As Form, ByVal keys As IEnumerable(Of String), ByVal button As String)
        ' Keys are matched by Tag, not by Text, and Single throws if a caption matches no key or
        ' more than one.
        Dim pad = ModalAnswerer.Find(Of Panel)(form, "Pnl_Key_Pad")
        For Each key In keys
            pad.Controls.OfType(Of Button)().Single(Function(b) CStr(b.Tag) = key).PerformClick()
        Next
        ' The closing button is pressed only after every key, so the dialog sees the full sequence
        ' before Enter or Exit.
        ModalAnswerer.Find(Of Button)(form, button).PerformClick()
    End Sub

    <Fact>
    Public Sub QuantityKeypad_ReplacesTheDefault_TakesOnePoint_AndExitGivesNothing()
        Dim shownFirst = ""
        Using answers As New ModalAnswerer, pad As New TorveVan.Frm_Multi_Qty("Please Enter Cashier IN Amount", 5)
            answers.Answer = Function(f)
                                 If f IsNot pad Then Return False
                                 ' Captured before any key is pressed, so it holds the default
                                 ' value passed to the constructor.
                                 shownFirst = pad.TextBox1.Text
                                 ' Traced: 1 replaces the default 5, then "." and 5 give "1.5".
                                 ' The second "." is ignored, 0 gives "1.50", Back gives "1.5",
                                 ' and the last 0 gives "1.50" again.
                                 Press(f, {"1", ".", "5", ".", "0", "Back", "0"}, "Cmd_MB_Enter")
                                 Return True
                             End Function
            pad.ShowDialog()
            Assert.Equal("5", shownFirst)
            Assert.Equal("1.50", pad.XX_Entered_String)
        End Using
        Using answers As New ModalAnswerer, pad As New TorveVan.Frm_Multi_Qty("Qty", 2)
            answers.Answer = Function(f)
                                 If f IsNot pad Then Return False
                                 ' Exit after typing discards the entry, so both the result and
                                 ' the text box are checked as empty.
                                 Press(f, {"7", "Clear", "3"}, "Cmd_MB_Exit")
                                 Return True
                             End Function
            pad.ShowDialog()
            Assert.Equal("", pad.XX_Entered_String)
            Assert.Equal("", pad.TextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AuthorizeCode_OnAKeyPadStation_IsWhatIsTypedOnTheKeypad()
        Using StartedDatabase.Keep("M_FI_StationMaster")
            StartedDatabase.SetStation("Default_PassWord_Screen", "Key Pad")
            ' The hint is a shared module field that the authorize dialog appends to its caption
            ' in parentheses and then clears, as the asserts below check.
            Dim hint = StartedDatabase.Main.GetField("M_Frm_Check_Authorize_Code_Load_Add_Caption")
            hint.SetValue(Nothing, "5*6*")
            Dim getCode = StartedDatabase.Main.GetMethod("M_Proc_Get_Authorize_Code")
            Dim caption = ""
            Using answers As New ModalAnswerer
                answers.Answer = Function(f)
                                     If f.GetType().Name <> "Frm_Check_Authorize_Code" Then Return False
                                     caption = f.Text
                                     ' Traced: 4, 3, 2, 9 give "4329", Back drops the 9 and 1
                                     ' gives "4321".
                                     Press(f, {"4", "3", "2", "9", "Back", "1"}, "Cmd_MB_Enter")
                                     Return True
                                 End Function
                ' The method's arguments are passed in an array because reflection writes ByRef
                ' results back into it; only element 0, the typed code, is read.
                Dim args As Object() = {"", 0L, True, CShort(0)}
                getCode.Invoke(Nothing, args)
                Assert.Equal("4321", args(0))
                Assert.EndsWith("(5*6*)", caption)
                Assert.Equal("", hint.GetValue(Nothing))

                answers.Answer = Function(f)
                                     If f.GetType().Name <> "Frm_Check_Authorize_Code" Then Return False
                                     caption = f.Text
                                     Press(f, {"4", "3"}, "Cmd_MB_Exit")
                                     Return True
                                 End Function
                ' The array is rebuilt, so the first call's result cannot leak into this one; the
                ' hint is now empty, so the caption carries no parentheses.
                args = {"", 0L, True, CShort(0)}
                getCode.Invoke(Nothing, args)
                Assert.Equal("", args(0))
                Assert.DoesNotContain("(", caption)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LocationCodeDefine_PasswordTypedWithASpace_IsRefused_AndNothingIsSaved()
        Using StartedDatabase.Keep("M_Location_Code_Password")
            Dim db = StartedDatabase.Create()
            ' The code the shipped POS.ini gives SystemCfg.
            StartedDatabase.SetGlobal("M_Location_Code_Password", "37923792")
            ' Read before the form runs, so the final assert can show the refused OK saved
            ' nothing.
            Dim name = CStr(db.Scalar("select loc_name from FI_Company_MASTER"))
            Using answers As New ModalAnswerer, form As New TorveVan.Frm_Location_Code_Define
                answers.Answer = Function(f)
                                     If f.GetType().Name <> "Frm_Check_Authorize_Code" Then Return False
                                     ' The password is typed straight into the text box rather
                                     ' than through keys, because a space has no keypad key.
                                     ModalAnswerer.Find(Of Control)(f, "Txt_String").Text = "3792 3792"
                                     ModalAnswerer.Find(Of Button)(f, "Cmd_MB_Enter").PerformClick()
                                     Return True
                                 End Function
                ' Shown without a modal loop; DoEvents lets its load run before the fields are
                ' filled.
                form.Show()
                Application.DoEvents()
                ModalAnswerer.Find(Of Control)(form, "Txt_Location_Name").Text = "Branch Two"
                ModalAnswerer.Find(Of Button)(form, "Cmd_MB_OK").PerformClick()
                Assert.Contains("Sorry invalid Password....", answers.Told)
            End Using
            Assert.Equal(name, CStr(db.Scalar("select loc_name from FI_Company_MASTER")))
        End Using
    End Sub

    ''' <summary>A bill on a table (or counter) in a mode, printed or not, with its net amount.</summary>
    Private Shared Sub OpenBill(ByVal db As TestDatabase, ByVal number As Integer, ByVal table As String, ByVal mode As Integer, ByVal printed As Integer, ByVal net As Decimal)
        ' D_C_P_REF_NO holds the table, OrderType the mode and Print_Seq_Number_Bill the printed
        ' flag; CustomerID is 0 and LOC_CODE is '00002', and the @p parameters bind in the order
        ' the values are passed.
        db.Execute("insert into FI_GIISHEAD (REF_NO, D_C_P_REF_NO, OrderType, CustomerID, REF_DATE, Net_Amount, Print_Seq_Number_Bill, LOC_CODE) values (@p0, @p1, @p2, 0, @p3, @p4, @p5, '00002')",
                   number, table, mode, DateTime.Now, net, printed)
    End Sub

    <Fact>
    Public Sub ExistingBills_OfTheTableInTheMode_AreListed_AndThePickedOneOrNewIsReturned()
        Using StartedDatabase.Keep("M_Mode_Type")
            Dim db = StartedDatabase.Create()
            ' Of the four bills, only 11 and 12 are on T5 in mode 1; 13 is on another table and 14
            ' is in mode 2, so neither may be listed.
            OpenBill(db, 11, "T5", 1, 1, 236.25D)
            OpenBill(db, 12, "T5", 1, 0, 40D)
            OpenBill(db, 13, "T6", 1, 0, 10D)
            OpenBill(db, 14, "T5", 2, 0, 10D)
            StartedDatabase.SetGlobal("M_Mode_Type", 1)
            Dim bills As List(Of String) = Nothing
            Using answers As New ModalAnswerer, list As New TorveVan.Frm_Check_Existing_Invoice("T5", 0)
                answers.Answer = Function(f)
                                     If f IsNot list Then Return False
                                     Dim buttons = ModalAnswerer.Find(Of Panel)(f, "Pnl_Invoices").Controls.OfType(Of ThinkSoftLib001.ThinkSoftLib001)().ToList()
                                     ' Each button is reduced to its text, with line breaks as
                                     ' spaces, plus its colour name: printed bill 11 shows
                                     ' DarkOrange and unprinted bill 12 Green, both amounts with
                                     ' two decimals.
                                     bills = buttons.Select(Function(b) b.Text.Replace(vbNewLine, " ") & " " & b.BaseColor.Name).ToList()
                                     ' The button's Tag carries the bill number, which becomes
                                     ' XX_Result_Invoice_No.
                                     buttons.Single(Function(b) CStr(b.Tag) = "12").PerformClick()
                                     Return True
                                 End Function
                list.ShowDialog()
                Assert.Equal({"Bill : 11 236.25 DarkOrange", "Bill : 12 40.00 Green"}, bills)
                Assert.Equal("12", list.XX_Result_Invoice_No)
            End Using
            Using answers As New ModalAnswerer, list As New TorveVan.Frm_Check_Existing_Invoice("T5", 0)
                answers.Answer = Function(f)
                                     If f IsNot list Then Return False
                                     ' New returns the literal "New" instead of a bill number.
                                     ModalAnswerer.Find(Of Button)(f, "Cmd_MB_New").PerformClick()
                                     Return True
                                 End Function
                list.ShowDialog()
                Assert.Equal("New", list.XX_Result_Invoice_No)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TableSelection_ShowsEachActiveGroupsTables_OpenOnesGreen_AndReturnsThePickedTable()
        Using StartedDatabase.Keep("M_Form_Ratio_Height", "M_Form_Ratio_Width")
            Dim db = StartedDatabase.Create()
            ' Group 1, Main Dine-In Room, is the one the first start makes.
            For Each group In {({2, "Terrace", "Active"}), ({3, "Old Wing", "InActive"})}
                db.Execute("insert into FI_TABLE_GROUP_MASTER (TABLE_GRP_CD, TABLE_GRP_NAME, LOC_CODE, Status) values (@p0, @p1, '00002', @p2)", group(0), group(1), group(2))
            Next
            ' Each table takes a slot of the template the first start lays out.
            Dim slots = db.Query("select sr_no, Pos_X, Pos_Y from FI_Table_Template_Master where sr_no in (1, 2, 3) order by sr_no").Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(1)) & "," & CInt(r(2))).ToList()
            For Each table In {({1, "T1", 1}), ({2, "T2", 1}), ({3, "T9", 2})}
                ' @p0 is the table name, @p1 the template slot and @p2 the group, so T1 and T2 go
                ' to group 1 and T9 to group 2.
                db.Execute("insert into FI_Table_Master (Table_no, Nos_Of_Persons, FI_Table_Template_Master_sr_no, loc_code, Table_Grp_cd) values (@p0, 4, @p1, '00002', @p2)", table(1), table(0), table(2))
            Next
            ' Bill 21 on T2 is in mode 1 and bill 22 on T1 is in mode 2; only T2 is expected to
            ' show open.
            OpenBill(db, 21, "T2", 1, 0, 10D)
            OpenBill(db, 22, "T1", 2, 0, 10D)
            Dim seen As New List(Of String)
            ' At the template's own scale (an 800 x 600 screen), the tables sit at their slots.
            StartedDatabase.SetGlobal("M_Form_Ratio_Height", 1.0)
            StartedDatabase.SetGlobal("M_Form_Ratio_Width", 1.0)
            Using answers As New ModalAnswerer, picker As New TorveVan.Frm_Table_Selection
                answers.Answer = Function(f)
                                     If f IsNot picker Then Return False
                                     Dim groups = ModalAnswerer.Find(Of Panel)(f, "Pnl_Table_Group").Controls.OfType(Of ThinkSoftLib001.ThinkSoftLib001)().ToList()
                                     ' Kept as a function so the tables panel is read again after
                                     ' the group switch, when its buttons have changed.
                                     Dim tables = Function() String.Join(" ", ModalAnswerer.Find(Of Panel)(f, "Pnl_Tables").Controls.OfType(Of ThinkSoftLib001.ThinkSoftLib001)().
                                                      Select(Function(b) b.Text & "@" & b.Left & "," & b.Top & If(b.BaseColor = Color.Green, ":open", "")))
                                     ' The selected group is the one painted Tan, marked here with
                                     ' "*".
                                     seen.Add(String.Join(" ", groups.Select(Function(b) b.Text & If(b.BaseColor = Color.Tan, "*", ""))) & " | " & tables())
                                     ' groups(1) is Terrace, whose only table is T9.
                                     groups(1).PerformClick()
                                     seen.Add(String.Join(" ", groups.Select(Function(b) b.Text & If(b.BaseColor = Color.Tan, "*", ""))) & " | " & tables())
                                     ' After the switch the panel holds only T9, so Single picks
                                     ' it and the dialog returns it.
                                     ModalAnswerer.Find(Of Panel)(f, "Pnl_Tables").Controls.OfType(Of Button)().Single().PerformClick()
                                     Return True
                                 End Function
                picker.ShowDialog()
                Assert.Equal({"Main Dine-In Room* Terrace | T1@" & slots(0) & " T2@" & slots(1) & ":open", "Main Dine-In Room Terrace* | T9@" & slots(2)}, seen)
                Assert.Equal("T9", picker.XX_Selected_Table)
            End Using
        End Using
    End Sub

    ''' <summary>After the location code changed, the next start's update gives the location its
    ''' Main Dine-In Room again.</summary>
    <Fact>
    Public Sub StartUpUpdate_AfterTheLocationCodeChanged_SeedsTheLocationsTableGroup()
        Dim db = StartedDatabase.Create()
        ' Moving every group to '00001' leaves location '00002' with none, so the update has to
        ' add one.
        db.Execute("update FI_TABLE_GROUP_MASTER set LOC_CODE = '00001'")
        Using New ModalAnswerer
            ' Any dialog the update opens is handled by this ModalAnswerer instead of blocking the
            ' test.
            StartedDatabase.Main.GetMethod("StartUp_Update").Invoke(Nothing, Nothing)
        End Using
        ' Exactly one row is expected, so the group is added once and not duplicated.
        Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_TABLE_GROUP_MASTER where LOC_CODE = '00002' and TABLE_GRP_CD = 1 and TABLE_GRP_NAME = 'Main Dine-In Room'")))
    End Sub

    <Fact>
    Public Sub ItemNotes_RemovingOneOfTwoFreeNotes_KeepsTheOther()
        Dim db = StartedDatabase.Create()
        ' Free notes are stored under the non-barcode item NA.
        db.Execute("insert into FI_ITMMAST (ITEM_CD, ITEM_DESC, BAR_CODE_NON_BAR_CODE, ItemID) values ('NA', 'Note', 'N', 99)")
        ' Dequeued in order, one for each keyboard dialog the note button opens.
        Dim typed As New Queue(Of String)({"No ice", "Less sugar"})
        Using answers As New ModalAnswerer, notes As New TorveVan.Frm_Remark_Selection("T01", "Tea")
            answers.Answer = Function(f)
                                 If f.GetType().Name <> "Frm_Key_Board_INPUT" Then Return False
                                 ModalAnswerer.Find(Of TextBox)(f, "Txt_input").Text = typed.Dequeue()
                                 ModalAnswerer.Find(Of Button)(f, "Cmd_MB_Select").PerformClick()
                                 Return True
                             End Function
            notes.Show()
            ' Sub main's idle handler enables the form again after each dialog, before the next click.
            Dim enable As Action = Sub() StartedDatabase.Main.GetMethod("M_Proc_Enable_Forms_After_Dialog").Invoke(Nothing, {Nothing, EventArgs.Empty})
            ' Each press opens Frm_Key_Board_INPUT, which the answer fills from the queue and
            ' selects.
            ModalAnswerer.Find(Of Button)(notes, "ThinkSoftLib0012").PerformClick()
            enable()
            ModalAnswerer.Find(Of Button)(notes, "ThinkSoftLib0012").PerformClick()
            enable()
            ' Index 1 is "Less sugar", the second note added.
            ModalAnswerer.Find(Of ListBox)(notes, "Lst_To").SelectedIndex = 1
            ModalAnswerer.Find(Of Button)(notes, "Cmd_MB_Remove").PerformClick()
            Assert.Equal({"No ice"}, notes.XX_Selected_Item_DS.Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Name"))))
        End Using
    End Sub

    <Fact>
    Public Sub ReprintOfTheLastSettledBill_IsLoggedUnderThatBill()
        Dim db = StartedDatabase.Create()
        Dim last = StartedDatabase.Main.GetField("MM_Last_Settled_Invoice_No")
        ' Bill 7 was settled last; bill 3 was the last one printed before it. The station prints
        ' receipts by design, none saved yet.
        last.SetValue(Nothing, 7L)
        ' Bill 3 is set as the current invoice so the assert can tell it apart from bill 7, the
        ' last settled one.
        StartedDatabase.Main.GetField("XXX_Invoice_No").SetValue(Nothing, "3")
        Using StartedDatabase.Keep("M_FI_StationMaster")
            StartedDatabase.SetStation("ReceiptPrintFormat", "Design")
            StartedDatabase.SetStation("ReceiptPrinterName", "")
            Using answers As New ModalAnswerer, dates As New TorveVan.Frm_Selection_Date("Reprint", 1)
                dates.Show()
                ModalAnswerer.Find(Of Button)(dates, "Cmd_MB_Print_Last_Settled_Invoice").PerformClick()
            End Using
        End Using
        ' Reset after the form is disposed, because this module field is shared with every other
        ' test.
        last.SetValue(Nothing, 0L)
        ' The reprint record must carry 7, the last settled bill, not 3.
        Assert.Equal(7, CInt(db.Scalar("select BILL_NO from RECEIPT_REPRINT_RECORDS")))
    End Sub

    <Fact>
    Public Sub PendingBills_OfACorporateCustomerNumberedAbove32767_AreListed()
        Dim db = StartedDatabase.Create()
        ' 40000 is above 32767, the largest Short, so a listing that narrowed the customer number
        ' to 16 bits could not match it.
        db.Execute("insert into FI_Caller_Master (CallerIDNumber, CallerID, FName, Caller_Type, Status) values (40000, '0501112223', 'Rania', 1, 1)")
        db.Execute("insert into FI_GIISHEAD (REF_NO, D_C_P_REF_NO, OrderType, CustomerID, REF_DATE, Net_Amount, Print_Seq_Number_Bill, LOC_CODE) values (31, 'C1', 4, 40000, @p0, 10, 0, '00002')", DateTime.Now)
        Using answers As New ModalAnswerer, bills As New TorveVan.Frm_Selection_Bill_For_Receipt
            answers.Answer = Function(f)
                                 If f.GetType().Name <> "Frm_Help" Then Return False
                                 ' Row 1 is the first data row under the header, here the only
                                 ' corporate customer.
                                 ModalAnswerer.Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "fg1").Row = 1
                                 ModalAnswerer.Find(Of Button)(f, "Cmd_Select").PerformClick()
                                 Return True
                             End Function
            bills.Show()
            ModalAnswerer.Find(Of Button)(bills, "Cmd_MB_Corporate_Sale").PerformClick()
            Dim grid = ModalAnswerer.Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(bills, "fg1")
            ' Two rows are the header and the one pending bill of the corporate customer.
            Assert.Equal(2, grid.Rows.Count)
            Assert.Equal(31, CInt(grid(1, grid.Cols.IndexOf("Invoice No"))))
        End Using
    End Sub

    ''' <summary>A port nothing listens on yet.</summary>
    Friend Shared Function FreePort() As Integer
        ' Port 0 lets the system choose a free loopback port; the listener is stopped at once so
        ' the port is released for the program to bind.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = DirectCast(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Return port
    End Function

    ''' <summary>The server station is the program itself: its main screen, started on a station
    ''' whose POS.ini sets LISTINING PORT, answers a TAB station's ping, query and command there
    ''' until it closes.</summary>
    <Fact>
    Public Sub TabStationQuery_GoesToTheServerStation_AndItsReplyComesBackAsADataSet()
        Using kept = StartedDatabase.Keep("M_FI_StationMaster"), answers As New ModalAnswerer
            Dim db = StartedDatabase.Create()
            db.Execute("insert into FI_ITMMAST (ITEM_CD, ITEM_DESC) values ('T001', 'Masala Tea')")
            db.Execute("insert into FI_ITMMAST (ITEM_CD, ITEM_DESC) values ('C001', 'Cold Coffee')")
            Dim port = FreePort()
            StartedDatabase.SetStation("Port_No", port)
            StartedDatabase.SetStation("SERVER_IP", "127.0.0.1")
            StartedDatabase.SetStation("SERVER_PORT", port)
            ' The main screen opens the listener, so every call below until the Finally is
            ' answered by it.
            Dim mainScreen = StartTests.Start(db.Server, db.Name)
            Try
                Using stationForm As New TorveVan.Frm_FI_StationMaster
                    stationForm.Show()
                    ' Cleared so the assert sees only the message the connection check produces.
                    answers.Told.Clear()
                    ModalAnswerer.Find(Of Button)(stationForm, "Cmd_Check_Connection").PerformClick()
                    Assert.Equal({"Successfully Communicated..........!"}, answers.Told)
                End Using
                answers.Told.Clear()

                ' The reply keeps the column that holds only NULLs.
                Dim query = StartedDatabase.Main.GetMethod("GetDataSet_FROM_TCPSERVER")
                ' Element 1 is the DataSet the method fills; the result is read back from the
                ' array.
                Dim args As Object() = {"select ITEM_CD,ITEM_DESC,ITEM_DESC_SL from FI_ITMMAST order by ITEM_CD", New DataSet(), True, Nothing}
                Assert.True(CBool(query.Invoke(Nothing, args)))
                Dim items = DirectCast(args(1), DataSet).Tables(0)
                ' ITEM_DESC_SL is NULL in both rows, and DBNull.ToString gives an empty string,
                ' hence the trailing spaces; rows come back in ITEM_CD order.
                Assert.Equal({"C001 Cold Coffee ", "T001 Masala Tea "}, items.Rows.Cast(Of DataRow)().Select(Function(r) r("ITEM_CD") & " " & r("ITEM_DESC") & " " & r("ITEM_DESC_SL").ToString()))

                Dim command = StartedDatabase.Main.GetMethod("ExecuteSQL_FROM_TCPSERVER")
                Assert.True(CBool(command.Invoke(Nothing, {"update FI_ITMMAST set ITEM_DESC = 'Iced Coffee' where ITEM_CD = 'C001'", True, Nothing})))
                Assert.Equal("Iced Coffee", db.Scalar("select ITEM_DESC from FI_ITMMAST where ITEM_CD = 'C001'"))
                ' A command the server fails on gets no reply.
                Assert.False(CBool(command.Invoke(Nothing, {"update NO_SUCH_TABLE set X = 1", True, Nothing})))
                Assert.Empty(answers.Told)
            Finally
                ' Closing the main screen stops the listener, which the next query relies on to
                ' fail.
                mainScreen.Close()
                mainScreen.Dispose()
            End Try

            ' With the server station closed the query fails, and the user is told why.
            Dim again As Object() = {"select ITEM_CD from FI_ITMMAST", New DataSet(), True, Nothing}
            Assert.False(CBool(StartedDatabase.Main.GetMethod("GetDataSet_FROM_TCPSERVER").Invoke(Nothing, again)))
            ' Only the start of the message is checked, because the rest of the reported reason
            ' can vary.
            Assert.Contains(answers.Told, Function(t) t.StartsWith("Executing Query : "))
        End Using
    End Sub

    <Fact>
    Public Sub OneColumnList_EnterGivesThePickedRow()
        StartedDatabase.Create()
        Dim reasons As New DataTable("RS")
        reasons.Columns.Add("Remarks", GetType(String))
        reasons.Rows.Add("Damaged")
        reasons.Rows.Add("Staff meal")
        Dim ds As New DataSet()
        ds.Tables.Add(reasons)
        Using answers As New ModalAnswerer, list As New TorveVan.Frm_Help("Reason For Return", "", Nothing, Nothing, Nothing, ds, "")
            list.Show()
            Dim grid = ModalAnswerer.Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(list, "fg1")
            ' Row 2 is the second data row, "Staff meal", with row 0 the header.
            grid.Row = 2
            ' OnKeyPress is protected, so it is invoked by reflection with ChrW(13), the Enter
            ' key, as if typed on the grid.
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New KeyPressEventArgs(ChrW(13))})
            ' Return_value holds the picked row's values; a one-column list gives one.
            Assert.Equal({"Staff meal"}, list.Return_value().Cast(Of String)())
        End Using
    End Sub

End Class
