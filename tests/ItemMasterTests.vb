Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Setups > Menu Items > Item Master (Raw Material) (Mnu_Itmmast, 002's Frm_Itmmast) opened from
''' the back office on the back office's database: the form, a dialog over the back office, is
''' driven through its toolbar, Help list, fields and Save button while it is open, then closed
''' with Exit.
''' </summary>
Partial Public Class BackOfficeTests

    ''' <summary>
    ''' Opens Item Master (Raw Material) from the menu and, once it shows, runs drive on it and
    ''' closes it with its Exit button; what drive throws is thrown here once the form is closed.
    ''' </summary>
    Private Shared Sub WithItemMaster(ByVal office As Form, ByVal drive As Action(Of Form))
        Dim driver As New Timer With {.Interval = 50}
        Dim failure As Exception = Nothing
        AddHandler driver.Tick, Sub()
                                    Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "Frm_Itmmast" AndAlso f.Visible)
                                    If form Is Nothing Then Exit Sub
                                    driver.Stop()
                                    Try
                                        drive(form)
                                        ItemMasterButton(form, "EXIT").PerformClick()
                                    Catch ex As Exception
                                        failure = ex
                                        form.Close()
                                    End Try
                                End Sub
        driver.Start()
        Click(office, "Mnu_Itmmast")
        driver.Dispose()
        If failure IsNot Nothing Then Throw New Exception("Item Master: " & failure.Message, failure)
    End Sub

    ''' <summary>A button of the form's bottom panel, by its tag (SAVE, EXIT).</summary>
    Private Shared Function ItemMasterButton(ByVal form As Form, ByVal tag As String) As Button
        Return Find(Of FlowLayoutPanel)(form, "FlowLayoutPanel1").Controls.OfType(Of Button)().First(Function(c) CStr(c.Tag) = tag)
    End Function

    ''' <summary>
    ''' Chooses the toolbar's action; to modify or delete, the item is picked from the Help list
    ''' (the answerer's Pick).
    ''' </summary>
    Private Shared Sub ItemMasterAction(ByVal form As Form, ByVal action As String)
        Find(Of ToolStrip)(form, "TS_Menu").Items("TL_" & action).PerformClick()
        If action <> "ADD" Then Find(Of Button)(form, "Cmd_MB_Call_Item_Help").PerformClick()
    End Sub

    <Fact>
    Public Sub ItemMaster_ItemSaved_FoundAgain_Renamed_AndDeleted()
        Dim db = BackOfficeDatabase()
        Dim shown As String = "", unit As String = ""
        Using answers As New Answerer With {.Leave = "Frm_Itmmast", .Pick = "R100"}, office = BackOffice()
            WithItemMaster(office, Sub(form)
                                       ItemMasterAction(form, "ADD")
                                       Find(Of TextBox)(form, "TXT_ID").Text = "R100"
                                       Find(Of TextBox)(form, "TXT_ITEM_DESC").Text = "Basmati Rice"
                                       Find(Of ComboBox)(form, "Cbo_Unit").Text = "KG"
                                       Find(Of NumericUpDown)(form, "Db_Rate").Value = 12D
                                       ItemMasterButton(form, "SAVE").PerformClick()
                                   End Sub)
            Dim item = db.Query("select ITEM_DESC, UNIT, SALE_PRICE from FI_ITMMAST where ITEM_CD = @p0", "R100")
            Assert.True(1 = item.Rows.Count, String.Join(" | ", answers.Opened))
            Assert.Equal("KG", CStr(item.Rows(0)("UNIT")).Trim())
            Assert.Equal(12D, Convert.ToDecimal(item.Rows(0)("SALE_PRICE")))

            WithItemMaster(office, Sub(form)
                                       ItemMasterAction(form, "MODIFY")
                                       shown = Find(Of TextBox)(form, "TXT_ITEM_DESC").Text
                                       unit = Find(Of ComboBox)(form, "Cbo_Unit").Text
                                       Find(Of TextBox)(form, "TXT_ITEM_DESC").Text = "Brown Rice"
                                       ItemMasterButton(form, "SAVE").PerformClick()
                                   End Sub)
            Assert.Equal("Basmati Rice", shown)
            Assert.Equal("KG", unit)
            Assert.Equal("Brown Rice", CStr(db.Scalar("select ITEM_DESC from FI_ITMMAST where ITEM_CD = @p0", "R100")).Trim())

            WithItemMaster(office, Sub(form)
                                       ItemMasterAction(form, "DELETE")
                                       shown = Find(Of TextBox)(form, "TXT_ITEM_DESC").Text
                                       ItemMasterButton(form, "SAVE").PerformClick()
                                   End Sub)
            Assert.Equal("Brown Rice", shown)
            Assert.Contains(answers.Opened, Function(o) o.Contains("Are you sure to delete item : Brown Rice"))
        End Using
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_ITMMAST where ITEM_CD = @p0", "R100")))
    End Sub

    <Fact>
    Public Sub ItemMaster_ItemWithoutName_IsRefused()
        Dim db = BackOfficeDatabase()
        Using answers As New Answerer With {.Leave = "Frm_Itmmast"}, office = BackOffice()
            WithItemMaster(office, Sub(form)
                                       ItemMasterAction(form, "ADD")
                                       Find(Of TextBox)(form, "TXT_ID").Text = "R100"
                                       Find(Of ComboBox)(form, "Cbo_Unit").Text = "KG"
                                       ItemMasterButton(form, "SAVE").PerformClick()
                                   End Sub)
            Assert.Contains(answers.Opened, Function(o) o.Contains("Please enter Description"))
        End Using
        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_ITMMAST")))
    End Sub

End Class
