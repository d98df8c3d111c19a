Imports System.Data
Imports System.Diagnostics
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The database the program's first start leaves: a new database made from the schema script, on
''' which FirstStartProcess (the entry of this assembly) runs the first start in a process of its
''' own (the program ends its process when it is done). Its exit code and what it showed are kept
''' for the test of the first start; the other tests start the program again on this database.
''' </summary>
Public NotInheritable Class FirstStartedDatabase

    Public Const DatabaseVariable As String = "STARTTESTS_FIRST_START_DB"

    Public ReadOnly Db As TestDatabase
    Public ReadOnly ExitCode As Integer
    Public ReadOnly Output As String

    Public Sub New()
        Db = TestDatabase.Create()
        Dim info As New ProcessStartInfo("mono", """" & GetType(FirstStartProcess).Assembly.Location & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables(DatabaseVariable) = Db.Name
        Using child = Process.Start(info)
            Dim reading = child.StandardOutput.ReadToEndAsync()
            If Not child.WaitForExit(600000) Then child.Kill()
            child.WaitForExit()
            Output = reading.Result
            ExitCode = child.ExitCode
        End Using
    End Sub

End Class

''' <summary>
''' The first start of the program on a new database, in the process FirstStartedDatabase starts
''' for it: the entry of this assembly, not a test. It writes each window the start opens to the
''' output; should the start come back to the main screen, it says so and ends with 1.
''' </summary>
Public Class FirstStartProcess

    Public Shared Function Main() As Integer
        Using answers As New StartTests.Answerer With {.Told = Sub(text) Console.WriteLine("Opened " & text)}
            StartTests.Start(Environment.GetEnvironmentVariable("TEST_SQL_SERVER"), Environment.GetEnvironmentVariable(FirstStartedDatabase.DatabaseVariable))
        End Using
        Console.WriteLine("The first start came back to the main screen")
        Return 1
    End Function

End Class

''' <summary>
''' 004's start as a user meets it (Sub main's settings from POS.ini, then the main screen, whose
''' Load brings up the database, registers the station and builds the mode buttons) and the main
''' screen's buttons with the owner's authorise code '1'. The windows a click opens are answered
''' as they open and kept in Opened with their messages.
''' </summary>
Public Class StartTests
    Implements IClassFixture(Of FirstStartedDatabase)

    Private Shared ReadOnly App As Assembly = Assembly.Load("TorveVan")
    Private Shared ReadOnly Globals As Type = App.GetType("TorveVan.General_Variables")
    Private Shared ReadOnly Main As Type = App.GetType("TorveVan.Main")

    Private ReadOnly m_First As FirstStartedDatabase

    Public Sub New(ByVal first As FirstStartedDatabase)
        m_First = first
    End Sub

    ''' <summary>
    ''' Answers the windows the program opens: the authorise code keypad with Code, the amount
    ''' keypad with Amount, the counter selection with Counter the first time and its log out
    ''' after, a message box with Yes or OK; any other window (the billing screen, the back office,
    ''' a report) is closed.
    ''' </summary>
    Friend NotInheritable Class Answerer
        Implements IDisposable
        Public ReadOnly Opened As New List(Of String)
        Public Told As Action(Of String) = Sub(text)
                                           End Sub
        Public Code As String = "1"
        Public Amount As String = "100"
        Public Counter As String = "1CR01"
        Private ReadOnly m_Timer As New Timer With {.Interval = 100}

        Public Sub New()
            AddHandler m_Timer.Tick, AddressOf Answer
            m_Timer.Start()
        End Sub

        Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
            For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible).ToList()
                Dim message = f.Controls.Find("lbl_Message", True)
                Opened.Add(f.GetType().Name & If(message.Length > 0, ": " & message(0).Text, ""))
                Told(Opened.Last())
                Select Case f.GetType().Name
                    Case "Frm_Check_Authorize_Code"
                        f.Controls.Find("Txt_String", True)(0).Text = Code
                        Press(f, "Cmd_MB_Enter")
                    Case "Frm_Multi_Qty"
                        f.Controls.Find("TextBox1", True)(0).Text = Amount
                        Press(f, "Cmd_MB_Enter")
                    Case "Frm_Counter_Selection"
                        If Counter = "" Then
                            Press(f, "Cmd_MB_Exit")
                        Else
                            f.Controls.Find("Pnl_Tables", True)(0).Controls.OfType(Of Button)().First(Function(b) CStr(b.Tag) = Counter).PerformClick()
                            Counter = ""
                        End If
                    Case "MsgBoxThinkSoft"
                        Press(f, If(f.Controls.Find("Cmd_MB_Yes", True)(0).Visible, "Cmd_MB_Yes", "Cmd_MB_OK"))
                    Case Else
                        f.Hide()
                End Select
            Next
        End Sub

        Private Shared Sub Press(ByVal f As Form, ByVal name As String)
            DirectCast(f.Controls.Find(name, True)(0), Button).PerformClick()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_Timer.Dispose()
        End Sub
    End Class

    Private Shared Sub SetGlobal(ByVal name As String, ByVal value As Object)
        Globals.GetField(name).SetValue(Nothing, value)
    End Sub

    ''' <summary>
    ''' A start of the program: the settings Sub main takes from POS.ini (an MSSQL database on the
    ''' SQL Server stand-in, station STATION1, this computer being the server), then the main
    ''' screen shown, which loads itself.
    ''' </summary>
    Friend Shared Function Start(ByVal server As String, ByVal name As String) As Form
        SetGlobal("M_Type_Of_DataBase", "MSSQL")
        SetGlobal("M_MS_Access_Database", False)
        SetGlobal("M_MS_Sql_Database", True)
        SetGlobal("M_Dt_S", "'")
        SetGlobal("M_IXBEVO_SQL_SERVER_NAME", server)
        SetGlobal("M_IXBEVO_SQL_DB_NAME", name)
        SetGlobal("M_IXBEVO_DB_Path_For_access", name)
        SetGlobal("M_SQL_User", TestDatabase.User)
        SetGlobal("M_SQL_Password", TestDatabase.Password)
        SetGlobal("M_POS_CLIENT_SERVER", "Server")
        SetGlobal("M_Screen_Height", CDbl(Screen.PrimaryScreen.Bounds.Height))
        SetGlobal("M_Screen_Width", CDbl(Screen.PrimaryScreen.Bounds.Width))
        SetGlobal("M_Form_Ratio_Height", Screen.PrimaryScreen.Bounds.Height / 600)
        SetGlobal("M_Form_Ratio_Width", Screen.PrimaryScreen.Bounds.Width / 800)
        Dim station As ValueType = CType(Globals.GetField("M_FI_StationMaster").GetValue(Nothing), ValueType)
        station.GetType().GetField("StationName").SetValue(station, "STATION1")
        SetGlobal("M_FI_StationMaster", station)
        ' The main screen's Load appends the machine's name to M_ComputerName, empty in a new process.
        SetGlobal("M_ComputerName", "")
        Dim mainScreen = DirectCast(Activator.CreateInstance(App.GetType("TorveVan.Frm_Main_Entry")), Form)
        Main.GetField("M_Frm_Main_Entry").SetValue(Nothing, mainScreen)
        mainScreen.Show()
        Application.DoEvents()
        Return mainScreen
    End Function

    Private Function NextStart() As Form
        Return Start(m_First.Db.Server, m_First.Db.Name)
    End Function

    Private Shared Function Modes(ByVal mainScreen As Form) As List(Of Button)
        Return mainScreen.Controls.Find("Pnl_Main", True)(0).Controls.OfType(Of Button)().Where(Function(b) b.Name <> "Cmd_Mb_Button").ToList()
    End Function

    ''' <summary>The forms a dialog left disabled are enabled again, as Sub main's idle handler
    ''' does once the program waits for the user.</summary>
    Private Shared Sub Idle()
        Main.GetMethod("M_Proc_Enable_Forms_After_Dialog").Invoke(Nothing, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Sub Click(ByVal button As Button)
        Idle()
        button.PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function ModeEnabled(ByVal mainScreen As Form, ByVal mode As String) As Boolean
        Idle()
        Return Modes(mainScreen).First(Function(b) CStr(b.Tag) = mode).Enabled
    End Function

    Private Shared Sub ClickMode(ByVal mainScreen As Form, ByVal mode As String)
        Click(Modes(mainScreen).First(Function(b) CStr(b.Tag) = mode))
    End Sub

    <Fact>
    Public Sub FirstStart_OnANewDatabase_UpdatesItAsksForARestartAndEnds()
        Assert.Equal(0, m_First.ExitCode)
        Assert.Contains("Opened MsgBoxThinkSoft: Please Restart Application", m_First.Output)
        ' The program ended its process itself.
        Assert.DoesNotContain("came back to the main screen", m_First.Output)
        Dim db = m_First.Db
        Assert.Equal("Demo Restaurant", db.Scalar("select COMP_NAME from FI_Company_MASTER"))
        Assert.Equal("1", db.Scalar("select Authorize_Code from FI_USERMAST where User_ID = 1"))
        For Each mode In {1, 2, 3, 4, 5, 6, 101, 102, 103, 104, 107, 109, 999}
            Assert.Equal(1, CInt(db.Scalar("select count(*) from MODE_MASTER where MODE_CODE = @p0", mode)))
        Next
        For Each table In {"FI_StationMaster", "FI_Language_Master", "FI_SmartReports_Email_Detail", "FI_Cashier_IN_OUT_Log", "FI_User_Rights_Master", "User_Check_IN"}
            db.Query("select * from " & table & " where 1 = 0")
        Next
    End Sub

    ''' <summary>The first start's update gives the appointment table the columns that the
    ''' appointment save writes and the appointment lists read.</summary>
    <Fact>
    Public Sub FirstStart_GivesTheAppointmentTableTheColumnsItsSaveAndListsUse()
        Dim columns = m_First.Db.Query("select * from FI_App_Sch where 1 = 0").Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName.ToUpperInvariant()).ToList()
        For Each column In {"USERID", "USERNAME", "STATIONID", "STATIONNAME", "ATTENDED_USERID", "ATTENDED_USERNAME", "ATTENDED_STATIONID", "ATTENDED_STATIONNAME", "NOTES"}
            Assert.Contains(column, columns)
        Next
    End Sub

    <Fact>
    Public Sub NextStart_ShowsTheMainScreenWithOneButtonPerMode()
        Using answers As New Answerer, mainScreen = NextStart()
            Assert.True(mainScreen.Visible)
            Dim rows = m_First.Db.Query("select MODE_CODE from MODE_MASTER order by Order_By")
            Assert.Equal(rows.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()), Modes(mainScreen).Select(Function(b) CStr(b.Tag)))
            Assert.Equal("Counter", Modes(mainScreen).First(Function(b) CStr(b.Tag) = "2").Text)
            Assert.Equal(1, CInt(m_First.Db.Scalar("select count(*) from FI_StationMaster where StationName = 'STATION1'")))
        End Using
    End Sub

    <Fact>
    Public Sub ModeButton_WithTheOwnersCode_OpensTheBillingScreen()
        Using answers As New Answerer, mainScreen = NextStart()
            answers.Opened.Clear()
            ClickMode(mainScreen, "2")
            Assert.Equal({"Frm_Check_Authorize_Code", "Frm_Counter_Selection", "Frm_Sale_Transactions", "Frm_Counter_Selection"}, answers.Opened.Where(Function(o) Not o.StartsWith("MsgBoxThinkSoft")))
        End Using
    End Sub

    <Fact>
    Public Sub ModeButton_WithAWrongCode_IsRefused()
        Using answers As New Answerer With {.Code = "98765"}, mainScreen = NextStart()
            answers.Opened.Clear()
            ClickMode(mainScreen, "2")
            Assert.Equal({"Frm_Check_Authorize_Code", "MsgBoxThinkSoft: Sorry Invalid User......!"}, answers.Opened)
        End Using
    End Sub

    <Fact>
    Public Sub ModeButton_OfAUserWithoutItsRight_IsRefused_AndWithIt_Opens()
        Dim db = m_First.Db
        db.Execute("delete from FI_User_Rights_Master where User_ID = 7")
        db.Execute("delete from FI_USERMAST where User_ID = 7")
        db.Execute("insert into FI_USERMAST(User_ID,First_name,Middle_name,Last_name,Job_Tile_ID,Mobile_No,loc_code,Authorize_Code,Preferred_Language_ID,Active_InActive) values(7,'Cashier7','','',1,'','00002','77',1,'Active')")
        Using answers As New Answerer With {.Code = "77"}, mainScreen = NextStart()
            answers.Opened.Clear()
            ClickMode(mainScreen, "2")
            Assert.Equal({"Frm_Check_Authorize_Code", "MsgBoxThinkSoft: Sorry Inadequate Rights......!"}, answers.Opened)
            db.Execute("insert into FI_User_Rights_Master(Loc_Code,User_ID,Right_ID) values('00002',7,2)")
            answers.Opened.Clear()
            ClickMode(mainScreen, "2")
            Assert.Contains("Frm_Sale_Transactions", answers.Opened)
        End Using
    End Sub

    ''' <summary>A card reader types the card's code and Enter on the main screen; a user whose
    ''' first right is 2 goes to counter billing.</summary>
    <Fact>
    Public Sub CardSwipe_OfACounterUser_OpensCounterBilling()
        Dim db = m_First.Db
        db.Execute("delete from FI_User_Rights_Master where User_ID = 8")
        db.Execute("delete from FI_USERMAST where User_ID = 8")
        db.Execute("insert into FI_USERMAST(User_ID,First_name,Middle_name,Last_name,Job_Tile_ID,Mobile_No,loc_code,Authorize_Code,Preferred_Language_ID,Active_InActive) values(8,'Cashier8','','',1,'','00002','88',1,'Active')")
        db.Execute("insert into FI_User_Rights_Master(Loc_Code,User_ID,Right_ID) values('00002',8,2)")
        Using answers As New Answerer, mainScreen = NextStart()
            answers.Opened.Clear()
            Idle()
            Dim keyDown = GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
            For Each key In {Keys.D8, Keys.D8, Keys.Enter}
                keyDown.Invoke(mainScreen, {New KeyEventArgs(key)})
            Next
            Application.DoEvents()
            Assert.Equal({"Frm_Counter_Selection", "Frm_Sale_Transactions", "Frm_Counter_Selection"}, answers.Opened.Where(Function(o) Not o.StartsWith("MsgBoxThinkSoft")))
        End Using
    End Sub

    <Fact>
    Public Sub SetupMasters_WithTheOwnersCode_OpensTheBackOffice()
        Using answers As New Answerer, mainScreen = NextStart()
            answers.Opened.Clear()
            ClickMode(mainScreen, "103")
            Assert.Equal({"Frm_Check_Authorize_Code", "MDI_BackOffice"}, answers.Opened)
        End Using
    End Sub

    <Fact>
    Public Sub CashierIn_ThenCashierOut_WritesTheCashierLog()
        Dim db = m_First.Db
        Using answers As New Answerer, mainScreen = NextStart()
            Dim before = CInt(db.Scalar("select count(*) from FI_Cashier_IN_OUT_Log"))
            ClickMode(mainScreen, "101")
            Dim open = db.Query("select User_ID, Cashier_IN_Amount from FI_Cashier_IN_OUT_Log where Cashier_OUT_Datetime is null")
            Assert.Equal(1, open.Rows.Count)
            Assert.Equal(1, CInt(open.Rows(0)("User_ID")))
            Assert.Equal(100D, CDec(open.Rows(0)("Cashier_IN_Amount")))
            Assert.False(ModeEnabled(mainScreen, "101"))
            Assert.True(ModeEnabled(mainScreen, "102"))
            answers.Amount = "250"
            ClickMode(mainScreen, "102")
            Assert.Equal(before + 1, CInt(db.Scalar("select count(*) from FI_Cashier_IN_OUT_Log")))
            Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_Cashier_IN_OUT_Log where Cashier_OUT_Datetime is null")))
            Assert.Equal(250D, CDec(db.Scalar("select Cashier_OUT_Amount from FI_Cashier_IN_OUT_Log where Record_ID = (select max(Record_ID) from FI_Cashier_IN_OUT_Log)")))
            Assert.True(ModeEnabled(mainScreen, "101"))
            Assert.False(ModeEnabled(mainScreen, "102"))
        End Using
    End Sub

    ''' <summary>The main screen's other buttons and the windows each opens. The daily sale report
    ''' shows where the company asks for it (CDSR), the sale report for the IXVETEC company; both
    ''' ask for the authorise code first.</summary>
    <Fact>
    Public Sub OtherButtons_OpenTheirWindows()
        Dim db = m_First.Db
        db.Execute("update FI_Company_MASTER set CDSR = '1', comp_tag = 'IXVETEC'")
        Try
            Using answers As New Answerer, mainScreen = NextStart()
                For Each entry In {({"Cmd_MB_Station_Detail", "Frm_Station_Detail"}), ({"Cmd_MB_Feedback_Complaints", "Frm_FeedBackSuggestion"}),
                                   ({"Cmd_CDSR", "Frm_Check_Authorize_Code", "Frm_Day_Cash_Summary"}), ({"Cmd_MB_Sale_Report", "Frm_Check_Authorize_Code", "Frm_Sale_Summary"})}
                    answers.Opened.Clear()
                    Click(DirectCast(mainScreen.Controls.Find(entry(0), True)(0), Button))
                    Assert.Equal(entry.Skip(1), answers.Opened)
                Next
            End Using
        Finally
            db.Execute("update FI_Company_MASTER set CDSR = '0', comp_tag = ''")
        End Try
    End Sub

    <Fact>
    Public Sub CheckIn_ThenCheckOut_RecordsTheUsersDuty()
        Dim db = m_First.Db
        Using answers As New Answerer, mainScreen = NextStart()
            Click(DirectCast(mainScreen.Controls.Find("Cmd_MD_Check_IN", True)(0), Button))
            Assert.Contains("MsgBoxThinkSoft: Successfully Check IN User : Administrator", answers.Opened)
            Assert.Equal(1, CInt(db.Scalar("select count(*) from User_Check_IN where user_id = 1 and Check_OUT_DT is null")))
            Click(DirectCast(mainScreen.Controls.Find("Cmd_MD_Check_OUT", True)(0), Button))
            Assert.Equal(0, CInt(db.Scalar("select count(*) from User_Check_IN where user_id = 1 and Check_OUT_DT is null")))
            Assert.Equal(1, CInt(db.Scalar("select count(*) from User_Check_OUT where User_ID = 1")))
        End Using
    End Sub

End Class
