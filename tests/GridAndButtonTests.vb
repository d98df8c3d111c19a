Imports System.Data
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Answers the modal windows the program opens while it lives: Answer decides for a window and
''' says whether it dealt with it; any other window is closed. Each window's message (its
''' lbl_Message, the text of Mono's MessageBox, else its caption) is kept in Told.
''' </summary>
Friend NotInheritable Class ModalAnswerer
    Implements IDisposable
    Public ReadOnly Told As New List(Of String)
    Public Answer As Func(Of Form, Boolean) = Function(f) False
    Private ReadOnly m_Timer As New Timer With {.Interval = 100}

    Public Sub New()
        AddHandler m_Timer.Tick, AddressOf Tick
        m_Timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible).ToList()
            Dim message = f.Controls.Find("lbl_Message", True)
            Dim drawn = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Told.Add(If(message.Length > 0, message(0).Text, If(drawn IsNot Nothing, CStr(drawn.GetValue(f)), f.Text)))
            If Not Answer(f) Then
                f.DialogResult = DialogResult.Cancel
                f.Hide()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal form As Control, ByVal name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>A grid's rows as the user sees them: the text of each visible cell of its inner
    ''' view, the header row first.</summary>
    Public Shared Function Shown(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid) As List(Of String())
        Application.DoEvents()
        Dim view = grid.Controls.OfType(Of DataGridView)().Single()
        Dim columns = view.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).ToList()
        Dim rows As New List(Of String()) From {columns.Select(Function(c) c.HeaderText).ToArray()}
        For r = 0 To view.RowCount - 1
            Dim i = r
            rows.Add(columns.Select(Function(c) CStr(view(c.Index, i).FormattedValue)).ToArray())
        Next
        Return rows
    End Function
End Class

''' <summary>
''' A database as a server station leaves it after its first starts (TestDatabase's first start,
''' then the update the next start runs: 004's StartUp_Update on its global connection between
''' 002's routines), with 004's globals as Sub main and the login set them: the MSSQL settings,
''' location 00002, station 1 and the owner (user 1). 004's global connection stays open, and 002's
''' module reads from the same database.
''' </summary>
Friend NotInheritable Class StartedDatabase

    Public Shared ReadOnly App As Assembly = Assembly.Load("TorveVan")
    Public Shared ReadOnly Globals As Type = App.GetType("TorveVan.General_Variables")
    Public Shared ReadOnly Main As Type = App.GetType("TorveVan.Main")

    Public Shared Sub SetGlobal(ByVal name As String, ByVal value As Object)
        Globals.GetField(name).SetValue(Nothing, value)
    End Sub

    ''' <summary>Keeps the named globals as they are now and puts them back when disposed, so a
    ''' test's settings do not reach the tests after it.</summary>
    Public Shared Function Keep(ParamArray names() As String) As IDisposable
        Dim kept = names.ToDictionary(Function(n) n, Function(n) Globals.GetField(n).GetValue(Nothing))
        Return New Restorer(Sub()
                                For Each entry In kept
                                    SetGlobal(entry.Key, entry.Value)
                                Next
                            End Sub)
    End Function

    Private NotInheritable Class Restorer
        Implements IDisposable
        Private ReadOnly m_Restore As Action
        Public Sub New(ByVal restore As Action)
            m_Restore = restore
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            m_Restore()
        End Sub
    End Class

    ''' <summary>Sets a field of 004's station settings (M_FI_StationMaster).</summary>
    Public Shared Sub SetStation(ByVal name As String, ByVal value As Object)
        Dim station As ValueType = CType(Globals.GetField("M_FI_StationMaster").GetValue(Nothing), ValueType)
        station.GetType().GetField(name).SetValue(station, value)
        SetGlobal("M_FI_StationMaster", station)
    End Sub

    Public Shared Function Create() As TestDatabase
        Dim db = TestDatabase.CreateFirstStarted()
        For Each setting In {({"M_MS_Access_Database", False}), ({"M_MS_Sql_Database", True}), ({"M_DB_TYPE", "MSSQL"}), ({"M_IXBEVO_SQL_SERVER_NAME", db.Server}),
                             ({"M_IXBEVO_SQL_DB_NAME", db.Name}), ({"M_IXBEVO_DB_Path_For_access", db.Name}), ({"M_SQL_User", TestDatabase.User}),
                             ({"M_SQL_Password", TestDatabase.Password}), ({"M_User_ID", CShort(1)}), ({"M_User_Name", "ADMIN"}), ({"M_User_First_Name", "ADMIN"})}
            SetGlobal(CStr(setting(0)), setting(1))
        Next
        Dim company = CType(Globals.GetField("M_Company_Data").GetValue(Nothing), PrisaTro.Company_Data)
        company.LOC_CODE = "00002"
        company.MCB = "LOCAL"
        company.Rate_Decimal = 2
        SetGlobal("M_Company_Data", company)
        SetStation("StationID", CShort(1))
        SetStation("StationName", "STATION1")
        Using New ModalAnswerer
            Main.GetMethod("M_Proc_Open_Connection_Gloablly").Invoke(Nothing, Nothing)
            Main.GetMethod("StartUp_Update").Invoke(Nothing, Nothing)
            Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")
            p.Startup_Update()
            p.M_Proc_Update_Database_001()
            Main.GetMethod("StartUp_Update").Invoke(Nothing, Nothing)
            p.Update_Database()
            p.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)
        End Using
        Return db
    End Function
