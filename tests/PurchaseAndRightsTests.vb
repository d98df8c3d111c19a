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
    ''' work (the windows it opens answered as they open), then closes it through its Exit button.
    ''' </summary>
    Private Shared Sub WorkForm(ByVal office As Form, ByVal answers As Answerer, ByVal menu As String, ByVal name As String, ByVal work As Action(Of Form))
        answers.Leave = name
        Dim worker As New Timer With {.Interval = 50}
        AddHandler worker.Tick, Sub()
                                    Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = name AndAlso f.Visible)
                                    If form Is Nothing Then Exit Sub
                                    worker.Stop()
                                    work(form)
                                    form.Enabled = True
                                    PrisaTroFormsTests.ClickPanel(form, "EXIT")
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
            ' The location's purchase settings, on the lists' only rows.
            Dim config = DirectCast(Activator.CreateInstance(App.GetType("TorveVan.Frm_FI_POS_Configuration")), Form)
            config.Show()
            Application.DoEvents()
            Find(Of TextBox)(config, "Txt_Pos_Loc_Code").Text = "00002"
            Find(Of Button)(config, "MB_Cmd_Process").PerformClick()
            config.Dispose()

            Using office = BackOffice()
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
