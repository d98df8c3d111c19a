Imports System.Data
Imports System.IO
Imports System.Reflection
Imports VelriTia
Imports Xunit

''' <summary>
''' 003's session and sale jobs against a fresh database as the program's first start leaves it:
''' logging in and loading the company, posting the template's invoice, and the saves that are
''' refused or fail part way, which must leave nothing written.
''' </summary>
Public Class VelriTiaSaleTests

    Private Const Cashier As String = "CASHIER"
    Private Const CashierPassword As String = "secret"

    ''' <summary>A fresh database with the masters the template's invoice names beyond the schema's
    ''' base rows (cost centre MAIN, branch COMMON, sale executive Default, the account Cash Sales,
    ''' the automatic sale numbering): the cashier, the other parties and their accounts, location
    ''' SHOP and its six items with ten of each in stock.</summary>
    Private Shared Function SaleDatabase() As TestDatabase
        Dim db = TestDatabase.CreateFirstStarted()
        db.Execute("insert into usermast (user_name, PASS_WORD, user_desc, Discount_PassWord_Required, Sale_Price_Right) values (@p0, @p1, @p2, @p3, @p4)", Cashier, CashierPassword, "Cashier", "Yes", "No")
        For Each party In {({"00101", "Sample Trading Co.", "C"}), ({"00001", "Cash in hand", "B"})}
            db.Execute("insert into ptmast (party_cd, party_nm, acc_type, Active_InActive) values (@p0, @p1, @p2, @p3)", party(0), party(1), party(2), "A")
            db.Execute("insert into acccodemast (acc_code, acc_code_desc, OP_BAL_VAL, DEBIT_MM_VAL, CREDIT_MM_VAL, CL_BAL_VAL) values (@p0, @p1, @p2, @p2, @p2, @p2)", party(0), party(1), 0D)
        Next
        db.Execute("insert into loc_master (loc_code, loc_sname, loc_name, GROUP_YN, FOR_GRP_CD) values (@p0, @p1, @p2, @p3, @p4)", "00003", "SHOP", "SHOP", "N", "00001")
        For i = 1 To 6
            Dim item = "Z00000000" & i
            db.Execute("insert into itmmast (item_cd, item_desc, unit, grp_cd, AVG_COST, cl_stk, Active_InActive, Inv_NonInv) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", item, "ITEM " & i, "Pkt", "00001", 1D, 10D, "A", "I")
            db.Execute("insert into TBL_STKITEMS (ITEM_CD, LOC_CODE, CL_STK, AVG_COST) values (@p0, @p1, @p2, @p3)", item, "00003", 10D, 1D)
        Next
        Return db
    End Function

    Private Shared Function Session(ByVal db As TestDatabase, Optional ByVal password As String = CashierPassword) As Transactions
        Return New Transactions(Cashier, password, "SQL", db.Name, db.Server, TestDatabase.User, TestDatabase.Password)
    End Function

    ''' <summary>The template's invoice (six lines of Z000000001…6 at SHOP) as its XML, after
    ''' <paramref name="change"/> has edited its data set.</summary>
    Private Shared Function TemplateSale(ByVal session As Transactions, Optional ByVal change As Action(Of DataSet) = Nothing) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "sale-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Dim ds As DataSet = Nothing
            Dim xml = session.M_Proc_Sale_Transaction_XML_Template("", "", True, Path.Combine(folder, "sale.xml"), Path.Combine(folder, "sale.xsd"), ds, "")
            If change Is Nothing Then Return xml
            change(ds)
            Return ds.GetXml()
        Finally
            Directory.Delete(folder, True)
        End Try
    End Function

    Private Shared Function Post(ByVal session As Transactions, ByVal xml As String, ByRef invoice As String, ByRef message As String) As Boolean
        invoice = ""
        message = ""
        Return session.M_Proc_Transactions_Sale("ADD", xml, "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", invoice, message)
    End Function

    Private Shared Function ModuleField(ByVal name As String) As Object
        Return GetType(Transactions).Assembly.GetType("VelriTia.GalriNexVariables").GetField(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
    End Function

    ''' <summary>What a save may touch, to compare before and after a save that must not happen.</summary>
    Private Shared Function Snapshot(ByVal db As TestDatabase) As String
        Return String.Join("|",
            db.Scalar("select count(*) from d_giishead"), db.Scalar("select count(*) from D_GIISFTR"),
            db.Scalar("select count(*) from GIISHEAD"), db.Scalar("select count(*) from GIISFTR"),
            db.Scalar("select count(*) from Account_Transactions"), db.Scalar("select count(*) from ReceiptAllocation"),
            db.Scalar("select Last_No from RefNoRecord where Type = @p0", "S"),
            db.Scalar("select sum(CL_STK) from TBL_STKITEMS"), db.Scalar("select sum(CL_BAL_VAL) from acccodemast"))
    End Function

    <Fact>
    Public Sub Login_LoadsTheCompanyAndTheUsersRights()
        Dim db = SaleDatabase()
        Dim s = Session(db)

        Assert.True(s.CompanyMast_Into_Memory())
        Assert.True(CBool(ModuleField("M_User_Login_Status_Succeed")))
        ' usermast gives the cashier no right to change sale prices and asks a password for discounts.
        Assert.False(CBool(ModuleField("M_User_Sale_Price_Right")))
        Assert.True(CBool(ModuleField("M_User_Discount_Password_Required")))
        ' The company row sets the accounting period that dates are checked against.
        Dim message = ""
        Assert.True(s.Check_Account_Period_Date(#6/15/2027#, "", message))
        Assert.False(s.Check_Account_Period_Date(#6/15/2015#, "", message))
        Assert.Contains("is out Of current account year", message)
    End Sub

    <Fact>
    Public Sub WrongPassword_IsRefused_AndTheSessionPostsNothing()
        Dim db = SaleDatabase()
        Dim s = Session(db, "wrong")
        Dim invoice = "", message = ""

        Assert.False(Post(s, TemplateSale(s), invoice, message))
        Assert.Contains("Invalid Password", message)
        Assert.Equal(0, CInt(db.Scalar("select count(*) from GIISHEAD")))
    End Sub

    <Fact>
    Public Sub TemplateSale_PostsAnInvoice_ThatReadsBackWithItsLines()
        Dim db = SaleDatabase()
        Dim s = Session(db)
        Dim invoice = "", message = ""

        Assert.True(Post(s, TemplateSale(s), invoice, message), message)
        Assert.Equal("SI000001", invoice)

        Dim head = db.Query("select REF_NO, TTYPE_CD, PARTY_CD, DEBIT_CREDIT_TO, TOTAL_VALUE from GIISHEAD where REF_NO = @p0", invoice)
        Assert.Equal(1, head.Rows.Count)
        Assert.Equal("S", CStr(head.Rows(0)("TTYPE_CD")).Trim())
        Assert.Equal("00101", CStr(head.Rows(0)("PARTY_CD")).Trim())
        Assert.Equal("00043", CStr(head.Rows(0)("DEBIT_CREDIT_TO")).Trim())
        Assert.Equal(500D, Convert.ToDecimal(head.Rows(0)("TOTAL_VALUE")))
        Dim lines = db.Query("select ITEM_CD, QTY, RATE from GIISFTR where REF_NO = @p0 order by RECORD_NO", invoice)
        Assert.Equal(6, lines.Rows.Count)
        Assert.Equal("Z000000001", CStr(lines.Rows(0)("ITEM_CD")).Trim())
        Assert.Equal(1D, Convert.ToDecimal(lines.Rows(0)("QTY")))
        Assert.Equal(5.1D, Convert.ToDecimal(lines.Rows(5)("RATE")))
        ' One of each item left the shop, and the numbering moved on.
        Assert.Equal(9D, Convert.ToDecimal(db.Scalar("select CL_STK from TBL_STKITEMS where ITEM_CD = @p0", "Z000000001")))
        Assert.Equal("SI000001", CStr(db.Scalar("select Last_No from RefNoRecord where Type = @p0", "S")).Trim())
    End Sub

    <Fact>
    Public Sub Sale_WithBlankLoyaltyPoints_PostsWithZeroPoints()
        Dim db = SaleDatabase()
        Dim s = Session(db)
        Dim invoice = "", message = ""

        Dim xml = TemplateSale(s).Replace("<Loyalty_Points_H>0</Loyalty_Points_H>", "<Loyalty_Points_H />")
        Assert.True(Post(s, xml, invoice, message), message)
        Assert.Equal(0D, Convert.ToDecimal(db.Scalar("select Loyalty_Points_H from d_giishead where REF_NO = @p0", invoice)))
    End Sub

    <Fact>
    Public Sub Sale_ForAnUnknownParty_IsRefused_AndWritesNothing()
        Dim db = SaleDatabase()
        Dim s = Session(db)
        Dim before = Snapshot(db)
        Dim invoice = "", message = ""

        Dim xml = TemplateSale(s, Sub(ds) ds.Tables("SALE_HEADER").Rows(0)("PARTY_NM") = "Nobody Ltd.")
        Assert.False(Post(s, xml, invoice, message))
        Assert.Contains("Party Name  : Nobody Ltd. not found", message)
        Assert.Equal(before, Snapshot(db))
    End Sub

    <Fact>
    Public Sub Sale_WhoseLastLineHasNoStockRecord_RollsBackTheLinesBeforeIt()
        Dim db = SaleDatabase()
        Dim s = Session(db)
        db.Execute("delete from TBL_STKITEMS where ITEM_CD = @p0", "Z000000006")
        Dim before = Snapshot(db)
        Dim invoice = "", message = ""

        Assert.False(Post(s, TemplateSale(s), invoice, message))
        Assert.Contains("Item Code : Z000000006 and location name : SHOP not available", message)
        Assert.Equal(before, Snapshot(db))
    End Sub

    <Fact>
    Public Sub Sale_WhoseHistoryInsertFails_RollsBackEverythingBeforeIt()
        Dim db = SaleDatabase()
        Dim s = Session(db)
        ' The lines' history is written last of all, after the header, lines, stock and accounts.
        db.Execute("drop table GIISFTR_HS")
        Dim before = Snapshot(db)
        Dim invoice = "", message = ""

        Assert.False(Post(s, TemplateSale(s), invoice, message))
        Assert.Contains("Error at Insert_InTo_History_Detail", message)
        Assert.Equal(before, Snapshot(db))
    End Sub

    ''' <summary>A sale in a foreign currency stores its total in the company's currency as the
    ''' total times the conversion factor.</summary>
    <Fact>
    Public Sub Sale_InAForeignCurrency_StoresItsTotalConvertedToTheBasicCurrency()
        Dim db = SaleDatabase()
        Dim s = Session(db)
        Dim invoice = "", message = ""

        Dim xml = TemplateSale(s, Sub(ds)
                                      ds.Tables("SALE_HEADER").Rows(0)("CURRENCY_SHORT_NAME") = "USD"
                                      ds.Tables("SALE_HEADER").Rows(0)("CURR_CONV_FAC") = 3.5D
                                  End Sub)
        Assert.True(Post(s, xml, invoice, message), message)
        Dim head = db.Query("select TOTAL_VALUE, Total_Value_Basic_Currency from GIISHEAD where REF_NO = @p0", invoice)
        Assert.Equal(500D, Convert.ToDecimal(head.Rows(0)("TOTAL_VALUE")))
        Assert.Equal(1750D, Convert.ToDecimal(head.Rows(0)("Total_Value_Basic_Currency")))
    End Sub

    ''' <summary>A socket login (RQ_LOGIN) of a user whose stored password is blank checks the
    ''' password as for any other user: only a blank one lets that user in.</summary>
    <Fact>
    Public Sub SocketLogin_OfAUserWithABlankPassword_RefusesAnyOtherPassword()
        Dim db = SaleDatabase()
        db.Execute("insert into SockRequestMaster (Request) values (@p0)", "RQ_LOGIN")
        Dim s = Session(db)
        Dim login = Function(user As String, password As String) As String
                        Dim result = ""
                        s.M_Proc_WinSocket_Action("RQ_LOGIN", user, "PDT", "PDT1", result, Nothing, "<DS><SOCK_DATA><USER_NAME>" & user & "</USER_NAME><PASSWORD>" & password & "</PASSWORD></SOCK_DATA></DS>")
                        Return CStr(s.M_Proc_XML_TO_DataSet(result).Tables(0).Rows(0)("Result"))
                    End Function

        Assert.Equal("1", login("Administrator", ""))
        Assert.Equal("0", login("Administrator", "anything"))
        Assert.Equal("1", login(Cashier, CashierPassword))
        Assert.Equal("0", login(Cashier, "wrong"))
    End Sub

    ''' <summary>A menu item linked to a stock item whose bill of materials has a sub-assembly: the
    ''' base ingredient's consumption is its quantity in the sub-assembly times the sub-assembly's
    ''' quantity in the stock item.</summary>
    <Fact>
    Public Sub Consumption_OfATwoLevelBillOfMaterials_MultipliesThroughTheLevels()
        Dim db = SaleDatabase()
        db.Execute("alter table Bommast add qty decimal(18,5)")
        db.Execute("alter table FI_ITMMAST add food_dept_code int")
        db.Execute("insert into FI_ITMMAST_LINK_IXBEVO_ITMMAST (ITEM_CD, IXBEVO_ITEM_CD, CONVERSION_FACTOR, Deduct_BOM_Y_N) values ('M1', 'R1', 1, 'Y')")
        ' R1 takes 2 of the sub-assembly S1; S1 takes 3 of the ingredient L1.
        db.Execute("insert into Bommast (for_item, item_cd, qty, std_qty) values ('R1', 'S1', 2, 1)")
        db.Execute("insert into Bommast (for_item, item_cd, qty, std_qty) values ('S1', 'L1', 3, 1)")
        db.Execute("insert into FI_GIISFTR (REF_NO, Record_No, ITEM_CD, ItemID, QTY, UNIT, Rate, FTR_REF_DATE, KOTNO, loc_code) values (1, 1, 'M1', 0, 1, 'Pcs', 10, @p0, 1, '00003')", DateTime.Today)
        Dim s = Session(db)
        Assert.True(s.CompanyMast_Into_Memory())
        Dim result As DataSet = Nothing
        Dim message = ""
        Dim tables() As String = Nothing
        Assert.True(s.FI_FoodItems_Consumption_Process_Calculation("00003", Nothing, result, message, "", False, 1, tables, False), message)
        Assert.Equal(6D, Convert.ToDecimal(db.Scalar("select Qty from " & tables(3) & " where item_cd = 'L1'")))
    End Sub

    ''' <summary>An ingredient that two recipes use with different standard quantities: its
    ''' consumption is divided by the standard quantity of the recipe it is used in, not the other's,
    ''' and its row keeps the menu item's food department.</summary>
    <Fact>
    Public Sub Consumption_OfAnIngredientInTwoRecipes_TakesItsOwnRecipesStdQty()
        Dim db = SaleDatabase()
        db.Execute("alter table Bommast add qty decimal(18,5)")
        db.Execute("alter table FI_ITMMAST add food_dept_code int, itemid int")
        db.Execute("insert into FI_ITMMAST (ITEM_CD, itemid, food_dept_code) values ('M1', 0, 7)")
        db.Execute("insert into FI_ITMMAST_LINK_IXBEVO_ITMMAST (ITEM_CD, IXBEVO_ITEM_CD, CONVERSION_FACTOR, Deduct_BOM_Y_N) values ('M1', 'R1', 1, 'Y')")
        ' The sub-assembly S2, not on this bill, takes L1 with a standard quantity of 4.
        db.Execute("insert into Bommast (for_item, item_cd, qty, std_qty) values ('S2', 'L1', 1, 4)")
        db.Execute("insert into Bommast (for_item, item_cd, qty, std_qty) values ('R1', 'S1', 2, 1)")
        db.Execute("insert into Bommast (for_item, item_cd, qty, std_qty) values ('S1', 'L1', 3, 1)")
        db.Execute("insert into FI_GIISFTR (REF_NO, Record_No, ITEM_CD, ItemID, QTY, UNIT, Rate, FTR_REF_DATE, KOTNO, loc_code) values (1, 1, 'M1', 0, 1, 'Pcs', 10, @p0, 1, '00003')", DateTime.Today)
        Dim s = Session(db)
        Assert.True(s.CompanyMast_Into_Memory())
        Dim result As DataSet = Nothing
        Dim message = ""
        Dim tables() As String = Nothing
        Assert.True(s.FI_FoodItems_Consumption_Process_Calculation("00003", Nothing, result, message, "", False, 1, tables, False), message)
        Assert.Equal(6D, Convert.ToDecimal(db.Scalar("select Qty from " & tables(3) & " where item_cd = 'L1'")))
        Assert.Equal(7, Convert.ToInt32(db.Scalar("select Food_Dept_Code from " & tables(3) & " where item_cd = 'L1'")))
    End Sub

    ''' <summary>Recalculating closing stock sets the receipt and issue values afresh: an item with
    ''' no receipts or issues left keeps no value from an earlier run.</summary>
    <Fact>
    Public Sub RecalculatedClosingStock_OfAnItemWithNoMovements_HasNoReceiptOrIssueValue()
        Dim db = SaleDatabase()
        db.Execute("update TBL_STKITEMS set OP_STOCK = 10, GI_QTY_MM = 2, GI_VAL_MM = 25, IS_QTY_MM = 1, IS_VAL_MM = 12 where ITEM_CD = @p0", "Z000000001")
        db.Execute("update itmmast set GI_QTY_MM = 2, GI_VAL_MM = 25, IS_QTY_MM = 1, IS_VAL_MM = 12 where ITEM_CD = @p0", "Z000000001")

        Assert.True(Session(db).Multi_ReCalcClosingStock(""))
        Dim stk = db.Query("select GI_QTY_MM, GI_VAL_MM, IS_QTY_MM, IS_VAL_MM, CL_STK from TBL_STKITEMS where ITEM_CD = @p0", "Z000000001")
        Assert.Equal("0|0|0|0|10", String.Join("|", stk.Rows(0).ItemArray.Select(Function(v) Convert.ToDecimal(v).ToString("0.###", Globalization.CultureInfo.InvariantCulture))))
        Dim itm = db.Query("select GI_VAL_MM, IS_VAL_MM from itmmast where ITEM_CD = @p0", "Z000000001")
        Assert.Equal(0D, Convert.ToDecimal(itm.Rows(0)("GI_VAL_MM")))
        Assert.Equal(0D, Convert.ToDecimal(itm.Rows(0)("IS_VAL_MM")))
    End Sub

    ''' <summary>Company parameters saved from an XML that gives only some of them: those given are
    ''' stored, the others are left alone.</summary>
    <Fact>
    Public Sub CompanyPara_OfSomeParameters_StoresThoseGiven()
        Dim db = SaleDatabase()
        db.Execute("delete from CompanyPara where Para_No between 1000 and 1004")
        Dim s = Session(db)
        Dim message = ""

        Assert.True(s.M_Proc_Transactions_CompanyPara(Cashier, "<DS><CompanyPara><para_no>1000</para_no><para_set>Retail</para_set><Remark>O'Neil</Remark></CompanyPara><CompanyPara><para_no>1003</para_no><para_set>Yes</para_set><Remark /></CompanyPara></DS>", message), message)
        Dim rows = db.Query("select Para_No, para_Desc, PARA_SET, Remark from CompanyPara where Para_No between 1000 and 1004 order by Para_No")
        Assert.Equal(2, rows.Rows.Count)
        Assert.Equal(1000, Convert.ToInt32(rows.Rows(0)("Para_No")))
        Assert.Equal("Sale Price 1 Caption", CStr(rows.Rows(0)("para_Desc")))
        Assert.Equal("Retail", CStr(rows.Rows(0)("PARA_SET")))
        Assert.Equal("O'Neil", CStr(rows.Rows(0)("Remark")))
        Assert.Equal(1003, Convert.ToInt32(rows.Rows(1)("Para_No")))
        Assert.Equal("Yes", CStr(rows.Rows(1)("PARA_SET")))
    End Sub

    Private Shared Function GroupXml(ByVal shortName As String, ByVal underGroup As String) As String
        Return "<DS><GRP_MASTER><GRP_CD /><GRP_SNAME>" & shortName & "</GRP_SNAME><GRP_NAME>" & shortName & " Goods</GRP_NAME><GROUP_YN>N</GROUP_YN><FOR_GRP_CD>" & underGroup & "</FOR_GRP_CD>" &
               "<Export_To_Zen_Cart>N</Export_To_Zen_Cart><Customer_Profit_Percentage>0</Customer_Profit_Percentage><Delear_Profit_Percentage>0</Delear_Profit_Percentage></GRP_MASTER></DS>"
    End Function

    ''' <summary>A group added under a group that does not exist is refused with its message, as
    ''' a failed save, and the session then saves the next group as usual.</summary>
    <Fact>
    Public Sub GroupAdd_UnderAnUnknownGroup_IsRefused_AndTheNextAddIsSaved()
        Dim db = SaleDatabase()
        db.Execute("delete from GRP_MASTER")
        db.Execute("insert into GRP_MASTER (GRP_CD, GRP_SNAME, GRP_NAME, GROUP_YN, FOR_GRP_CD, LEVEL_TEXT) values (@p0, @p1, @p1, @p2, @p0, @p0)", "00001", "ALL", "Y")
        Dim s = Session(db)
        Dim message = ""

        Assert.False(s.M_Proc_Transaction_Grp_Master(GroupXml("DRY", "00009"), "ADD", message))
        Assert.Contains("Uner Group Code not found", message)
        Assert.True(s.M_Proc_Transaction_Grp_Master(GroupXml("DRY", "00001"), "ADD", message), message)
        Assert.Equal("0000100002", CStr(db.Scalar("select LEVEL_TEXT from GRP_MASTER where GRP_SNAME = @p0", "DRY")).Trim())
    End Sub

    ''' <summary>A party added when the next codes for its first letter are already accounts
    ''' (system ones, which the highest-code search skips) takes the first free code after them.</summary>
    <Fact>
    Public Sub PartyAdd_WhoseNextCodesAreTaken_TakesTheFirstFreeCode()
        Dim db = SaleDatabase()
        For Each code In {"Q0001", "Q0002", "Q0003", "Q0004"}
            db.Execute("insert into acccodemast (acc_code, acc_code_desc, OP_BAL_VAL, ORIGINAL_SYSTEM_AC) values (@p0, @p1, 0, @p2)", code, "Account " & code, If(code > "Q0002", "Y", Nothing))
        Next
        Dim s = Session(db)
        Dim message = ""

        Assert.True(SaveParty(s, "ADD", PartyData(s), "POS", message), message)
        Assert.Equal("Q0005", CStr(db.Scalar("select party_cd from ptmast where party_nm = @p0", "Quill Traders")).Trim())
    End Sub

    ''' <summary>The party template's data set with one party, Quill Traders of Dubai, a creditor
    ''' under account 00023, its other text columns blank and its numbers 0.</summary>
    Private Shared Function PartyData(ByVal s As Transactions) As DataSet
        Dim folder = Path.Combine(Path.GetTempPath(), "party-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim ds As DataSet = Nothing
        Try
            s.M_Proc_PtMast_DataSet("", "", False, Path.Combine(folder, "party.xml"), Path.Combine(folder, "party.xsd"), ds)
        Finally
            Directory.Delete(folder, True)
        End Try
        Dim row = ds.Tables(0).NewRow()
        For Each c As DataColumn In ds.Tables(0).Columns
            If c.DataType Is GetType(String) Then row(c) = ""
        Next
        row("party_nm") = "Quill Traders"
        row("FOR_ACC_CODE") = "00023"
        row("CITY") = "Dubai"
        row("COUNTRY") = "UAE"
        row("acc_type") = "CREDITOR"
        row("Active_InActive") = "A"
        For Each c In {"payterm_cd", "op_val", "Due_Period_Days", "Credit_Limit", "Sale_Executive_ID"}
            row(c) = 0
        Next
        ds.Tables(0).Rows.Add(row)
        Return ds
    End Function

    Private Shared Function SaveParty(ByVal s As Transactions, ByVal action As String, ByVal ds As DataSet, ByVal device As String, ByRef message As String) As Boolean
        message = ""
        Return s.M_Proc_PtMast_Master_Entry(action, ds.GetXml(), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", device, message)
    End Function

    ''' <summary>A party moved from the back office to another customer group, named as on ADD,
    ''' is stored with that group's code.</summary>
    <Fact>
    Public Sub PartyModify_ToAnotherCustomerGroup_StoresThatGroupsCode()
        Dim db = SaleDatabase()
        db.Execute("insert into Cust_Grp_Mast (grp_cd, grp_desc) values (@p0, @p1)", "2", "GOLD")
        Dim s = Session(db)
        Dim ds = PartyData(s)
        Dim message = ""
        Assert.True(SaveParty(s, "ADD", ds, "POS", message), message)
        Dim party = ds.Tables(0).Rows(0)
        party("party_cd") = CStr(db.Scalar("select party_cd from ptmast where party_nm = @p0", "Quill Traders")).Trim()
        party("Cust_Grp_Name") = "GOLD"
        ' The back office's MODIFY also reads these columns, which ADD fills by itself.
        For Each c In {"Hidden", "curr_code", "Supplier_Code_No", "Opening_Bal_Refresh", "PUR_SALE_TTYPE"}
            ds.Tables(0).Columns.Add(c)
            party(c) = ""
        Next

        Assert.True(SaveParty(s, "MODIFY", ds, "BACKOFFICE", message), message)
        Assert.Equal("2", CStr(db.Scalar("select Cust_Grp_Code from ptmast where party_nm = @p0", "Quill Traders")).Trim())
    End Sub

    ''' <summary>A party's date of birth, given on ADD and changed on MODIFY on a day-first machine,
    ''' is stored as given.</summary>
    <Fact>
    Public Sub PartyDob_OnADayFirstMachine_IsStoredAsGiven()
        Dim db = SaleDatabase()
        Dim s = Session(db)
        Dim ds = PartyData(s)
        Dim party = ds.Tables(0).Rows(0)
        Dim message = ""
        Dim dob = Function() CDate(db.Scalar("select DOB from ptmast where party_nm = @p0", "Quill Traders"))
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("el-GR")
        Try
            party("DOB") = #4/6/1990#
            Assert.True(SaveParty(s, "ADD", ds, "POS", message), message)
            Assert.Equal(#4/6/1990#, dob())
            party("party_cd") = CStr(db.Scalar("select party_cd from ptmast where party_nm = @p0", "Quill Traders")).Trim()
            party("DOB") = #3/5/1991#
            Assert.True(SaveParty(s, "MODIFY", ds, "POS", message), message)
            Assert.Equal(#3/5/1991#, dob())
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>A chat message is answered with the success row, and one whose insert fails with
    ''' Nothing, as a failed query is, not with the success row.</summary>
    <Fact>
    Public Sub ChatMessage_WhoseInsertFails_IsNotAnsweredWithSuccess()
        Dim db = SaleDatabase()
        Dim s = Session(db)
        Dim send = GetType(Transactions).GetMethod("M_Proc_ThinkChat_ThinkChatSendMsg", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim xml = "<DS><MSG><TO>OWNER</TO><MESSAGE>Table 4 is free</MESSAGE><TO_STATUS_ID>2</TO_STATUS_ID><SENT_ON>05-Mar-2027 10:15:00</SENT_ON><FROM>" & Cashier & "</FROM></MSG></DS>"

        Dim sent = DirectCast(send.Invoke(s, {xml, Cashier, "pc"}), DataSet)
        Assert.Equal("Success", CStr(sent.Tables(0).Rows(0)(1)))
        Assert.Equal(1, CInt(db.Scalar("select count(*) from ThinkChatRequests")))
        db.Execute("drop table ThinkChatMessage")
        Assert.Null(send.Invoke(s, {xml, Cashier, "pc"}))
    End Sub

    ''' <summary>The delivery order for a restaurant bill's raw materials, built on a CLIENT
    ''' station, reads the location link, location, party and items as on any other station.</summary>
    <Fact>
    Public Sub DeliveryOrderXml_OnAClientStation_IsTheSameAsOnALocalOne()
        Dim db = SaleDatabase()
        db.Execute("insert into FI_POS_LOC_TO_IXBEVO_LOC_LINK (Pos_Loc_Code, Ixbevo_Loc_Code, Sale_Template_Code, Party_Cd, curr_code, Conv_Fac) values (@p0, @p1, @p2, @p3, @p4, @p5)", "R1", "00003", "DO", "00101", "DHS", 1D)
        Dim bill As New DataSet()
        Dim detail = bill.Tables.Add("DO_DETAIL")
        For Each c In {"item_cd", "tot_qty", "Food_Dept_Code", "For_Item_Cd"}
            detail.Columns.Add(c)
        Next
        detail.Rows.Add("Z000000001", "2.5", "1", "M1")
        bill.Tables.Add("FI_GIISHEAD").Columns.Add("Location")
        bill.Tables("FI_GIISHEAD").Rows.Add("Restaurant")
        bill.Tables.Add("FI_GIISFTR_RM_CONSUMPTION").Columns.Add("item_cd")
        Dim built = Function(mcb As String) As String
                        Dim xml = ""
                        Assert.True(Session(db).Generate_DataSet_DO("R1", #6/15/2027 10:30:00 AM#, bill, xml, 1052, mcb), xml)
                        Return xml
                    End Function

        Dim client = built("CLIENT")
        Assert.Contains("<PARTY_NM>Sample Trading Co.</PARTY_NM>", client)
        Assert.Contains("<ITEM_DESC>ITEM 1</ITEM_DESC>", client)
        Assert.Equal(built("LOCAL"), client)
    End Sub

End Class
