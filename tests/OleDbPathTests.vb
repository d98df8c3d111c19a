' Runs the program's OleDb statement helpers against a throwaway database whose CurrencyMast row
' is first set to a known short name and factor. Each test writes with ExecuteSQL and reads back
' with GetDataSet. ExecuteSQL's outcome comes back in its second, ByRef argument. The read is
' checked for its value and for the factor's Decimal column type. The TorveVan tests first set the
' shared General_Variables fields that its connection code reads. A Finally then closes the global
' connection or restores the changed field, because those fields outlive the test.
Imports System.Data
Imports System.Reflection
Imports Xunit

''' <summary>
''' The OleDb path (Provider=SQLOLEDB) that most of the program's statements take: 002's
''' PrisaTroTrans.ExecuteSQL / GetDataSet, each on a connection of its own, and 004's
''' Main.ExecuteSQL / GetDataSet on the connection M_Proc_Open_Connection_Gloablly opens.
''' A row goes in with parameters, a statement of the program's kind changes it, the read
''' brings it back with its column types.
''' </summary>
Public Class OleDbPathTests

    ''' <summary>
    ''' Finds the method by name and parameter count only, so two overloads with the same count and
    ''' different parameter types are not told apart and the first one listed wins.
    ''' </summary>
    Private Shared Function Call_(ByVal type As Type, ByVal target As Object, ByVal name As String, ByVal args() As Object) As Object
        ' First throws InvalidOperationException when no method matches, so a renamed or reshaped
        ' method fails the test at this line rather than later.
        Dim method = type.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length)
        Try
            ' Invoking with the caller's own array lets ByRef parameters be read back from it
            ' afterwards; the tests rely on this to get the message out of args(1).
            Return method.Invoke(target, args)
        Catch ex As TargetInvocationException
            ' Rethrowing the inner exception makes a failing call report the method's own error
            ' instead of the reflection wrapper.
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>
    ''' The update has no where clause, so it sets every currency row. The tests then expect exactly
    ''' one row, so the created database holds a single currency.
    ''' </summary>
    Private Shared Function CurrencyDatabase() As TestDatabase
        Dim db = TestDatabase.Create()
        ' Worked values used below: 4.25 doubled by the first test gives 8.5, and 4.25 plus one in
        ' the global-connection test gives 5.25.
        db.Execute("update CurrencyMast set Currency_Short_Name = @p0, Conv_Factor = @p1", "EUR", 4.25D)
        Return db
    End Function

    <Fact>
    Public Sub PrisaTroTrans_ExecuteSQL_ThenGetDataSet_RoundTrip()
        Dim db = CurrencyDatabase()
        Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")

        Dim args() As Object = {"update CurrencyMast set Conv_Factor = Conv_Factor * 2", Nothing}
        Call_(GetType(PrisaTro.PrisaTroTrans), p, "ExecuteSQL", args)
        ' An empty string in the message slot means the statement ran; slot 1 starts as Nothing,
        ' so this also proves the method wrote to it.
        Assert.Equal("", args(1))
        Dim message = ""
        Dim ds = p.GetDataSet("select Currency_Short_Name, Conv_Factor from CurrencyMast", message)

        Assert.Equal("", message)
        ' PrisaTroTrans.GetDataSet names its table RS, whereas Main's read below is taken by
        ' index.
        Dim rs = ds.Tables("RS")
        Assert.Equal(1, rs.Rows.Count)
        Assert.Equal("EUR", rs.Rows(0)("Currency_Short_Name"))
        ' The factor must come back as a Decimal column, so the CDec below converts a number and
        ' never parses culture-formatted text.
        Assert.Equal(GetType(Decimal), rs.Columns("Conv_Factor").DataType)
        Assert.Equal(8.5D, CDec(rs.Rows(0)("Conv_Factor")))
    End Sub

    <Fact>
    Public Sub PrisaTroTrans_FailedStatements_ComeBackAsMessages_AndLeaveTheDataAlone()
        Dim db = CurrencyDatabase()
        Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")

        ' The update routines rely on this: adding a column that exists fails, and the run goes on.
        Dim args() As Object = {"alter table CurrencyMast add Conv_Factor decimal(18,5)", Nothing}
        Call_(GetType(PrisaTro.PrisaTroTrans), p, "ExecuteSQL", args)
        Assert.Contains("Conv_Factor", CStr(args(1)))
        Dim message = ""
        ' On failure this read returns Nothing and puts the server's error, which names the
        ' missing table, into message.
        Assert.Null(p.GetDataSet_Without_Show_ErrorMessage("select Conv_Factor from No_Such_Table", message))
        Assert.Contains("No_Such_Table", message)
        ' The stored factor is still 4.25, so neither failing statement changed the row.
        Assert.Equal(4.25D, CDec(db.Scalar("select Conv_Factor from CurrencyMast")))
    End Sub

    <Fact>
    Public Sub TorveVanMain_ExecuteSQL_ThenGetDataSet_OnTheGlobalConnection()
        Dim db = CurrencyDatabase()
        ' TorveVan's types are reached through reflection, and its settings are shared fields, so
        ' the values written here persist for later tests in the same process.
        Dim app = Assembly.Load("TorveVan")
        Dim globals = app.GetType("TorveVan.General_Variables")
        Dim main = app.GetType("TorveVan.Main")
        ' The connection settings SystemCfg takes from POS.ini.
        globals.GetField("M_MS_Access_Database").SetValue(Nothing, False)
        globals.GetField("M_MS_Sql_Database").SetValue(Nothing, True)
        globals.GetField("M_IXBEVO_SQL_SERVER_NAME").SetValue(Nothing, db.Server)
        globals.GetField("M_IXBEVO_SQL_DB_NAME").SetValue(Nothing, db.Name)
        globals.GetField("M_SQL_User").SetValue(Nothing, TestDatabase.User)
        globals.GetField("M_SQL_Password").SetValue(Nothing, TestDatabase.Password)
        globals.GetField("M_IXBEVO_SQL_PASSWORD").SetValue(Nothing, "")
        ' Opening reads the fields just set, so they must all be in place before this call.
        Call_(main, Nothing, "M_Proc_Open_Connection_Gloablly", {})
        Try
            Dim args() As Object = {"update CurrencyMast set Conv_Factor = Conv_Factor + 1", Nothing}
            Call_(main, Nothing, "ExecuteSQL", args)
            Assert.Equal("", args(1))
            ' The second slot receives the read's message as in ExecuteSQL; the last two arguments
            ' are passed as the program's callers pass them.
            Dim read() As Object = {"select Currency_Short_Name, Conv_Factor from CurrencyMast", Nothing, "", False}
            Dim ds = CType(Call_(main, Nothing, "GetDataSet", read), DataSet)

            Assert.Equal("", read(1))
            Assert.Equal(1, ds.Tables(0).Rows.Count)
            Assert.Equal("EUR", ds.Tables(0).Rows(0)("Currency_Short_Name"))
            Assert.Equal(5.25D, CDec(ds.Tables(0).Rows(0)("Conv_Factor")))

            ' A statement that fails comes back as its message, not as an exception.
            args = {"update No_Such_Table set Conv_Factor = 1", Nothing}
            Call_(main, Nothing, "ExecuteSQL", args)
            Assert.Contains("No_Such_Table", CStr(args(1)))
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the shared connection open
            ' for the next test.
            Call_(main, Nothing, "M_Proc_Close_Connection_Gloablly", {})
        End Try
    End Sub

    <Fact>
    Public Sub TorveVanMain_GetDataSet_SERVER_NEW_ReadsTheRemoteServer()
        Dim db = CurrencyDatabase()
        Dim app = Assembly.Load("TorveVan")
        Dim globals = app.GetType("TorveVan.General_Variables")
        Dim main = app.GetType("TorveVan.Main")
        ' The remote server of a CLIENT station, as the company record gives it (the login is sa).
        Dim saved = globals.GetField("M_Company_Data").GetValue(Nothing)
        Dim company = CType(saved, PrisaTro.Company_Data)
        company.RSDB_Type = "SQL"
        company.RServer_Name = db.Server
        company.RSDB_Name = db.Name
        company.RServer_PWD = TestDatabase.Password
        company.RServer_PWD_POLICY = ""
        ' The changed company record only takes effect once written back into the shared field,
        ' which is what the read below consults.
        globals.GetField("M_Company_Data").SetValue(Nothing, company)
        Try
            Dim read() As Object = {"select Currency_Short_Name from CurrencyMast", Nothing, "", False}
            ' The remote-server read is pointed at the test database itself, so finding the EUR
            ' row written by CurrencyDatabase shows it followed the company record's server,
            ' database and password.
            Dim ds = CType(Call_(main, Nothing, "GetDataSet_SERVER_NEW", read), DataSet)

            Assert.Equal("", read(1))
            Assert.Equal("EUR", ds.Tables(0).Rows(0)("Currency_Short_Name"))
        Finally
            globals.GetField("M_Company_Data").SetValue(Nothing, saved)
        End Try
    End Sub

End Class
