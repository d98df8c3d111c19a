Imports System.Data
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The back office's Discount / Happy Hour Configuration (Frm_Discount_Scheme), opened from its menu
''' item as BackOfficeTests opens the others (its fixture: the database after the first start, the
''' owner logged in), and driven through its controls while it is shown.
''' </summary>
Partial Public Class BackOfficeTests

    ''' <summary>A bill-wise scheme (today, 12:00 to 14:00) is saved with no item rows though an item
    ''' is listed, and shown again when the form opens again; there, after Reset, an item-wise happy
    ''' hour (today to tomorrow, 16:00 to 18:00, take away) with Tea at 4.00 on Mondays is saved, shown
    ''' again when the form opens again, and saved again there as the same scheme.</summary>
    <Fact>
    Public Sub DiscountScheme_BillAndHappyHourPriceSaved_AreReadBackWhenOpenedAgain()
        Dim db = BackOfficeDatabase()
        db.Execute("insert into FI_ITMMAST(ITEM_CD,ITEM_DESC,ItemID,SALE_PRICE) values('T01','Tea',1,5)")
        Dim bill = ""
        Dim shown = ""
        Using answers As New Answerer, form = BackOffice()
            Work(answers, form, "Mnu_Discount_HappyHour_Configuration", "Frm_Discount_Scheme",
                 Sub(scheme)
                     Find(Of ComboBox)(scheme, "Cbo_Discounted_By").Text = "Bill"
                     Find(Of DateTimePicker)(scheme, "DT_From_Time").Value = Today.AddHours(12)
                     Find(Of DateTimePicker)(scheme, "DT_To_Time").Value = Today.AddHours(14)
                     Find(Of Button)(scheme, "Cmd_Fill_Data").PerformClick()
                     Find(Of Button)(scheme, "Cmd_Save").PerformClick()
                 End Sub)
            Work(answers, form, "Mnu_Discount_HappyHour_Configuration", "Frm_Discount_Scheme",
                 Sub(scheme)
                     bill = Find(Of ComboBox)(scheme, "Cbo_Discounted_By").Text & " " & Format(Find(Of DateTimePicker)(scheme, "DT_From_Time").Value, "HH:mm") & " " &
                            (Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(scheme, "fg1").Rows.Count - 1)
                     Find(Of Button)(scheme, "Cmd_Reset").PerformClick()
                     Find(Of ComboBox)(scheme, "Cbo_Discounted_By").Text = "Item"
                     Find(Of DateTimePicker)(scheme, "Dt_To_Dt").Value = Today.AddDays(1)
                     Find(Of DateTimePicker)(scheme, "DT_From_Time").Value = Today.AddHours(16)
                     Find(Of DateTimePicker)(scheme, "DT_To_Time").Value = Today.AddHours(18)
                     Find(Of CheckedListBox)(scheme, "Ckh_For_Mode").SetItemChecked(1, True)
                     Find(Of Button)(scheme, "Cmd_Fill_Data").PerformClick()
                     Dim grid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(scheme, "fg1")
                     grid(1, grid.Cols.IndexOf("Mon_Price")) = 4
                     Find(Of Button)(scheme, "Cmd_Save").PerformClick()
                 End Sub)
            Work(answers, form, "Mnu_Discount_HappyHour_Configuration", "Frm_Discount_Scheme",
                 Sub(scheme)
                     Dim grid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(scheme, "fg1")
                     shown = Find(Of ComboBox)(scheme, "Cbo_Discounted_By").Text & " " & Format(Find(Of DateTimePicker)(scheme, "DT_From_Time").Value, "HH:mm") & "-" &
                             Format(Find(Of DateTimePicker)(scheme, "DT_To_Time").Value, "HH:mm") & " " & String.Join(",", Find(Of CheckedListBox)(scheme, "Ckh_For_Mode").CheckedItems.Cast(Of Object)()) &
                             " " & (grid.Rows.Count - 1) & " " & CStr(grid(1, grid.Cols.IndexOf("item_cd"))).Trim() & " " & CDbl(grid(1, grid.Cols.IndexOf("Mon_Price")))
                     grid(1, grid.Cols.IndexOf("Mon_Price")) = 3.5
                     Find(Of Button)(scheme, "Cmd_Save").PerformClick()
                 End Sub)
            Assert.DoesNotContain(answers.Opened, Function(o) o.StartsWith("MessageBoxForm"))
        End Using
        Assert.Equal("Bill 12:00 0", bill)
        Assert.Equal("Item 16:00-18:00 Take away 1 T01 4", shown)
        Assert.Equal("Bill Item", String.Join(" ", db.Query("select Discount_By from Discount_Scheme_Header order by Unique_ID").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)).Trim())))
        ' The item scheme's one row is the only detail row: the bill scheme has none.
        Dim price = db.Query("select Item_Cd,ItemId,Org_Rate,Mon_Price,Tue_Price from Discount_Scheme_Detail")
        Assert.Equal(1, price.Rows.Count)
        Assert.Equal("T01 1 5 3.5 0", String.Join(" ", CStr(price.Rows(0)(0)).Trim(), CInt(price.Rows(0)(1)), CDbl(price.Rows(0)(2)), CDbl(price.Rows(0)(3)), CDbl(price.Rows(0)(4))))
    End Sub

    ''' <summary>The happy-hour update on a database of the older detail layout that holds a row: the
    ''' row's days are kept.</summary>
    <Fact>
    Public Sub HappyHourUpdate_OnTheOlderDetailLayoutWithARow_KeepsItsDays()
        Dim db = BackOfficeDatabase()
        db.Execute("drop table Discount_Scheme_Detail")
        db.Execute("create table Discount_Scheme_Detail(Unique_ID int not null, Item_Cd varchar(50) not null, ItemId int not null, Offer_Rate decimal(18,3) not null, Org_Rate decimal(18,3) not null, Days_Allowed varchar(30) not null)")
        db.Execute("insert into Discount_Scheme_Detail values(1, 'T01', 1, 4, 5, 'Mon,Tue')")
        Main.GetMethod("HappyHourCreateModule").Invoke(Nothing, Nothing)
        Assert.Equal("Mon,Tue", CStr(db.Scalar("select Days_Allowed from Discount_Scheme_Detail")))
    End Sub

End Class
