Imports System.Data
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The back office's Purchase and Purchase Return as a new user meets them: the owner, logged in
''' on the keypad (his first name, no password), on a new database with the schema's base rows of
''' the back-office masters.
''' </summary>
Partial Public Class BackOfficeTests

    ''' <summary>
    ''' Opens a form of the back office through its menu item and, once it shows, works it with
    ''' work (the windows it opens answered as they open), then closes it as its Exit button does.
    ''' </summary>
    Private Shared Sub WorkForm(ByVal office As Form, ByVal answers As Answerer, ByVal menu As String, ByVal name As String, ByVal work As Action(Of Form))
        answers.Leave = name
        Dim worker As New Timer With {.Interval = 50}
        AddHandler worker.Tick, Sub()
                                    Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = name AndAlso f.Visible)
                                    If form Is Nothing Then Exit Sub
                                    worker.Stop()
                                    work(form)
                                    form.Close()
                                End Sub
        worker.Start()
        Click(office, menu)
        worker.Dispose()
    End Sub

    <Fact>
    Public Sub Purchase_OfThreeAtFive_AndAReturnOfOne_MoveTheStockAndTheNewSuppliersAccount()
        Dim db = BackOfficeDatabase()
        SetGlobal("M_User_Name", "Administrator")
        SetGlobal("M_User_First_Name", "Administrator")
        SetGlobal("M_User_PassWord", Nothing)
        db.Execute("insert into itmmast (item_cd, item_desc, unit, AVG_COST, cl_stk, Active_InActive, Inv_NonInv) values (@p0, @p1, @p2, @p3, @p3, @p4, @p5)", "R*T001", "Tea Leaves", "PCS", 0D, "A", "I")
        db.Execute("insert into TBL_STKITEMS (ITEM_CD, LOC_CODE, CL_STK, AVG_COST) values (@p0, @p1, @p2, @p2)", "R*T001", "00002", 0D)
        Using answers As New Answerer With {.Typed = "Fresh Farms"}
            Using office = BackOffice()
                ' The location's purchase settings, on the lists' only rows.
                WorkForm(office, answers, "Mnu_FI_POS_Configuration", "Frm_FI_POS_Configuration",
                         Sub(form)
                             Find(Of TextBox)(form, "Txt_Pos_Loc_Code").Text = "00002"
                             Find(Of Button)(form, "MB_Cmd_Process").PerformClick()
                         End Sub)
                WorkForm(office, answers, "Mnu_Purchase", "Frm_Purchase",
                         Sub(form)
                             Find(Of Button)(form, "Cmd_Create_Modify_Supplier").PerformClick()
                             form.Enabled = True
                             PrisaTroFormsTests.TypeLine(form, 1, "R*T001", 3D, 5D)
                             PrisaTroFormsTests.ClickPanel(form, "SAVE")
                         End Sub)
                Assert.Contains(answers.Opened, Function(o) o.Contains("SuccessFully Addition Done"))
                Assert.Contains(answers.Opened, Function(o) o.Contains("SuccessFully Saved......! Document Number : PI000001"))
                Dim supplier = CStr(db.Scalar("select party_cd from ptmast where party_nm = @p0", "Fresh Farms")).Trim()
                Assert.Equal(3D, Convert.ToDecimal(db.Scalar("select CL_STK from TBL_STKITEMS where ITEM_CD = @p0", "R*T001")))

                WorkForm(office, answers, "Mnu_Purchase_Return", "Frm_Purchase_Return",
                         Sub(form)
                             Find(Of ComboBox)(form, "Cbo_Party").Text = "Fresh Farms"
                             PrisaTroFormsTests.TypeLine(form, 1, "R*T001", 1D, 5D)
                             PrisaTroFormsTests.ClickPanel(form, "SAVE")
                         End Sub)
                Assert.True(1 = CInt(db.Scalar("select count(*) from GIISHEAD where TTYPE_CD = @p0", "PR")), String.Join(" | ", answers.Opened))
                Assert.Equal(2D, Convert.ToDecimal(db.Scalar("select CL_STK from TBL_STKITEMS where ITEM_CD = @p0", "R*T001")))
                Dim account = db.Query("select CREDIT_MM_VAL, DEBIT_MM_VAL, CL_BAL_VAL from acccodemast where acc_code = @p0", supplier).Rows(0)
                Assert.Equal(15D, Convert.ToDecimal(account("CREDIT_MM_VAL")))
                Assert.Equal(5D, Convert.ToDecimal(account("DEBIT_MM_VAL")))
                Assert.Equal(-10D, Convert.ToDecimal(account("CL_BAL_VAL")))
            End Using
        End Using
    End Sub

End Class

''' <summary>
''' The back office's User Rights Master on the database of the program's first start: a new user
''' given the owner's rights starts a billing mode with his own code.
''' </summary>
Partial Public Class StartTests

    <Fact>
    Public Sub UserRightsMaster_GivesANewUserTheOwnersRights_AndHeStartsCounter()
        Dim db = m_First.Db
        Dim mainScreen As Form
        Using answers As New Answerer
            mainScreen = NextStart()
        End Using
        db.Execute("delete from FI_User_Rights_Master where User_ID = 2")
        db.Execute("delete from FI_USERMAST where User_ID = 2")
        db.Execute("insert into FI_USERMAST(User_ID,First_name,Middle_name,Last_name,Job_Tile_ID,Mobile_No,loc_code,Authorize_Code,Preferred_Language_ID,Active_InActive) values(2,'Cashier2','','',1,'','00002','22',1,'Active')")

        ' The owner in the back office, twice: user 2, who has no rights yet, is refused as the
        ' user to copy from; then user 1 from the first list, user 2 from the second.
        Dim told As New List(Of String)
        Dim picks As New Queue(Of String)({"2", "1", "1", "2"})
        Dim picker As New Timer With {.Interval = 100}
        ' A form already answered can still be open on the next tick; it is answered once.
        Dim answered As New HashSet(Of Form)
        AddHandler picker.Tick, Sub()
                                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible AndAlso answered.Add(x)).ToList()
                                        Dim message = f.Controls.Find("lbl_Message", True)
                                        If f.GetType().Name = "Frm_Help" Then
                                            told.Add(f.Text)
                                            Dim grid = DirectCast(f.Controls.Find("fg1", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                                            Dim pick = picks.Dequeue()
                                            For r = 1 To grid.Rows.Count - 1
                                                If CStr(grid(r, 1)).Trim = pick Then grid.Row = r
                                            Next
                                            DirectCast(f.Controls.Find("Cmd_Select", True)(0), Button).PerformClick()
                                        ElseIf message.Length > 0 Then
                                            told.Add(message(0).Text)
                                            DirectCast(f.Controls.Find("Cmd_MB_OK", True)(0), Button).PerformClick()
                                        Else
                                            told.Add(f.Name)
                                            f.Hide()
                                        End If
                                    Next
                                End Sub
        SetGlobal("M_User_ID", CShort(1))
        SetGlobal("M_User_Name", "Administrator")
        picker.Start()
        Using backOffice = DirectCast(Activator.CreateInstance(App.GetType("TorveVan.MDI_BackOffice")), Form)
            backOffice.Show()
            Application.DoEvents()
            Dim items = backOffice.MainMenuStrip.Items.OfType(Of ToolStripMenuItem)().SelectMany(Function(i) i.DropDownItems.OfType(Of ToolStripMenuItem)())
            Dim rights = items.SelectMany(Function(i) i.DropDownItems.OfType(Of ToolStripMenuItem)()).Concat(items).First(Function(i) i.Name = "Mnu_User_Right_Master")
            rights.PerformClick()
            Application.DoEvents()
            rights.PerformClick()
            Application.DoEvents()
        End Using
        picker.Dispose()
        SetGlobal("M_User_ID", CShort(0))
        Assert.True(told.Count = 6 AndAlso told(0).StartsWith("Copy Rights From User") AndAlso told(1).StartsWith("Give Rights To User"), String.Join(" | ", told))
        Assert.Equal({"Sorry From User does not have any right......!", "SuccessFully defined rights.........!"}, {told(2), told(5)})

        Using answers As New Answerer With {.Code = "22"}
            ClickMode(mainScreen, "2")
            Assert.Contains("Frm_Sale_Transactions", answers.Opened)
        End Using
        mainScreen.Dispose()
    End Sub

End Class
