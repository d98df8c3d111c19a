' Checks, against a freshly started SQL Server database, how the 002 save layer, its numbering
' helper, its schema updates and several reports and forms behave, each test seeding its own rows
' through db.Execute before driving the code and reading the tables back. Trans loads the company
' settings into shared variables, so it is called before anything that reads them, and any test
' that changes M_Company_Data.MCB does so after that load. Every call that may raise a dialog runs
' inside a ModalAnswerer, whose Told list the tests inspect and whose Answer callback handles the
' report and selection forms. Helpers Bill and Item build the bill XML and the item master rows
' the invoice tests share.
Imports System.Data
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The rules 002's saves and reports rest on, against a fresh database as the program's first
''' start leaves it: a bill's totals and tax as PrisaTroTrans.M_Proc_Save_INVOICE works them out,
''' the next reference number of a document type, and the day's cash summary as its form shows it.
''' </summary>
Public Class PrisaTroRulesTests

    ''' <summary>
    ''' 002's save layer on the database, with 002's company settings loaded from FI_Company_MASTER
    ''' as the main screen's Load leaves them (the 002 Reports that M_Monthly_Pending_Bill_List
    ''' makes loads them); the save reads the location from them.
    ''' </summary>
    Private Shared Function Trans(ByVal db As TestDatabase) As PrisaTro.PrisaTroTrans
        ' The instance is made before the settings load; tests that only need the settings loaded,
        ' such as the reference number and report tests, call Trans and discard the result.
        Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")
        Dim failure = ""
        ' The load reports its problem through the ByRef text, which becomes the assertion
        ' message, so a failed load shows why rather than just False.
        Assert.True(PrisaTro.PrisaTro_General_Variables.Set_Variables_from_FI_Company_MASTER(failure), failure)
        Return p
    End Function

    ''' <summary>
    ''' A bill as the billing screen sends it (Frm_Sale_Transactions.XX_Save_Invoice): its header
    ''' and one line per item (code, name, quantity, rate), every value as text. A line's tax
    ''' comes from the item master.
    ''' </summary>
    Private Shared Function Bill(ByVal discount As String, ParamArray lines()() As String) As String
        ' The table names GIISHEAD and GIISFTR, and the DataSet name INVOICE, become the XML
        ' element names, so renaming any of them changes what the save receives.
        Dim head As New DataTable("GIISHEAD")
        For Each column In {"REF_NO", "D_C_P_REF_NO", "OrderType", "CustomerID", "REF_DATE", "PARTY_CD", "Discount_Amount", "Disc_Per", "PARTY_DETAIL_PARTY_CD", "PAX", "USERID", "USERNAME", "STATIONID", "STATIONNAME", "LOC_CODE", "Driver_Id", "Driver_Name", "bill_note", "TRN", "Disc_Remark_H", "Mode_Code_Link", "Kot_Remarks"}
            head.Columns.Add(column, GetType(String))
        Next
        ' One timestamp, as text, serves as the header's REF_DATE and every line's FTR_REF_DATE,
        ' so a bill's header and lines always carry the same time.
        Dim now = Format(DateTime.Now, "dd-MMM-yyyy hh:mm:ss tt")
        ' Values go in by position against the column list above: REF_NO "0", D_C_P_REF_NO "T5",
        ' OrderType "1", the caller's discount as Discount_Amount, PAX "2" and location "00002"; a
        ' new column needs a value in the same place.
        head.Rows.Add("0", "T5", "1", "0", now, " ", discount, "", " ", "2", "1", "ADMIN", "1", "STATION1", "00002", "0", "", "", "", "", "0", "")
        Dim ftr As New DataTable("GIISFTR")
        For Each column In {"ITEM_CD", "ITEM_DESC", "QTY", "RATE", "FTR_REF_DATE", "USERID", "USERNAME", "STATIONID", "STATIONNAME", "SERVICE_PROVIDER_ID", "ItemID", "ComboID", "IMEI1", "IMEI2", "Item_Return_Remark", "TAX_Price_Mode", "TAX1", "TAX2", "MC_PER", "SC_PER", "Name_Display", "Unique_ID", "PackageID", "PackageRecordID", "LOC_CODE", "Record_No", "App_ID"}
            ftr.Columns.Add(column, GetType(String))
        Next
        For i = 0 To lines.Length - 1
            Dim l = lines(i)
            ' Each line gets a new hyphen-free GUID as Unique_ID, its name again as Name_Display,
            ' and Record_No counting from 1 in the order given, which the order by Record_No
            ' checks and the print style test rely on.
            ftr.Rows.Add(l(0), l(1), l(2), l(3), now, "1", "ADMIN", "1", "STATION1", "0", "0", "0", "", "", "", "", "0", "0", "0", "0", l(1), Guid.NewGuid().ToString("N"), "0", "0", "00002", (i + 1).ToString(), "0")
        Next
        Dim ds As New DataSet("INVOICE")
        ds.Tables.Add(head)
        ds.Tables.Add(ftr)
        ' GetXml writes the data without a schema, so quantities, rates and the discount all reach
        ' the save as text.
        Return ds.GetXml()
    End Function

    ''' <summary>A menu item with 5% tax (TAX1) in the given price mode and no charges.</summary>
    Private Shared Sub Item(ByVal db As TestDatabase, ByVal code As String, ByVal name As String, ByVal id As Integer, ByVal mode As String)
        ' The @p0 to @p3 parameters bind in argument order: code, name, id, price mode.
        db.Execute("insert into FI_ITMMAST (ITEM_CD, ITEM_DESC, ItemID, TAX1, TAX2, TAX_Price_Mode, MC_PER, SC_PER) values (@p0, @p1, @p2, 5, 0, @p3, 0, 0)", code, name, id, mode)
    End Sub

    <Fact>
    Public Sub Invoice_WithTwoTaxedLinesAndADiscount_SavesItsGrossTaxAndNet()
        ' Worked bill: 2 x 100 + 1 x 50 = 250 before tax; a discount of 25 takes a tenth off every
        ' line, so the tea is taxed on 90 and the coffee on 45.
        Dim db = StartedDatabase.Create()
        db.Execute("update FI_Company_MASTER set TAX_Country = @p0, Rate_Decimal = 2", "U.A.E.")
        Item(db, "T001", "Masala Tea", 1, "Exclusive")
        Item(db, "C001", "Cold Coffee", 2, "Exclusive")
        Dim message = ""
        Dim invoice As Long = 0
        ' Wrapping the save in a ModalAnswerer keeps any message box from blocking the run, and
        ' the empty Told list then shows the save raised none.
        Using answers As New ModalAnswerer
            ' Two teas at 100 and a coffee at 50, 5% tax on top, 25 off the bill (a tenth of 250).
            Dim saved = Trans(db).M_Proc_Save_INVOICE(0, "00002", Bill("25", {"T001", "Masala Tea", "2", "100"}, {"C001", "Cold Coffee", "1", "50"}), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message, invoice)
            Assert.True(saved, message)
            Assert.Empty(answers.Told)
        End Using
        ' On a fresh database the first bill is numbered 1, and the counter in FI_LAST_REF_NO is
        ' seen moving to the same value.
        Assert.Equal(1L, invoice)
        ' Gross_Amount 261.25 is the 250 list total plus the 11.25 tax, before the discount;
        ' INV_Amount_WO_TAX 225 is 250 less 25, and 225 + 11.25 gives both the with-tax amount and
        ' the net.
        Dim head = db.Query("select Gross_Amount, Discount_Amount, TAX_AMOUNT, TAX1_AMOUNT, TAX2_AMOUNT, INV_Amount_WO_TAX, INV_Amount_WT_TAX, Net_Amount from FI_GIISHEAD where REF_NO = 1").Rows(0)
        ' The tax is taken on the discounted price: 4.50 a tea, 2.25 the coffee.
        Assert.Equal(261.25D, Convert.ToDecimal(head("Gross_Amount")))
        Assert.Equal(25D, Convert.ToDecimal(head("Discount_Amount")))
        Assert.Equal(11.25D, Convert.ToDecimal(head("TAX_AMOUNT")))
        Assert.Equal(11.25D, Convert.ToDecimal(head("TAX1_AMOUNT")))
        Assert.Equal(0D, Convert.ToDecimal(head("TAX2_AMOUNT")))
        Assert.Equal(225D, Convert.ToDecimal(head("INV_Amount_WO_TAX")))
        Assert.Equal(236.25D, Convert.ToDecimal(head("INV_Amount_WT_TAX")))
        Assert.Equal(236.25D, Convert.ToDecimal(head("Net_Amount")))
        Dim lines = db.Query("select ITEM_CD, Rate_WOT, TAX1_RAmt, Rate_WTT from FI_GIISFTR where REF_NO = 1 order by Record_No")
        ' Each line reads code|Rate_WOT|TAX1_RAmt|Rate_WTT, formatted with "0.##" so 90.00 shows
        ' as 90: the tea is 90 + 4.5 = 94.5 and the coffee 45 + 2.25 = 47.25.
        Assert.Equal({"T001|90|4.5|94.5", "C001|45|2.25|47.25"},
                     lines.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", CStr(r(0)).Trim(), Convert.ToDecimal(r(1)).ToString("0.##"), Convert.ToDecimal(r(2)).ToString("0.##"), Convert.ToDecimal(r(3)).ToString("0.##"))))
        Assert.Equal(1, CInt(db.Scalar("select LAST_REF_NO from FI_LAST_REF_NO")))
    End Sub

    <Fact>
    Public Sub Invoice_MixingTaxInclusiveAndExclusiveLines_IsRefused_AndLeavesNothing()
        ' One exclusive and one inclusive item make the bill mix both price methods.
        Dim db = StartedDatabase.Create()
        db.Execute("update FI_Company_MASTER set TAX_Country = @p0, Rate_Decimal = 2", "U.A.E.")
        Item(db, "T001", "Masala Tea", 1, "Exclusive")
        Item(db, "C001", "Cold Coffee", 2, "Inclusive")
        Dim message = ""
        Dim invoice As Long = 0
        Using answers As New ModalAnswerer
            Assert.False(Trans(db).M_Proc_Save_INVOICE(0, "00002", Bill("0", {"T001", "Masala Tea", "1", "100"}, {"C001", "Cold Coffee", "1", "50"}), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message, invoice))
        End Using
        ' The refusal is seen only through the ByRef message, which must carry this exact text.
        Assert.Contains("TAX Different Price Method (Inclusive+Exclusive) Not allowed In one Bill", message)
        ' Empty header and line tables show nothing was written before the refusal.
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_GIISHEAD")))
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_GIISFTR")))
        ' The counter row may exist with zero, so the check is that no counter has moved past it.
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_LAST_REF_NO where LAST_REF_NO > 0")))
    End Sub

    <Fact>
    Public Sub Invoice_WithATaxRateBelowOne_TaxesTheLine()
        ' The 0.5 rate is written as a literal in the insert rather than through Item, which
        ' always uses 5.
        Dim db = StartedDatabase.Create()
        db.Execute("update FI_Company_MASTER set TAX_Country = @p0, Rate_Decimal = 2", "U.A.E.")
        db.Execute("insert into FI_ITMMAST (ITEM_CD, ITEM_DESC, ItemID, TAX1, TAX2, TAX_Price_Mode, MC_PER, SC_PER) values ('W001', 'Water', 1, 0.5, 0, 'Exclusive', 0, 0)")
        Dim message = ""
        Dim invoice As Long = 0
        Using answers As New ModalAnswerer
            Assert.True(Trans(db).M_Proc_Save_INVOICE(0, "00002", Bill("0", {"W001", "Water", "1", "100"}), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message, invoice), message)
        End Using
        ' Half a percent on top of 100.
        Assert.Equal(0.5D, Convert.ToDecimal(db.Scalar("select TAX1_RAmt from FI_GIISFTR where REF_NO = @p0", invoice)))
        Dim head = db.Query("select TAX_AMOUNT, Net_Amount from FI_GIISHEAD where REF_NO = @p0", invoice).Rows(0)
        Assert.Equal(0.5D, Convert.ToDecimal(head("TAX_AMOUNT")))
        Assert.Equal(100.5D, Convert.ToDecimal(head("Net_Amount")))
    End Sub

    ''' <summary>
    ''' Under INDIA a rate can be split across TAX1 and TAX2, as the thali's 2.5 + 2.5 shows.
    ''' </summary>
    <Fact>
    Public Sub Invoice_InIndiaWithABillDiscount_TaxesTheDiscountedPrice_ExclusiveAndInclusive()
        Dim db = StartedDatabase.Create()
        db.Execute("update FI_Company_MASTER set TAX_Country = @p0, Rate_Decimal = 2", "INDIA")
        db.Execute("insert into FI_ITMMAST (ITEM_CD, ITEM_DESC, ItemID, TAX1, TAX2, TAX_Price_Mode, MC_PER, SC_PER) values ('E001', 'Thali', 1, 2.5, 2.5, 'Exclusive', 0, 0)")
        db.Execute("insert into FI_ITMMAST (ITEM_CD, ITEM_DESC, ItemID, TAX1, TAX2, TAX_Price_Mode, MC_PER, SC_PER) values ('I001', 'Biryani', 2, 5, 0, 'Inclusive', 0, 0)")
        Dim message = ""
        Dim exclusive As Long = 0
        Dim inclusive As Long = 0
        Using answers As New ModalAnswerer
            ' A tenth off each bill: 20 off two at 100, and 21 off two at 105 with 5% inside.
            Assert.True(Trans(db).M_Proc_Save_INVOICE(0, "00002", Bill("20", {"E001", "Thali", "2", "100"}), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message, exclusive), message)
            ' Worked inclusive case: 2 x 105 = 210, less 21 is 94.5 each with tax inside; 94.5 /
            ' 1.05 = 90 before tax, so TAX1 is 4.5.
            Assert.True(Trans(db).M_Proc_Save_INVOICE(0, "00002", Bill("21", {"I001", "Biryani", "2", "105"}), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message, inclusive), message)
        End Using
        ' Rate_WOT, TAX1_RAmt, TAX2_RAmt and Rate_WTT of each bill's line, all on the price after the discount.
        For Each expected In {({exclusive, "90|2.25|2.25|94.5"}), ({inclusive, "90|4.5|0|94.5"})}
            ' Each expected pair is an Object array holding the invoice number the save returned
            ' and its line text; the first bill's 2.5% of 90 gives 2.25 for each tax and 90 + 4.5
            ' = 94.5.
            Dim line = db.Query("select Rate_WOT, TAX1_RAmt, TAX2_RAmt, Rate_WTT from FI_GIISFTR where REF_NO = @p0", expected(0)).Rows(0)
            ' ItemArray keeps the select's column order, so the joined text follows Rate_WOT,
            ' TAX1_RAmt, TAX2_RAmt, Rate_WTT.
            Assert.Equal(CStr(expected(1)), String.Join("|", line.ItemArray.Select(Function(v) Convert.ToDecimal(v).ToString("0.##"))))
        Next
    End Sub

    <Fact>
    Public Sub BillPrintQuery_InTheRecordNoStyle_ReadsTheLinesInEntryOrder()
        Dim db = StartedDatabase.Create()
        ' The RecordNo print style is the setting under test; the bill saves as usual.
        db.Execute("update FI_Company_MASTER set TAX_Country = @p0, Rate_Decimal = 2, Bill_Receipt_Print_Style = @p1", "U.A.E.", "RecordNo")
        Item(db, "T001", "Masala Tea", 1, "Exclusive")
        Item(db, "C001", "Cold Coffee", 2, "Exclusive")
        Dim message = ""
        Dim invoice As Long = 0
        Dim trans = PrisaTroRulesTests.Trans(db)
        Using answers As New ModalAnswerer
            Assert.True(trans.M_Proc_Save_INVOICE(0, "00002", Bill("0", {"T001", "Masala Tea", "1", "100"}, {"C001", "Cold Coffee", "1", "50"}), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message, invoice), message)
        End Using
        ' The bill print (M_Proc_Print_Invoice_01) builds the query on 002's open session.
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' The private field and method names are looked up as text, so renaming mSqlCnn,
        ' mSqlCommand or BuildSQLConnectionString_NEW breaks this test when it runs, not when it
        ' builds.
        Dim session = CType(GetType(PrisaTro.PrisaTroTrans).GetField("mSqlCnn", flags).GetValue(trans), SqlClient.SqlConnection)
        ' The session gets its connection string from the class's own builder and is opened here,
        ' then attached to the class's command object before the query is built.
        session.ConnectionString = CStr(GetType(PrisaTro.PrisaTroTrans).GetMethod("BuildSQLConnectionString_NEW", flags).Invoke(trans, Nothing))
        session.Open()
        CType(GetType(PrisaTro.PrisaTroTrans).GetField("mSqlCommand", flags).GetValue(trans), SqlClient.SqlCommand).Connection = session
        Try
            ' M_Proc_Make_Invoice_String returns SQL text, which db.Query runs on its own
            ' connection to read the bill's lines.
            Dim lines = db.Query(trans.M_Proc_Make_Invoice_String("Temp_Rnd_BILL_PRINT_Test", "", invoice))
            ' Entry order puts T001 before C001, the reverse of ordering by item code, so this
            ' tells a Record_No order apart from a code order.
            Assert.Equal({"T001", "C001"}, lines.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ITEM_CD")).Trim()))
        Finally
            ' The session is closed in Finally so a failed assertion does not leave it open.
            session.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MonthlyOffer_WithARemarkOverAHundredCharacters_ShiftsToHistoryWithIt()
        Dim db = StartedDatabase.Create()
        ' Eight 17-character phrases joined by seven spaces make a 143-character remark, over the
        ' hundred the test name speaks of.
        Dim remark = String.Join(" ", Enumerable.Repeat("Lunch on weekdays", 8))
        db.Execute("insert into FI_MONTHLY_OFFER_TRANS (RecordID, Loc_code, Food_Ref_No, FOOD_NAME, Ref_Code, CustomerID, From_Dt, To_Dt, Amount, Rec_Amount, Remarks) values (1, '00002', 1, 'Lunch', 'R1', 0, @p0, @p1, 50, 0, @p2)", DateTime.Today, DateTime.Today.AddDays(30), remark)
        ' The XML names only the offer's RecordID and Food_Name; the remark reaches the history
        ' only from the stored row.
        Dim offer As New DataTable("FI_MONTHLY_OFFER_TRANS")
        offer.Columns.Add("RecordID", GetType(String))
        offer.Columns.Add("Food_Name", GetType(String))
        offer.Rows.Add("1", "Lunch")
        Dim ds As New DataSet("OFFER")
        ds.Tables.Add(offer)
        Dim message = ""
        Using answers As New ModalAnswerer
            Assert.True(Trans(db).M_Proc_Save_FI_MONTHLY_OFFER_TRANS("SHIFT_TO_HISTORY", "00002", ds.GetXml(), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message, 0), message)
        End Using
        ' The full remark must arrive in FI_MONTHLY_OFFER_TRANS_HS, and the live table must then
        ' be empty.
        Assert.Equal(remark, CStr(db.Scalar("select Remarks from FI_MONTHLY_OFFER_TRANS_HS where RecordID = 1")))
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_MONTHLY_OFFER_TRANS")))
    End Sub

    <Fact>
    Public Sub NewRefNo_FollowsTheLastNumber_KeepingItsWidthPrefixAndSuffix()
        Dim db = StartedDatabase.Create()
        ' Clearing RefNoRecord leaves exactly the four types inserted next, so type Q has no row
        ' at all.
        db.Execute("delete from RefNoRecord")
        For Each last In {({"P", "PI000099"}), ({"S", "SI999"}), ({"R", "RC-0009/A"}), ({"X", "OPENING"})}
            db.Execute("insert into RefNoRecord (Type, Last_No) values (@p0, @p1)", last(0), last(1))
        Next
        Trans(db)
        Using answers As New ModalAnswerer
            ' Worked cases: PI000099 becomes PI000100 at the same six-digit width; SI999 grows to
            ' SI1000; RC-0009/A keeps its RC- prefix and /A suffix; OPENING, with no digits, gets
            ' a 1 appended; an unknown type gives empty text.
            Assert.Equal("PI000100", PrisaTro.PrisaTro_General_Variables.GetNewRefNo("P"))
            Assert.Equal("SI1000", PrisaTro.PrisaTro_General_Variables.GetNewRefNo("S"))
            Assert.Equal("RC-0010/A", PrisaTro.PrisaTro_General_Variables.GetNewRefNo("R"))
            Assert.Equal("OPENING1", PrisaTro.PrisaTro_General_Variables.GetNewRefNo("X"))
            Assert.Equal("", PrisaTro.PrisaTro_General_Variables.GetNewRefNo("Q"))
            ' None of these lookups, not even the unknown type, may raise a message.
            Assert.Empty(answers.Told)
        End Using
    End Sub

    <Fact>
    Public Sub DayCashSummary_ShowsEachCashierSessionOfTheDay_WithItsCashAndTotal()
        Dim db = StartedDatabase.Create()
        db.Execute("insert into FI_USERMAST (User_ID, First_name, Job_Tile_ID, loc_code, Authorize_Code) values (2, 'Salma', 1, '00002', '4321')")
        Dim today = DateTime.Today
        ' Sessions 7 and 9 start today at 08:00 and 15:00; session 8 starts yesterday and must be
        ' left out.
        For Each session In {({7, today.AddHours(8)}), ({8, today.AddDays(-1).AddHours(8)}), ({9, today.AddHours(15)})}
            db.Execute("insert into FI_Cashier_IN_OUT_Log (Record_ID, User_ID, StationID, Cashier_IN_Datetime, Cashier_IN_Amount, LOC_CODE) values (@p0, 2, 1, @p1, 100, '00002')", session(0), session(1))
        Next
        ' Session 7 took 100 and 50 in cash (payment code 1) and 80 by card; session 8 was yesterday.
        Dim id = 0
        ' Each payment row is session, payment code and amount; id counts 1 to 4 and serves as
        ' both Payment_ID and Invoice_ID, and the session fills both log columns.
        For Each payment In {({7, 1, 100D}), ({7, 1, 50D}), ({7, 2, 80D}), ({8, 1, 999D})}
            id += 1
            db.Execute("insert into FI_Payment_SETTLED (Payment_ID, Invoice_ID, Cashier_log_ID, Record_ID_FI_Cashier_IN_OUT_Log, Payment_Code, FC_Amount_Tendered, Currency_Conversion, BC_Amount_Tendered, BC_AmountPaid, LOC_CODE) " &
                       "values (@p0, @p0, @p1, @p1, @p2, @p3, 1, @p3, @p3, '00002')", id, payment(0), payment(1), payment(2))
        Next
        Trans(db)
        ' Set after Trans, since the settings load refills M_Company_Data and would replace an
        ' earlier value.
        PrisaTro.PrisaTro_General_Variables.M_Company_Data.MCB = "LOCAL"
        Dim shown As List(Of String()) = Nothing
        Using answers As New ModalAnswerer, form As New PrisaTro.Frm_Day_Cash_Summary(True, "ADMIN", "", "MSSQL", db.Name, db.Server, "00002", "dd/MM/yyyy", 1)
            ' The callback returns False for any form but the report viewer; for the viewer it
            ' copies the fg1 grid as rows of text, header row first, then closes it so the click
            ' returns.
            answers.Answer = Function(f)
                                 If TypeOf f IsNot PrisaTro.Frm_Report_Viewer Then Return False
                                 shown = ModalAnswerer.Shown(ModalAnswerer.Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "fg1"))
                                 f.Close()
                                 Return True
                             End Function
            form.Show()
            ' DoEvents lets the shown form finish loading before its button is clicked.
            Application.DoEvents()
            ModalAnswerer.Find(Of Button)(form, "Cmd_MD_Sale_Summary").PerformClick()
            ' "rror" matches both "Error" and "error" in any message told.
            Assert.DoesNotContain(answers.Told, Function(t) t.Contains("not found") OrElse t.Contains("rror"))
        End Using
        Assert.NotNull(shown)
        Dim head = shown(0).ToList()
        ' Cells are picked by header name, so the grid's column order does not matter.
        Dim cells = Function(row As String()) String.Join("|", {"Process ID", "Cashier", "Cash Amount", "Total Amount"}.Select(Function(c) row(head.IndexOf(c))))
        ' Session 7: cash 100 + 50 = 150 and total 150 + 80 = 230; session 9 has no payments, so
        ' its cells are blank; session 8 is absent.
        Assert.Equal({"7|Salma|150.00|230.00", "9|Salma||"}, shown.Skip(1).Select(cells))
    End Sub

    <Fact>
    Public Sub DayCashSummary_PaymentSummary_OfALocationWithAnApostrophe_RunsItsQuery()
        Dim db = StartedDatabase.Create()
        ' The apostrophe in the location's name is what the payment summary's query must cope
        ' with.
        db.Execute("insert into FI_LOC_MASTER (LOC_CODE, LOC_SNAME, LOC_NAME, GROUP_YN, FOR_GRP_CD, LEVEL_TEXT) values ('00003', @p0, @p0, 'N', '00001', '00001/00003')", "Joe's")
        Trans(db)
        Dim mcb = PrisaTro.PrisaTro_General_Variables.M_Company_Data.MCB
        ' MCB is shared state, so its old value is kept and put back in Finally for the tests that
        ' follow.
        PrisaTro.PrisaTro_General_Variables.M_Company_Data.MCB = "SERVER"
        Try
            Using answers As New ModalAnswerer, form As New PrisaTro.Frm_Day_Cash_Summary(True, "ADMIN", "", "MSSQL", db.Name, db.Server, "00002", "dd/MM/yyyy", 1)
                answers.Answer = Function(f)
                                     ' The callback ticks column 1 of the row whose column 2 reads
                                     ' the apostrophe name, runs Cmd_Process and sets OK so the
                                     ' dialog closes as if confirmed.
                                     If TypeOf f IsNot PrisaTro.Frm_Selection_FI_LOC_MASTER Then Return False
                                     Dim grid = ModalAnswerer.Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "fg1")
                                     For r = 1 To grid.Rows.Count - 1
                                         If CStr(grid(r, 2)).Trim = "Joe's" Then grid(r, 1) = "1"
                                     Next
                                     ModalAnswerer.Find(Of Button)(f, "Cmd_Process").PerformClick()
                                     f.DialogResult = DialogResult.OK
                                     Return True
                                 End Function
                form.Show()
                Application.DoEvents()
                ModalAnswerer.Find(Of Button)(form, "Cmd_Payment_Summary").PerformClick()
                ' The expected sequence is one empty entry, joined as the selection form's name,
                ' then the not-found message: the query ran and found no payments, and no error
                ' text appears.
                Assert.Equal("Frm_Selection_FI_LOC_MASTER|Sorry Record not found.....!", String.Join("|", answers.Told.Select(Function(t) If(t = "", "Frm_Selection_FI_LOC_MASTER", t))))
            End Using
        Finally
            PrisaTro.PrisaTro_General_Variables.M_Company_Data.MCB = mcb
        End Try
    End Sub

    <Fact>
    Public Sub PaymentChange_IntoTwoPayments_SavesEachWithItsOwnIDAndTheOldRate()
        Dim db = StartedDatabase.Create()
        Dim paid = New DateTime(2026, 3, 5, 14, 30, 0)
        ' One payment of 100 for invoice 5 at a rate of 3.6725 under cashier log 40000 is what
        ' gets replaced.
        db.Execute("insert into FI_Payment_SETTLED (Payment_ID, Payment_Date, Entry_Date, Invoice_ID, Cashier_log_ID, Record_ID_FI_Cashier_IN_OUT_Log, Payment_Code, FC_Amount_Tendered, Currency_Conversion, BC_Amount_Tendered, BC_AmountPaid, LOC_CODE) " &
                   "values (41, @p0, @p0, 5, 40000, 40000, 1, 100, 3.6725, 100, 100, '00002')", paid)
        ' The counter is set to 41 to match the highest existing Payment_ID, so new payments
        ' continue from 42.
        db.Execute("delete from FI_PAYMENT_LAST_NO")
        db.Execute("insert into FI_PAYMENT_LAST_NO (LAST_NO) values (41)")
        Dim payments As New DataTable("Payment")
        payments.Columns.Add("Payment_Code", GetType(String))
        payments.Columns.Add("BC_AmountPaid", GetType(String))
        ' The new split is 60 under code 1 and 40 under code 2, summing to the old 100.
        payments.Rows.Add("1", "60")
        payments.Rows.Add("2", "40")
        Dim xml As New DataSet("PAYMENT")
        xml.Tables.Add(payments)
        Dim message = ""
        Using New ModalAnswerer
            Assert.True(Trans(db).M_Proc_Save_FI_Payment_CHANGE_AGAINST_INVOICE_ID("00002", 5, xml.GetXml(), message), message)
        End Using
        ' Only payments 42 and 43 may remain for invoice 5, so the old payment 41 is gone.
        Dim rows = db.Query("select Payment_ID, Payment_Code, BC_AmountPaid, Currency_Conversion, Cashier_log_ID, Payment_Date from FI_Payment_SETTLED where Invoice_ID = 5 order by Payment_ID")
        Assert.Equal({"42|1|60|3.6725|40000", "43|2|40|3.6725|40000"},
                     rows.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", CInt(r(0)), CInt(r(1)), CDbl(r(2)), CDbl(r(3)).ToString(Globalization.CultureInfo.InvariantCulture), CInt(r(4)))))
        ' Both new rows must keep the old payment's date rather than the time of the change.
        Assert.All(rows.Rows.Cast(Of DataRow)(), Sub(r) Assert.Equal(paid, CDate(r("Payment_Date"))))
        ' The counter ends at 43, one step per new payment.
        Assert.Equal(43, CInt(db.Scalar("select LAST_NO from FI_PAYMENT_LAST_NO")))
    End Sub

    <Fact>
    Public Sub NextStartUpdate_WithAnOpenCartOrder_KeepsTheCartTablesAndTheirRows()
        Dim db = TestDatabase.CreateFirstStarted()
        ' An open cart order for session S1 with one line, plus a finished one for S0, are the
        ' rows the update must keep.
        db.Execute("insert into FI_Sale_Invoice_Pend_From_Cart_End (Session_ID, Old_ref_no, Table_No) values ('S1', 0, 'T5')")
        db.Execute("insert into FI_Sale_Invoice_Pend_From_Cart_Start (Session_ID, item_id, Qty) values ('S1', 'T001', 2)")
        db.Execute("insert into FI_Sale_Invoice_Pend_From_Cart_End_DONE (Session_ID, Old_ref_no, Table_No) values ('S0', 7, 'T2')")
        Using New ModalAnswerer
            Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")
            ' Called with True, the update's effect is judged only by the three counts below.
            p.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)
        End Using
        Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_Sale_Invoice_Pend_From_Cart_End where Session_ID = 'S1'")))
        Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_Sale_Invoice_Pend_From_Cart_Start where Session_ID = 'S1'")))
        Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_Sale_Invoice_Pend_From_Cart_End_DONE where Session_ID = 'S0'")))
    End Sub

    <Fact>
    Public Sub DayProfitSummaryForAllLocations_ShowsOneRowADay_WithTheSalesOfEveryLocation()
        Dim db = StartedDatabase.Create()
        Dim today = DateTime.Today.AddHours(10)
        ' Two settled lines at two locations on the same day: 2 x 5.00 at 00002 and 1 x 8.00 at 00003.
        For Each line In {({1, "00002", 2D, 5D}), ({2, "00003", 1D, 8D})}
            ' Parameters bind in call order, so the tuple is passed reordered: ref, time,
            ' quantity, rate, then location; the rate fills both Rate and Rate_WOT.
            db.Execute("insert into FI_giisftr_SETTLED (REF_NO, Record_No, ITEM_CD, FTR_REF_DATE, QTY, Rate, Rate_WOT, Avg_Cost, LOC_CODE) values (@p0, 1, 'T001', @p1, @p2, @p3, @p3, 1, @p4)", line(0), today, line(2), line(3), line(1))
        Next
        Trans(db)
        ' As in the cash summary, MCB is set only after Trans has loaded the settings.
        PrisaTro.PrisaTro_General_Variables.M_Company_Data.MCB = "LOCAL"
        Dim shown As List(Of String()) = Nothing
        Using answers As New ModalAnswerer, form As New PrisaTro.Frm_Consumption_Details(True, "ADMIN", "", "MSSQL", db.Name, db.Server, "00002")
            answers.Answer = Function(f)
                                 If TypeOf f IsNot PrisaTro.Frm_Report_Viewer Then Return False
                                 shown = ModalAnswerer.Shown(ModalAnswerer.Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "fg1"))
                                 f.Close()
                                 Return True
                             End Function
            form.Show()
            Application.DoEvents()
            ModalAnswerer.Find(Of Button)(form, "Cmd_Day_Summary_All_Locations").PerformClick()
            Assert.DoesNotContain(answers.Told, Function(t) t.Contains("not found") OrElse t.Contains("rror"))
        End Using
        Assert.NotNull(shown)
        Dim head = shown(0).ToList()
        ' Exactly one row has a sale value, 2 x 5.00 + 1 x 8.00 = 18.00, so both locations fall
        ' into a single row for the day.
        Assert.Equal({"18.00"}, shown.Skip(1).Where(Function(r) r(head.IndexOf("SaleValueWithoutVAT")) <> "").Select(Function(r) r(head.IndexOf("SaleValueWithoutVAT"))))
    End Sub

    <Fact>
    Public Sub CorporateOutstandingWithInvoiceDetail_ListsEachCustomersTotalAfterItsOwnBills()
        Dim db = StartedDatabase.Create()
        Dim today = DateTime.Today.AddHours(10)
        For Each caller In {({11, "Amal"}), ({12, "Badr"})}
            ' @p0 fills both CallerIDNumber and CallerID, so each customer's number and id match.
            db.Execute("insert into FI_Caller_Master (CallerIDNumber, CallerID, FName) values (@p0, @p0, @p1)", caller(0), caller(1))
        Next
        ' One unsettled corporate bill each: 40.00 for Amal (11) and 25.00 for Badr (12).
        For Each head In {({1, 11, 40D}), ({2, 12, 25D})}
            ' OrderType 4 marks the bills as corporate; the amount and customer go in swapped
            ' relative to the tuple to match the column list.
            db.Execute("insert into FI_giishead (REF_NO, REF_DATE, Net_Amount, CustomerID, OrderType, LOC_CODE) values (@p0, @p1, @p2, @p3, 4, '00002')", head(0), today, head(2), head(1))
        Next
        Trans(db)
        Dim result = ""
        ' The customers are passed as one comma-separated text, "11,12", and the period as
        ' formatted text covering the whole day.
        Dim shown = New PrisaTro.Reports(True, "ADMIN", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "").Bill_Pending_For_Corporate_Customer(Format(today, "dd-MMM-yyyy 00:00"), Format(today, "dd-MMM-yyyy 23:59"), "11,12", "No", result)
        Assert.Equal("", result)
        ' Each customer's bill is followed by its own Total row, carrying the marker text in the
        ' first two columns and that customer's amount.
        Assert.Equal({"Amal|1|40", "**Total**|Total|40", "Badr|2|25", "**Total**|Total|25"},
                     shown.Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r("Customer").ToString().Trim(), r("Invoice No").ToString().Trim(), CDbl(r("Net Amount")))))
    End Sub

    <Fact>
    Public Sub SaleSummary_WithAPendingBill_AddsItToTheSelectedDatesSaleAmount()
        Dim db = StartedDatabase.Create()
        Dim today = DateTime.Today.AddHours(10)
        ' Settled today: 30.00 (A). Still pending today: 12.50 (D).
        db.Execute("insert into FI_giishead_SETTLED (REF_NO, REF_DATE, Net_Amount, Cashier_Settled_Date, Settle_DT, LOC_CODE) values (1, @p0, 30, @p0, @p0, '00002')", today)
        db.Execute("insert into FI_giishead (REF_NO, REF_DATE, Net_Amount, LOC_CODE) values (2, @p0, 12.5, '00002')", today)
        Trans(db)
        Dim result = ""
        Dim shown As DataSet
        Using New ModalAnswerer
            shown = New PrisaTro.Reports(True, "ADMIN", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "").Sale_Summary2(Format(today, "dd-MMM-yyyy 00:00"), Format(today, "dd-MMM-yyyy 23:59"), 0, "", False, "Cashier Date", result, False, False)
        End Using
        Assert.Equal({42.5}, shown.Tables(0).Rows.Cast(Of DataRow)().Where(Function(r) r("Type").ToString().StartsWith("Sale Amount for Selected Date(A+D)")).Select(Function(r) CDbl(r("Amount"))))
    End Sub

    <Fact>
    Public Sub ConsolidatedSummary_ForOneLocation_TakesOnlyThatLocationsDiscount()
        Dim db = StartedDatabase.Create()
        Dim today = DateTime.Today.AddHours(10)
        ' A sale group, which the item group summary needs.
        db.Execute("insert into FI_GRP_MASTER (GRP_CD, GRP_SNAME, GRP_NAME, GROUP_YN, FOR_GRP_CD, LEVEL_TEXT) values ('00009', 'Tea', 'Tea', 'N', '00001', '0000900001')")
        ' A tea bill settled today at each location: 5.00 off at 00002, 7.00 off at 00003.
        For Each head In {({1, "00002", 5}), ({2, "00003", 7})}
            ' Net_Amount is worked out in the insert as 100 less the discount, 95 at 00002 and 93
            ' at 00003.
            db.Execute("insert into FI_giishead_SETTLED (REF_NO, LOC_CODE, REF_DATE, Cashier_Settled_Date, Settle_DT, OrderType, PAX, Gross_Amount, Discount_Amount, Net_Amount) values (@p0, @p1, @p2, @p2, @p2, 1, 1, 100, @p3, 100 - @p3)", head(0), head(1), today, head(2))
            db.Execute("insert into FI_GIISFTR_SETTLED (REF_NO, LOC_CODE, Record_No, ITEM_CD, ITEM_DESC, QTY, RATE, RATE_WOT, RATE_WTT, TAX1, TAX1_RAMT, TAX2_RAMT, MC_AMT, SC_AMT, FTR_REF_DATE) values (@p0, @p1, 1, 'T001', 'Masala Tea', 1, 100, 100, 100, 0, 0, 0, 0, 0, @p2)", head(0), head(1), today)
        Next
        Trans(db)
        Dim result = ""
        Dim shown As DataSet
        Using New ModalAnswerer
            ' The location filter is passed as quoted SQL text, '00002', with the quotes part of
            ' the value.
            shown = New PrisaTro.Reports(True, "ADMIN", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "").Consolidated_Summary(Format(today, "dd-MMM-yyyy 00:00"), Format(today, "dd-MMM-yyyy 23:59:59"), 0, "'00002'", False, "Cashier Date", result, True, False)
        End Using
        Assert.True(shown IsNot Nothing, result)
        ' Every Discount Amount row must show -5, the 00002 discount, never the 7 from 00003 or
        ' their sum of 12.
        Assert.Equal({-5.0, -5.0, -5.0}, shown.Tables(0).Rows.Cast(Of DataRow)().Where(Function(r) r("Type").ToString().Trim() = "Discount Amount").Select(Function(r) CDbl(r("Value"))))
    End Sub

    <Fact>
    Public Sub DeliveryBillStatement_ShowsTheReport_AndKeepsTheSessionsLogin()
        Dim db = StartedDatabase.Create()
        Trans(db)
        PrisaTro.PrisaTro_General_Variables.M_Company_Data.MCB = "LOCAL"
        Dim viewer = False
        ' This form is given the real password and TestDatabase.User, and the check below reads
        ' the shared login afterward.
        Using answers As New ModalAnswerer, form As New PrisaTro.Frm_Sale_Summary(True, TestDatabase.User, TestDatabase.Password, "MSSQL", db.Name, db.Server, "00002", "dd/MM/yyyy hh:mm tt", 1, 1, TestDatabase.User)
            answers.Answer = Function(f)
                                 If TypeOf f IsNot PrisaTro.Frm_Report_Viewer Then Return False
                                 viewer = True
                                 f.Close()
                                 Return True
                             End Function
            form.Show()
            Application.DoEvents()
            ModalAnswerer.Find(Of Button)(form, "Cmd_Delivery_Bill_Statement").PerformClick()
        End Using
        ' The viewer having opened shows the statement produced its report.
        Assert.True(viewer)
        ' The statement's reads ran as the logged-in user, who is still the one reports log in as.
        Assert.Equal(TestDatabase.User, PrisaTro.PrisaTro_General_Variables.M_SQL_User)
    End Sub

    <Fact>
    Public Sub CombineInvoice_MovedLine_KeepsItsUserAndStation()
        Dim db = StartedDatabase.Create()
        db.Execute("update FI_Company_MASTER set TAX_Country = @p0, Rate_Decimal = 2", "U.A.E.")
        Item(db, "T001", "Masala Tea", 1, "Exclusive")
        Item(db, "C001", "Cold Coffee", 2, "Exclusive")
        Dim message = ""
        Dim invoice As Long = 0
        Using answers As New ModalAnswerer
            Assert.True(Trans(db).M_Proc_Save_INVOICE(0, "00002", Bill("0", {"T001", "Masala Tea", "1", "100"}), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message, invoice), message)
            ' The coffee becomes bill 2; the invoice variable is simply overwritten, as only the
            ' fixed numbers 1 and 2 are used later.
            Assert.True(Trans(db).M_Proc_Save_INVOICE(0, "00002", Bill("0", {"C001", "Cold Coffee", "1", "50"}), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message, invoice), message)
            ' The tea was taken by user 7 at station 3.
            db.Execute("update FI_GIISFTR set userID = 7, StationID = 3 where REF_NO = 1")
            ' Bill 1's tea is moved into bill 2, and the combining user and station passed here, 1
            ' and STATION1, differ from the tea's 7 and 3.
            Assert.True(Trans(db).M_Proc_Save_Combine_INVOICE("T5", 1, 2, "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", 1, "STATION1", 1, "ADMIN", "", message), message)
        End Using
        Dim moved = db.Query("select userID, StationID from FI_GIISFTR where REF_NO = 2 and ITEM_CD = 'T001'")
        Assert.Equal(1, moved.Rows.Count)
        ' The moved line keeps 7 and 3, not the combining user's values.
        Assert.Equal(7, CInt(moved.Rows(0)("userID")))
        Assert.Equal(3, CInt(moved.Rows(0)("StationID")))
    End Sub

    <Fact>
    Public Sub ServiceProvider_FirstOfItsLocation_GetsNumberOne()
        Dim db = StartedDatabase.Create()
        ' Emptying the table makes this the location's first provider.
        db.Execute("delete from FI_Service_Provider")
        Dim row As New DataTable("FI_Service_Provider")
        For Each column In {"First_name", "Middle_name", "Last_name", "Mobile_No", "loc_code", "Active_InActive", "Comm_Per"}
            row.Columns.Add(column, GetType(String))
        Next
        ' Values go by position against the column list: names, mobile, location "00002", Active
        ' and a zero commission.
        row.Rows.Add("Asha", "", "", "0501112222", "00002", "Active", "0")
        Dim ds As New DataSet("DS")
        ds.Tables.Add(row)
        Dim message = ""
        Using answers As New ModalAnswerer
            Assert.True(Trans(db).M_Proc_Save_FI_Service_Provider("ADD", "00002", ds.GetXml(), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message), message)
        End Using
        ' The save assigns the ID itself; the XML carries none.
        Assert.Equal(1, CInt(db.Scalar("select Service_Provider_ID from FI_Service_Provider where First_name = 'Asha'")))
    End Sub

    <Fact>
    Public Sub ServiceProviderSummary_TwoProvidersOfOneFirstName_ListsEachWithItsOwnCommission()
        Dim db = StartedDatabase.Create()
        Dim today = DateTime.Today.AddHours(10)
        db.Execute("delete from FI_Service_Provider")
        ' Two providers called Asha: number 1 takes 10%, number 2 takes 20%. Each served one bill.
        For Each provider In {({1, 10, 100}), ({2, 20, 50})}
            ' Both providers share one first name, so only their IDs, 1 and 2, tell them apart.
            db.Execute("insert into FI_Service_Provider (loc_code, Service_Provider_ID, First_name, Comm_Per) values ('00002', @p0, 'Asha', @p1)", provider(0), provider(1))
            db.Execute("insert into FI_giishead_SETTLED (REF_NO, LOC_CODE, REF_DATE, Gross_Amount, Discount_Amount, Tax_Amount) values (@p0, '00002', @p1, @p2, 0, 0)", provider(0), today, provider(2))
            db.Execute("insert into FI_GIISFTR_SETTLED (REF_NO, LOC_CODE, Record_No, ITEM_CD, ITEM_DESC, QTY, RATE, Rate_WOT, FTR_REF_DATE, Tax_Price_Mode, Service_Provider_ID) values (@p0, '00002', 1, 'T001', 'Hair Cut', 1, @p1, @p1, @p2, 'Inclusive', @p0)", provider(0), provider(2), today)
            ' Each provider's bill is settled by one payment of its full amount, 100 or 50.
            db.Execute("insert into FI_Payment_SETTLED (LOC_CODE, Payment_ID, Payment_Date, Cashier_log_ID, Invoice_ID, Payment_Code, FC_Amount_Tendered, Currency_Conversion, BC_Amount_Tendered, BC_AmountPaid) values ('00002', @p0, @p1, 1, @p0, 1, @p2, 1, @p2, @p2)", provider(0), today, provider(2))
        Next
        Dim result = ""
        Dim shown = New PrisaTro.Reports(True, "ADMIN", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "").ServiceProvider_Summary(Format(today, "dd-MMM-yyyy 00:00"), Format(today, "dd-MMM-yyyy 23:59"), False, result, 2)
        ' The pairs are sorted as text, so "100|10" comes before "50|20"; each must keep its own
        ' commission, not both taking one.
        Assert.Equal({"100|10", "50|20"}, shown.Tables(0).Rows.Cast(Of DataRow)().Where(Function(r) r("Service Provided").ToString().Trim() = "Asha").Select(Function(r) CDbl(r("TotalValue")) & "|" & CDbl(r("CommPer"))).OrderBy(Function(t) t))
    End Sub

    <Fact>
    Public Sub WeekDayTotals_CountEveryBillSettledThatDay_FromMidnightToItsLastMinute()
        Dim db = StartedDatabase.Create()
        Dim yesterday = DateTime.Today.AddDays(-1)
        ' Two bills settled yesterday: 10.00 at midnight and 20.00 half a minute before the day ends.
        db.Execute("insert into FI_giishead_SETTLED (REF_NO, LOC_CODE, Cashier_Settled_Date, INV_Amount_WT_TAX) values (1, '00002', @p0, 10)", yesterday)
        ' 86370 seconds after midnight is 23:59:30, inside the same day as the first bill.
        db.Execute("insert into FI_giishead_SETTLED (REF_NO, LOC_CODE, Cashier_Settled_Date, INV_Amount_WT_TAX) values (2, '00002', @p0, 20)", yesterday.AddSeconds(86370))
        Dim days As Short = 7
        Dim message = ""
        Dim week = New PrisaTro.Reports(True, "ADMIN", "", "MSSQL", db.Name, db.Server, TestDatabase.User, TestDatabase.Password).WeekDayTotalOrders(True, "ADMIN", "", "MSSQL", db.Name, db.Server, TestDatabase.User, TestDatabase.Password, days, message)
        Assert.True(week IsNot Nothing, message)
        ' The first row's Amount must be 10 + 20 = 30, counting both ends of the day.
        Assert.Equal(30.0, CDbl(week.Tables(0).Rows(0)("Amount")))
    End Sub

    <Fact>
    Public Sub PaymentModule_OnADatabaseWithoutThePaymentTables_MakesThemAndTheirCounter()
        ' TestDatabase.Create is used here, not the started database, and the payment tables are
        ' then dropped.
        Dim db = TestDatabase.Create()
        ' A SQL Server database that has no payment tables yet: the script's copies are taken out.
        db.Execute("drop table FI_Payment")
        db.Execute("drop table FI_PAYMENT_LAST_NO")
        Using New ModalAnswerer
            Call New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "").Update_Payment_Module()
        End Using
        ' The update makes the counter row starting at 0 and leaves both payment tables empty.
        Assert.Equal(0, CInt(db.Scalar("select LAST_NO from FI_PAYMENT_LAST_NO")))
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_Payment")))
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_Payment_SETTLED")))
    End Sub

    <Fact>
    Public Sub PaymentModule_OnAnOlderCardDiscountTable_GivesItsHistoryTheNewColumnsToo()
        Dim db = TestDatabase.Create()
        ' The card discount table as an older version made it, before the invoice date, payment
        ' reference and card code columns.
        db.Execute("create table Fi_Payment_Card_Discount_Trans (loc_code varchar(50) not null, Invoice_No int, CashierIn_date datetime, Card_Name varchar(70), Disc_Amt decimal(18,3))")
        Using New ModalAnswerer
            Call New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "").Update_Payment_Module()
        End Using
        ' The count names all three new columns, so it only runs if the history table has them;
        ' zero rows are expected since nothing was copied.
        Assert.Equal(0, CInt(db.Scalar("select count(*) from Fi_Payment_Card_Discount_Trans_HS where Invoice_Date is not null or Payment_ID_Ref_no is not null or Card_Code is not null")))
    End Sub

    <Fact>
    Public Sub DeleteAllTransactions_TwiceInOneMinute_KeepsTheLinesItCouldNotCopy()
        Dim db = StartedDatabase.Create()
        Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")
        ' Both runs fall in one minute, so the second finds its backup tables already made.
        If Now.Second > 45 Then Threading.Thread.Sleep((61 - Now.Second) * 1000)
        Using answers As New ModalAnswerer
            p.M_Proc_Delete_All_Transactions(True)
            ' The line is added between the runs, so only the second run has it to copy.
            db.Execute("insert into FI_giisftr (REF_NO, Record_No, ITEM_CD, QTY, Rate) values (1, 1, 'T001', 1, 5)")
            p.M_Proc_Delete_All_Transactions(True)
            ' The copy's failure is told, as a failed delete is.
            Assert.Contains(answers.Told, Function(t) t.Contains("There is already an object named 'FI_GIISFTR_"))
        End Using
        ' The line is still there after the second run, so a failed copy keeps it from being
        ' deleted.
        Assert.Equal(1, CInt(db.Scalar("select count(*) from FI_giisftr where REF_NO = 1")))
    End Sub

End Class