End Class

''' <summary>
''' The grid, the maker's buttons and the fingerprint check as 002's and 001's forms use them,
''' against a fresh database as the program's first start leaves it.
''' </summary>
Public Class GridAndButtonTests

    ''' <summary>A first-started database that 002's module and 001's forms read from.</summary>
    Private Shared Function PrisaTroDatabase() As TestDatabase
        Dim db = TestDatabase.CreateFirstStarted()
        Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")
        Return db
    End Function

    <Fact>
    Public Sub HelpList_ShowsTheDataSet_FiltersAsTyped_AndReturnsTheEditedRow()
        PrisaTroDatabase()
        Dim items As New DataTable("RS")
        items.Columns.Add("ITEM_CD", GetType(String))
        items.Columns.Add("ITEM_DESC", GetType(String))
        items.Columns.Add("SALE_PRICE", GetType(Decimal))
        items.Columns.Add("HIDDEN_ID", GetType(Integer))
        items.Rows.Add("T001", "Masala Tea", 1234.5D, 7)
        items.Rows.Add("T002", "Lemon Tea", 4D, 8)
        items.Rows.Add("C001", "Cold Coffee", 12.25D, 9)
        Dim ds As New DataSet()
        ds.Tables.Add(items)
        Using answers As New ModalAnswerer, form As New PrisaTro.Frm_Help("Item List", "", Nothing, Nothing, Nothing, ds)
            form.Show()
            Dim grid = ModalAnswerer.Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(form, "fg1")
            Dim seen = ModalAnswerer.Shown(grid)
            Assert.Equal({"Sr.", "ITEM_CD", "ITEM_DESC", "SALE_PRICE"}, seen(0))
            Assert.Equal({"1", "T001", "Masala Tea", "1,234.50"}, seen(1))
            Assert.Equal({"3", "C001", "Cold Coffee", "12.25"}, seen(3))
            Assert.Equal(4, seen.Count)

            ' Typing in the name column narrows the list to the names holding the letters.
            grid.Col = 2
            For Each key In "tea"
                GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New KeyPressEventArgs(key)})
            Next
            seen = ModalAnswerer.Shown(grid)
            Assert.Equal({"Masala Tea", "Lemon Tea"}, seen.Skip(1).Select(Function(r) r(2)))
            Assert.Equal("tea", ModalAnswerer.Find(Of Label)(form, "LBL_DISPALY").Text)

            ' A cell changed through the grid is what Select hands back, and lands in the table.
            grid.Row = 2
            grid(2, "ITEM_DESC") = "Lemon Mint Tea"
            ModalAnswerer.Find(Of Button)(form, "Cmd_Select").PerformClick()
            Assert.True(form.X_Selected)
            Assert.Equal({"T002", "Lemon Mint Tea", "4"}, form.Return_value().Cast(Of String)())
            Assert.Equal("Lemon Mint Tea", items.Rows(1)("ITEM_DESC"))
            Assert.Equal("Lemon Mint Tea", ModalAnswerer.Shown(grid)(2)(2))
        End Using
    End Sub

    ''' <summary>The colour a button shows half way across, just inside its top edge (above its
    ''' text).</summary>
    Private Shared Function Painted(ByVal button As Button) As Color
        Using bitmap As New Bitmap(button.Width, button.Height)
            button.DrawToBitmap(bitmap, New Rectangle(0, 0, button.Width, button.Height))
            Return bitmap.GetPixel(button.Width \ 2, 4)
        End Using
    End Function

    <Fact>
    Public Sub YesNoBox_ShowsItsButtonsInTheirColours_AndYesReachesTheBox()
        Dim seen As New List(Of Color)
        Dim buttons As String() = Nothing
        Using answers As New ModalAnswerer, box As New PrisaTro.MsgBoxThinkSoft("Bill", "Delete this bill?", "YesNo", False)
            answers.Answer = Function(f)
                                 If f IsNot box Then Return False
                                 buttons = {"Cmd_MB_Yes", "Cmd_MB_No", "Cmd_MB_OK"}.Where(Function(n) ModalAnswerer.Find(Of Button)(f, n).Visible).ToArray()
                                 Dim yes = ModalAnswerer.Find(Of ThinkSoftLib001.ThinkSoftLib001)(f, "Cmd_MB_Yes")
                                 seen.Add(Painted(yes))
                                 GetType(Control).GetMethod("OnMouseEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(yes, {EventArgs.Empty})
                                 seen.Add(Painted(yes))
                                 yes.PerformClick()
                                 Return True
                             End Function
            box.ShowDialog()
            Assert.Equal({"Cmd_MB_Yes", "Cmd_MB_No"}, buttons)
            Assert.Equal(Color.Black.ToArgb(), seen(0).ToArgb())
            Assert.Equal(Color.FromArgb(255, 214, 78).ToArgb(), seen(1).ToArgb())
            Assert.Equal(1, box.X_Return_Value)
            Assert.Equal({"Delete this bill?"}, answers.Told)
        End Using
    End Sub

    ''' <summary>Button pages built again on the same form (004's Fill_Buttons, as the billing
    ''' screen builds its group pages) take the place of the pages built before: the form holds
    ''' only the new pages.</summary>
    <Fact>
    Public Sub ButtonPages_FilledAgain_TakeThePlaceOfTheOldPages()
        Dim groups As New DataTable()
        groups.Columns.Add("GRP_CD", GetType(String))
        For Each code In {"G1", "G2", "G3", "G4", "G5"}
            groups.Rows.Add(code)
        Next
        Dim ds As New DataSet()
        ds.Tables.Add(groups)
        Using form As New Form, template As New Panel With {.Width = 300, .Height = 100}, button As New ThinkSoftLib001.ThinkSoftLib001,
              previous As New ThinkSoftLib001.ThinkSoftLib001, [next] As New ThinkSoftLib001.ThinkSoftLib001
            form.Controls.Add(template)
            Dim fill = StartedDatabase.Main.GetMethod("Fill_Buttons")
            ' Five buttons, two to a row and four to a page: two pages.
            Dim args As Object() = {ds, form, template, Nothing, Nothing, button, previous, [next], 0, 2, 4}
            fill.Invoke(Nothing, args)
            Dim first = DirectCast(args(3), Panel())
            Assert.Equal(3, first.Length)
            fill.Invoke(Nothing, args)
            Dim second = DirectCast(args(3), Panel())
            Assert.Equal({second(1), second(2)}, form.Controls.OfType(Of Panel)().Where(Function(p) p IsNot template))
            Assert.False(form.Controls.Contains(first(1)))
        End Using
    End Sub

    <Fact>
    Public Sub FingerprintCheck_FindsTheUserWhoseStoredTemplateMatches_AndRefusesAnUnknownFinger()
        Dim db = PrisaTroDatabase()
        For Each user In {({2, "Salma", "4321"}), ({3, "Ravi", "5555"})}
            db.Execute("insert into FI_USERMAST (User_ID, First_name, Job_Tile_ID, loc_code, Authorize_Code) values (@p0, @p1, 1, '00002', @p2)", user(0), user(1), user(2))
        Next
        db.Execute("insert into FI_Finger_Print (User_ID, FP_Data) values (@p0, @p1)", 3, "TEMPLATE-OF-RAVI")
        db.Execute("insert into FI_Finger_Print (User_ID, FP_Data) values (@p0, @p1)", 2, "TEMPLATE-OF-SALMA")
        Dim search = GetType(FPZK4500_Class.frmVerifyCustomer).GetMethod("Search_FPTemplate", BindingFlags.NonPublic Or BindingFlags.Instance)
        Using answers As New ModalAnswerer, form As New FPZK4500_Class.frmVerifyCustomer("NA", "NA", "MSSQL", db.Name, db.Server, "", False)
            form.Show()
            Application.DoEvents()
            ' No reader is attached: the form says so, and the finger's template comes from the test.
            Assert.Contains("Cannot connect with FP Device.", answers.Told)

            form.strFPTemplate = "TEMPLATE-OF-SOMEONE-ELSE"
            search.Invoke(form, Nothing)
            Assert.Contains("Sorry Employee / Staff not found.", answers.Told)
            Assert.Equal(0, form.XX_Return_User_ID)
            Assert.True(form.Visible)

            form.strFPTemplate = "TEMPLATE-OF-SALMA"
            search.Invoke(form, Nothing)
            Assert.Equal(2, form.XX_Return_User_ID)
            Assert.Equal("4321", form.XX_Return_Auth_Code)
            Assert.False(form.Visible)
        End Using
    End Sub

End Class
