' Stand-in for Microsoft SQL Server: runs the statements of a batch on the client connection's own
' SQLite connection. SELECT (also SELECT ... INTO), INSERT, UPDATE ... FROM, DELETE, CREATE/ALTER/DROP
' TABLE, CREATE/DROP INDEX, TRUNCATE, transactions and SET options; anything else is an error that
' names the construct. Result columns carry the declared T-SQL types.
Imports System.IO
Imports System.Net
Imports System.Text
Imports Mono.Data.Sqlite

Namespace SqlServer

    Friend Class QueryResult
        Public Names As New List(Of String)
        Public Decls As New List(Of String)
        Public NotNull As New List(Of Boolean)  ' filled when asked: the column comes straight from a NOT NULL column
        Public Types As New List(Of ColType)
        Public Raw As New List(Of Object())
        Public Rows As New List(Of Object())
    End Class

    Friend Class Engine
        Private ReadOnly conn As SqliteConnection
        Private ReadOnly dbFile As String
        Public ReadOnly DatabaseName As String
        Public ReadOnly ClientHost As String
        Public ReadOnly AppName As String
        Public ReadOnly UserName As String
        Private ReadOnly localEp As IPEndPoint
        Private ReadOnly remoteEp As IPEndPoint
        Private tranCount As Integer
        Private tranId As Long
        Private nocount As Boolean
        Private identityInsert As String
        Private schemaVersion As Long = -1
        Private tableCache As New Dictionary(Of String, TableDef)(StringComparer.OrdinalIgnoreCase)
        Private indexCache As New List(Of String())  ' sqlite name, table, sql
        ' Table definitions are parsed once per CREATE TABLE text, for all connections; they are not changed after.
        Private Shared ReadOnly ParsedTables As New Concurrent.ConcurrentDictionary(Of String, TableDef)
        Private prms As Dictionary(Of String, Object)
        Private interrupted As Boolean
        Private Const BusySeconds As Integer = 15
        Private Shared ReadOnly Trace As Boolean = Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_TRACE") = "1"

        Public Sub New(db As String, host As String, app As String, user As String, local As IPEndPoint, remote As IPEndPoint)
            DatabaseName = db : ClientHost = host : AppName = app : UserName = If(user = "", "sa", user)
            localEp = local : remoteEp = remote
            dbFile = Program.DatabaseFile(db)
            conn = New SqliteConnection("Data Source=" & dbFile & ";Version=3;Journal Mode=Default;Synchronous=Normal;Default Timeout=" & BusySeconds)
            conn.Open()
            Exec("PRAGMA busy_timeout=" & (BusySeconds * 1000))
            For attempt = 1 To 50
                Try
                    Exec("PRAGMA journal_mode=WAL")
                    Exit For
                Catch ex As SqliteException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            Exec("PRAGMA synchronous=NORMAL")
            Exec("PRAGMA foreign_keys=ON")
            ' SQLite 3.40 hashes text by its length in the Bloom filter of an automatic index, so a join on
            ' tsql_ci columns lost the rows that differ only in trailing spaces ('x' = 'x '). The filter is
            ' turned off on this connection (SQLITE_TESTCTRL_OPTIMIZATIONS, SQLITE_BloomFilter).
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim base = GetType(SqliteConnection).GetField("_sql", flags).GetValue(conn)
            Dim handle = base.GetType().GetField("_sql", flags).GetValue(base)
            sqlite3_test_control(15, CType(handle.GetType().GetField("handle", flags).GetValue(handle), IntPtr), &H80000)
        End Sub

        <Runtime.InteropServices.DllImport("sqlite3")>
        Private Shared Function sqlite3_test_control(op As Integer, db As IntPtr, mask As Integer) As Integer
        End Function

        ''' <summary>The client's attention (cancel): stops the statement that runs now.</summary>
        Public Sub Interrupt()
            ' Execute answers an interrupted statement inside a transaction by calling
            ' RollbackTran, so a cancel also ends the client's transaction; SQL Server leaves the
            ' transaction open after a cancel unless XACT_ABORT is on.
            interrupted = True
            ' Mono.Data.Sqlite keeps sqlite3_interrupt behind its internal SQLiteBase.Cancel().
            Try
                Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                Dim base = GetType(SqliteConnection).GetField("_sql", flags).GetValue(conn)
                base.GetType().GetMethod("Cancel", flags).Invoke(base, Nothing)
            Catch ex As Exception
                Console.Error.WriteLine("cannot interrupt: " & ex.Message)
            End Try
        End Sub

        Public Sub Close()
            Try
                conn.Close()
            Catch
            End Try
        End Sub

        ' ------------------------------------------------------------ plumbing

        Private Function Cmd(sql As String) As SqliteCommand
            Dim c = conn.CreateCommand()
            If Trace Then Console.Error.WriteLine("   sqlite> " & sql)
            c.CommandText = sql
            c.CommandTimeout = BusySeconds
            If prms IsNot Nothing Then
                For Each kv In prms
                    If sql.IndexOf(kv.Key, StringComparison.OrdinalIgnoreCase) >= 0 Then c.Parameters.Add(New SqliteParameter(kv.Key, BindValue(kv.Value)))
                Next
            End If
            Return c
        End Function

        Private Function Exec(sql As String) As Integer
            Using c = Cmd(sql)
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Private Function Scalar(sql As String) As Object
            Using c = Cmd(sql)
                Return c.ExecuteScalar()
            End Using
        End Function

        Private Shared Function BindValue(v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            If TypeOf v Is DateTime Then Return ToText(CDate(v))
            If TypeOf v Is Decimal Then
                Dim d = CDec(v)
                ' A decimal with a fraction, or a whole one of 9e18 or more, is bound as a double.
                ' Parameters with more than about 15 significant digits therefore lose precision
                ' here, while SQL Server keeps decimal values exact.
                If d = Decimal.Truncate(d) AndAlso Math.Abs(d) < 9.0E+18D Then Return CLng(d)
                Return CDbl(d)
            End If
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return CLng(v)
            If TypeOf v Is Single Then Return CDbl(v)
            If TypeOf v Is Guid OrElse TypeOf v Is TimeSpan Then Return v.ToString()
            Return v
        End Function

        Public Shared Function ErrorItem(number As Integer, message As String) As ResultItem
            Return New ResultItem With {.ErrorNumber = number, .Message = message}
        End Function

        Private Sub RefreshSchema(Optional force As Boolean = False)
            Dim v = CLng(Scalar("PRAGMA schema_version"))
            If v = schemaVersion AndAlso Not force Then Return
            schemaVersion = v
            tableCache.Clear()
            indexCache.Clear()
            Using c = Cmd("SELECT type, name, tbl_name, sql FROM sqlite_master WHERE sql IS NOT NULL AND name NOT LIKE 'sqlite_%'")
                Using r = c.ExecuteReader()
                    While r.Read()
                        Dim type = r.GetString(0), sql = r.GetString(3)
                        If type = "table" Then
                            Try
                                tableCache(r.GetString(1)) = ParsedTables.GetOrAdd(sql, Function(x) TableDef.Parse(x))
                            Catch ex As Exception
                                Console.Error.WriteLine("table " & r.GetString(1) & " not understood: " & ex.Message)
                            End Try
                        ElseIf type = "index" Then
                            indexCache.Add({r.GetString(1), r.GetString(2), sql})
                        End If
                    End While
                End Using
            End Using
        End Sub

        Public Function TableExists(name As String) As Boolean
            Return tableCache.ContainsKey(name)
        End Function

        Public Function GetTable(name As String) As TableDef
            Dim t As TableDef = Nothing
            tableCache.TryGetValue(name, t)
            Return t
        End Function

        Public Function ColumnDecl(table As String, column As String) As String
            Dim t = GetTable(table)
            If t Is Nothing Then Return Nothing
            Dim c = t.Column(column)
            Return If(c Is Nothing, Nothing, c.TypeText)
        End Function

        ''' <summary>The type of a parameter as its value shows it.</summary>
        Public Function ParamType(name As String) As ColType
            Dim v As Object = Nothing
            If prms Is Nothing OrElse Not prms.TryGetValue(name, v) Then Return Nothing
            If TypeOf v Is Decimal Then
                Dim sc = (Decimal.GetBits(CDec(v))(3) >> 16) And &HFF
                Return ColType.Make("decimal", 38, sc)
            End If
            If TypeOf v Is Boolean Then Return ColType.Make("bit")
            If TypeOf v Is DateTime Then Return ColType.Make("datetime")
            If TypeOf v Is Double Then Return ColType.Make("float")
            If TypeOf v Is Long AndAlso (CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue) Then Return ColType.Make("bigint")
            If TypeOf v Is String Then Return ColType.Make("nvarchar")
            Return Nothing
        End Function

        ' ------------------------------------------------------------ properties the T-SQL can ask for

        Public Function ServerProperty(p As String) As String
            Select Case p.ToLowerInvariant()
                Case "machinename", "servername", "computernamephysicalnetbios" : Return Translator.Lit(Environment.MachineName)
                Case "edition" : Return "'SQL Server stand-in (SQLite " & conn.ServerVersion & ")'"
                ' These properties return fixed text that is the same on every machine and for
                ' every database, whatever the actual data or SQLite build.
                Case "productversion" : Return "'15.0.2000.5'"
                Case "productlevel" : Return "'RTM'"
                Case "engineedition" : Return "4"
                Case "collation" : Return "'SQL_Latin1_General_CP1_CI_AS'"
                Case "isintegratedsecurityonly", "isclustered", "isfulltextinstalled" : Return "0"
                Case Else : Return "NULL"
            End Select
        End Function

        Public Function ConnectionProperty(p As String) As String
            Select Case p.ToLowerInvariant()
                Case "net_transport", "physical_net_transport" : Return "'TCP'"
                Case "protocol_type" : Return "'TSQL'"
                Case "auth_scheme" : Return "'SQL'"
                Case "local_net_address" : Return Translator.Lit(localEp.Address.ToString())
                Case "local_tcp_port" : Return localEp.Port.ToString()
                Case "client_net_address" : Return Translator.Lit(remoteEp.Address.ToString())
                Case Else : Return "NULL"
            End Select
        End Function

        Public Function GlobalVariable(name As String) As String
            Select Case name.ToUpperInvariant()
                Case "VERSION" : Return Translator.Lit("SQL Server stand-in 15.0.2000.5 (runs T-SQL on SQLite " & conn.ServerVersion & ")" & vbLf & vbTab & Environment.OSVersion.ToString())
                ' last_insert_rowid() is the rowid of the connection's latest INSERT into any
                ' table. After an insert into a table without an identity column, @@IDENTITY here
                ' gives that row's rowid, while SQL Server returns NULL.
                Case "IDENTITY" : Return "last_insert_rowid()"
                ' changes() counts only the rows of the latest INSERT, UPDATE or DELETE. After a
                ' SELECT, @@ROWCOUNT still shows that earlier count, while SQL Server gives the
                ' number of rows the SELECT returned.
                Case "ROWCOUNT" : Return "changes()"
                Case "SERVERNAME" : Return Translator.Lit(Environment.MachineName)
                Case "SERVICENAME" : Return "'MSSQLSERVER'"
                ' Every connection reports the same session id, so @@SPID cannot tell two sessions
                ' apart as it can on SQL Server.
                Case "SPID" : Return "51"
                Case "TRANCOUNT" : Return tranCount.ToString()
                ' @@ERROR is always 0. Any error ends the batch in Execute, so no later statement
                ' in it can read a failing error number as it could on SQL Server.
                Case "ERROR" : Return "0"
                ' These are always us_english and 7, because DoSet accepts SET LANGUAGE and SET
                ' DATEFIRST but changes nothing.
                Case "LANGUAGE" : Return "'us_english'"
                Case "DATEFIRST" : Return "7"
                Case "MAX_PRECISION" : Return "38"
                Case Else : Throw New SqlError(137, "Must declare the scalar variable ""@@" & name & """.")
            End Select
        End Function

        Public Function SysDatabases() As String
            Dim rows As New List(Of String)
            ' Ids are given from 5 upward in the order Directory.GetFiles returns the files, so a
            ' database's dbid can change when a .sqlite file is added or removed. master, tempdb,
            ' model and msdb appear only if files with those names exist.
            Dim id = 5
            For Each f In Directory.GetFiles(Program.DataFolder, "*.sqlite")
                rows.Add("SELECT " & Translator.Lit(Path.GetFileNameWithoutExtension(f)) & " AS name, " & id & " AS dbid, " & Translator.Lit(f) & " AS filename")
                id += 1
            Next
            Return "(" & String.Join(" UNION ALL ", rows) & ") AS sysdatabases"
        End Function

        ' ------------------------------------------------------------ transactions

        Public Function BeginTran() As ResultItem
            tranCount += 1
            If tranCount > 1 Then Return Nothing
            Try
                ' BEGIN IMMEDIATE takes SQLite's single write lock on the whole database file.
                ' While one connection holds a transaction, every other connection's BEGIN TRAN or
                ' write waits up to BusySeconds (15 s) and then gets error 1222. SQL Server locks
                ' rows and pages, so there transactions on different rows or tables do not block
                ' each other.
                Exec("BEGIN IMMEDIATE")
            Catch ex As SqliteException
                tranCount = 0
                Return MapError(ex)
            End Try
            tranId += 1
            Return New ResultItem With {.TranChange = 8, .TranId = tranId}
        End Function

        Public Function CommitTran() As ResultItem
            If tranCount = 0 Then Return ErrorItem(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
            tranCount -= 1
            If tranCount > 0 Then Return Nothing
            Try
                Exec("COMMIT")
            Catch ex As SqliteException
                Dim e = MapError(ex)
                Try
                    Exec("ROLLBACK")
                Catch
                End Try
                Return e
            End Try
            Return New ResultItem With {.TranChange = 9, .TranId = tranId}
        End Function

        Public Function RollbackTran() As ResultItem
            If tranCount = 0 Then Return ErrorItem(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
            tranCount = 0
            Try
                Exec("ROLLBACK")
            Catch ex As SqliteException
            End Try
            Return New ResultItem With {.TranChange = 10, .TranId = tranId}
        End Function

        Public Function SaveTran(name As String) As ResultItem
            If tranCount = 0 Then Return ErrorItem(628, "Cannot issue SAVE TRANSACTION when there is no active transaction.")
            Exec("SAVEPOINT " & Translator.Q("sp_" & name))
            Return Nothing
        End Function

        Public Function RollbackToSavepoint(name As String) As ResultItem
            Try
                Exec("ROLLBACK TO " & Translator.Q("sp_" & name))
            Catch ex As SqliteException
                Return ErrorItem(6401, "Cannot roll back " & name & ". No transaction or savepoint of that name was found.")
            End Try
            Return Nothing
        End Function

        Public Sub ResetSession()
            If tranCount > 0 Then
                tranCount = 0
                Try
                    Exec("ROLLBACK")
                Catch
                End Try
            End If
            nocount = False
            identityInsert = Nothing
        End Sub

        ' ------------------------------------------------------------ batches

        Public Function Execute(sql As String, parameters As Dictionary(Of String, Object)) As List(Of ResultItem)
            Dim items As New List(Of ResultItem)
            prms = parameters
            interrupted = False
            Try
                RefreshSchema()
                Dim toks = Lexer.Lex(sql)
                ' Any error ends the whole batch: the exception leaves this loop and the remaining
                ' statements never run. On SQL Server, most statement errors (a duplicate key, a
                ' NULL in a NOT NULL column, a foreign key conflict) end only that statement and
                ' the batch goes on.
                For Each st In Lexer.SplitStatements(toks)
                    RunStatement(st, items)
                Next
            Catch ex As SqlError
                items.Add(ErrorItem(ex.Number, ex.Message))
            Catch ex As SqliteException When interrupted
                ' SQLite ends the transaction of an interrupted statement; tell the client so.
                If tranCount > 0 Then items.Add(RollbackTran())
            Catch ex As SqliteException
                items.Add(MapError(ex))
            Catch ex As Exception
                items.Add(ErrorItem(50000, ex.GetType().Name & ": " & ex.Message))
                Console.Error.WriteLine("statement failed: " & sql & vbLf & ex.ToString())
            End Try
            items.RemoveAll(Function(x) x Is Nothing)
            Return items
        End Function

        Private Sub RunStatement(st As List(Of Tok), items As List(Of ResultItem))
            If st(0).IsWord("DECLARE", "IF", "WHILE", "RAISERROR", "RETURN", "GRANT", "MERGE", "WITH", "GOTO", "WAITFOR") OrElse
               (st(0).IsWord("BEGIN") AndAlso Not (st.Count > 1 AndAlso st(1).IsWord("TRAN", "TRANSACTION"))) Then
                Throw New SqlError(50000, st(0).Text.ToUpperInvariant() & If(st(0).IsWord("BEGIN"), " ... END blocks", " statements") & " are not supported by this SQL Server stand-in (the statement runs on SQLite).")
            End If
            ' Every parameter the statement names must be supplied; ? markers are not T-SQL.
            For Each t In st
                If t.Kind = TK.Op AndAlso t.Text = "?" Then Throw New SqlError(102, "Incorrect syntax near '?'.")
                If t.Kind = TK.Var AndAlso Not t.Text.StartsWith("@@") AndAlso (prms Is Nothing OrElse Not prms.ContainsKey(t.Text)) Then
                    Throw New SqlError(137, "Must declare the scalar variable """ & t.Text & """.")
                End If
            Next
            Dim w = st(0).U
            Dim w2 = If(st.Count > 1, st(1).U, "")
            Select Case w
                Case "SELECT" : DoSelect(st, items)
                Case "INSERT" : DoInsert(st, items)
                Case "UPDATE" : DoUpdate(st, items)
                Case "DELETE" : DoDelete(st, items)
                Case "CREATE"
                    If w2 = "TABLE" Then
                        DoCreateTable(st)
                    ElseIf {"INDEX", "UNIQUE", "CLUSTERED", "NONCLUSTERED"}.Contains(w2) Then
                        DoCreateIndex(st)
                    Else
                        Throw New SqlError(50000, "CREATE " & w2 & " is not supported by this SQL Server stand-in (the statement runs on SQLite).")
                    End If
                    items.Add(New ResultItem())
                Case "ALTER"
                    If w2 <> "TABLE" Then Throw New SqlError(50000, "ALTER " & w2 & " is not supported by this SQL Server stand-in.")
                    DoAlterTable(st)
                    items.Add(New ResultItem())
                Case "DROP"
                    If w2 = "TABLE" Then
                        DoDropTable(st)
                    ElseIf w2 = "INDEX" Then
                        DoDropIndex(st)
                    ElseIf w2 = "TRIGGER" OrElse w2 = "VIEW" OrElse w2 = "PROCEDURE" OrElse w2 = "PROC" OrElse w2 = "FUNCTION" Then
                        ' The stand-in cannot create these, so none exists.
                        Throw New SqlError(3701, "Cannot drop the " & st(1).Text.ToLowerInvariant() & " '" & If(st.Count > 2, st(st.Count - 1).Text, "") & "', because it does not exist or you do not have permission.")
                    Else
                        Throw New SqlError(50000, "DROP " & w2 & " is not supported by this SQL Server stand-in.")
                    End If
                    items.Add(New ResultItem())
                Case "TRUNCATE"
                    If w2 <> "TABLE" Then Throw New SqlError(156, "Incorrect syntax near the keyword 'TRUNCATE'.")
                    DoTruncate(st)
                    items.Add(New ResultItem())
                Case "BEGIN"
                    If w2 <> "TRAN" AndAlso w2 <> "TRANSACTION" Then Throw New SqlError(50000, "BEGIN ... END blocks are not supported by this SQL Server stand-in.")
                    Dim r = BeginTran()
                    If r IsNot Nothing AndAlso r.Message IsNot Nothing Then Throw New SqlError(r.ErrorNumber, r.Message)
                    items.Add(r)
                Case "COMMIT"
                    Dim r = CommitTran()
                    If r IsNot Nothing AndAlso r.Message IsNot Nothing Then Throw New SqlError(r.ErrorNumber, r.Message)
                    items.Add(r)
                Case "ROLLBACK"
                    Dim r As ResultItem
                    ' ROLLBACK TRAN with a name is always treated as a rollback to a savepoint,
                    ' and BeginTran keeps no transaction names. So BEGIN TRAN t1 followed by
                    ' ROLLBACK TRAN t1 fails with 6401 here, while SQL Server rolls back the whole
                    ' transaction.
                    If st.Count > 2 AndAlso (w2 = "TRAN" OrElse w2 = "TRANSACTION") AndAlso st(2).IsName Then
                        r = RollbackToSavepoint(st(2).Text)
                    Else
                        r = RollbackTran()
                    End If
                    If r IsNot Nothing AndAlso r.Message IsNot Nothing Then Throw New SqlError(r.ErrorNumber, r.Message)
                    items.Add(r)
                Case "SAVE"
                    Dim r = SaveTran(st(st.Count - 1).Text)
                    If r IsNot Nothing Then Throw New SqlError(r.ErrorNumber, r.Message)
                Case "SET" : DoSet(st)
                Case "PRINT"
                    Dim tr As New Translator(st, Me)
                    Dim v = Scalar("SELECT " & tr.Emit(1, st.Count))
                    items.Add(New ResultItem With {.IsInfo = True, .ErrorNumber = 0, .Message = Convert.ToString(v)})
                Case "USE"
                    If Not st(1).Text.Equals(DatabaseName, StringComparison.OrdinalIgnoreCase) Then Throw New SqlError(50000, "USE of another database is not supported by this SQL Server stand-in; connect with Initial Catalog=" & st(1).Text & ".")
                Case "EXEC", "EXECUTE"
                    ' Every procedure call fails with 2812, including system procedures such as
                    ' sp_executesql that SQL Server would run.
                    Throw New SqlError(2812, "Could not find stored procedure '" & w2.ToLowerInvariant() & "'.")
                Case Else
                    Throw New SqlError(50000, w & " statements are not supported by this SQL Server stand-in (the statement runs on SQLite).")
            End Select
        End Sub

        Private Sub DoSet(st As List(Of Tok))
            If st.Count < 2 Then Throw New SqlError(102, "Incorrect syntax near 'SET'.")
            If st(1).Kind = TK.Var Then Throw New SqlError(50000, "Variables are not supported by this SQL Server stand-in.")
            Select Case st(1).U
                Case "NOCOUNT" : nocount = st(st.Count - 1).IsWord("ON")
                Case "IDENTITY_INSERT"
                    Dim table = st(st.Count - 2).Text
                    If GetTable(table) Is Nothing Then Throw New SqlError(208, "Invalid object name '" & table & "'.")
                    ' Setting this ON for a second table silently moves it from the first, while
                    ' SQL Server refuses with an error while another table in the session has
                    ' IDENTITY_INSERT ON.
                    identityInsert = If(st(st.Count - 1).IsWord("ON"), table, Nothing)
                ' In particular, SET ROWCOUNT, FMTONLY, NOEXEC, SHOWPLAN_ALL, LOCK_TIMEOUT and
                ' XACT_ABORT change nothing. Statements still run and return every row, lock waits
                ' still end after BusySeconds, and with XACT_ABORT ON an error still does not roll
                ' back the open transaction.
                Case "ANSI_NULLS", "ANSI_PADDING", "ANSI_WARNINGS", "ARITHABORT", "CONCAT_NULL_YIELDS_NULL", "QUOTED_IDENTIFIER", "NUMERIC_ROUNDABORT",
                     "TRANSACTION", "LOCK_TIMEOUT", "TEXTSIZE", "LANGUAGE", "XACT_ABORT", "IMPLICIT_TRANSACTIONS", "DATEFIRST", "DEADLOCK_PRIORITY",
                     "ANSI_NULL_DFLT_ON", "ANSI_DEFAULTS", "CURSOR_CLOSE_ON_COMMIT", "DATEFORMAT", "ROWCOUNT", "STATISTICS", "SHOWPLAN_ALL", "FMTONLY", "NOEXEC"
                    ' Session options; the stand-in keeps SQL Server's defaults.
                Case Else
                    Throw New SqlError(195, "'" & st(1).Text & "' is not a recognized SET option.")
            End Select
        End Sub

        ' ------------------------------------------------------------ queries

        Private Function ReadValue(r As SqliteDataReader, i As Integer) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            Try
                Return r.GetValue(i)
            Catch
            End Try
            Try
                Return r.GetString(i)
            Catch
            End Try
            Try
                Return r.GetDouble(i)
            Catch
            End Try
            Return DBNull.Value
        End Function

        ''' <summary>Runs a query and types its columns: declared type, else the form of the expression, else its values.</summary>
        Private Function Query(sql As String, tr As Translator, Optional origins As Boolean = False) As QueryResult
            Dim q As New QueryResult()
            Using c = Cmd(sql)
                Using r = c.ExecuteReader()
                    Dim n = r.FieldCount
                    For i = 0 To n - 1
                        q.Names.Add(r.GetName(i))
                        Dim decl As String = ""
                        Try
                            decl = r.GetDataTypeName(i)
                        Catch
                        End Try
                        q.Decls.Add(If(decl, ""))
                    Next
                    If origins Then
                        For Each s As DataRow In r.GetSchemaTable().Rows
                            q.NotNull.Add(s("AllowDBNull") IsNot DBNull.Value AndAlso Not CBool(s("AllowDBNull")))
                        Next
                    End If
                    While r.Read()
                        Dim row(n - 1) As Object
                        For i = 0 To n - 1
                            row(i) = ReadValue(r, i)
                        Next
                        q.Raw.Add(row)
                    End While
                End Using
            End Using
            Dim items = tr.Items
            Dim aligned = items IsNot Nothing AndAlso items.Count = q.Names.Count AndAlso Not items.Any(Function(x) x.IsStar)
            For i = 0 To q.Names.Count - 1
                Dim t As ColType = Nothing
                If q.Decls(i) <> "" Then t = ColType.FromDeclared(q.Decls(i))
                If t Is Nothing AndAlso aligned Then t = items(i).Hint
                ' If the column has no declared type and the expression gives no hint, the type is
                ' taken from the rows returned. The same query can report int for one result
                ' (values 1 and 2) and float for another (1, 2 and 2.5), and an all-NULL or empty
                ' column comes back as nvarchar. SQL Server fixes a column's type from the query
                ' alone.
                t = Settle(t, q.Raw, i, q.Decls(i) <> "")
                q.Types.Add(t)
                If aligned AndAlso items(i).AliasName Is Nothing AndAlso Not items(i).IsColumn Then q.Names(i) = ""
            Next
            For Each raw In q.Raw
                Dim row(raw.Length - 1) As Object
                For i = 0 To raw.Length - 1
                    row(i) = ToClient(raw(i), q.Types(i))
                Next
                q.Rows.Add(row)
            Next
            Return q
        End Function

        ''' <summary>Checks a column type against the values and picks one from the values when none is known.</summary>
        Private Function Settle(t As ColType, rows As List(Of Object()), i As Integer, declared As Boolean) As ColType
            Dim anyLong = False, anyDouble = False, anyString = False, anyBlob = False, anyBig = False, anyFraction = False, allDates = True, anyLong32 = False
            Dim longest = 0
            For Each r In rows
                Dim v = r(i)
                If v Is DBNull.Value Then Continue For
                If TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then
                    anyLong = True
                    Dim l = Convert.ToInt64(v)
                    If l > Integer.MaxValue OrElse l < Integer.MinValue Then anyBig = True
                    allDates = False
                ElseIf TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single Then
                    anyDouble = True
                    Dim d = Convert.ToDouble(v)
                    If d <> Math.Floor(d) Then anyFraction = True
                    If Math.Abs(d) > Integer.MaxValue Then anyBig = True
                    allDates = False
                ElseIf TypeOf v Is String Then
                    anyString = True
                    longest = Math.Max(longest, CStr(v).Length)
                    If Not IsNormalDate(CStr(v)) Then allDates = False
                ElseIf TypeOf v Is Byte() Then
                    anyBlob = True : allDates = False
                    longest = Math.Max(longest, CType(v, Byte()).Length)
                ElseIf TypeOf v Is DateTime Then
                Else
                    allDates = False
                End If
            Next
            If t IsNot Nothing Then
                If (t.Kind = "nvarchar" OrElse t.Kind = "varbinary") AndAlso longest > 4000 Then t = New ColType With {.Kind = t.Kind, .IsMax = True}
                If t.Kind = "int" OrElse t.Kind = "smallint" OrElse t.Kind = "tinyint" Then
                    If Not declared AndAlso anyFraction Then Return ColType.Make("float")
                    If anyBig Then Return ColType.Make("bigint")
                End If
                Return t
            End If
            If anyBlob Then Return New ColType With {.Kind = "varbinary", .IsMax = longest > 8000}
            If anyString Then
                If allDates AndAlso Not anyLong AndAlso Not anyDouble Then Return ColType.Make("datetime")
                Return New ColType With {.Kind = "nvarchar", .IsMax = longest > 4000}
            End If
            If anyDouble Then Return ColType.Make("float")
            If anyLong Then Return ColType.Make(If(anyBig, "bigint", "int"))
            If rows.Count > 0 AndAlso rows.All(Function(r) TypeOf r(i) Is DateTime OrElse r(i) Is DBNull.Value) AndAlso rows.Any(Function(r) TypeOf r(i) Is DateTime) Then Return ColType.Make("datetime")
            Return New ColType With {.Kind = "nvarchar"}
        End Function

        ''' <summary>A SQLite value as the .NET value of the column's client type.</summary>
        Private Shared Function ToClient(v As Object, t As ColType) As Object
            If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
            ' If a stored value cannot be converted to the column's client type, the client gets
            ' NULL instead of a conversion error as on SQL Server. For example, a float of 1e20 in
            ' a bigint column makes CLng overflow, so it is sent as NULL.
            Try
                Select Case t.Kind
                    Case "int", "bigint", "smallint", "tinyint"
                        If TypeOf v Is String Then v = ToNumber(v, "float")
                        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
                        If TypeOf v Is DateTime Then Return CLng((CDate(v) - New DateTime(1900, 1, 1)).TotalDays)
                        Return CLng(Math.Truncate(Convert.ToDouble(v)))
                    Case "bit"
                        If TypeOf v Is Boolean Then Return v
                        If TypeOf v Is String Then
                            Dim s = CStr(v).Trim()
                            If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return True
                            If s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return False
                            v = ToNumber(v, "float")
                        End If
                        Return Convert.ToDouble(v) <> 0
                    Case "decimal"
                        If TypeOf v Is String Then v = ToNumber(v, "decimal")
                        If TypeOf v Is Boolean Then Return If(CBool(v), 1D, 0D)
                        Return Math.Round(Convert.ToDecimal(v), Math.Min(t.Scale, 28), MidpointRounding.AwayFromZero)
                    Case "float", "real"
                        If TypeOf v Is String Then v = ToNumber(v, "float")
                        If TypeOf v Is Boolean Then Return If(CBool(v), 1.0, 0.0)
                        Return Convert.ToDouble(v)
                    Case "datetime", "date"
                        Dim d As DateTime
                        If TypeOf v Is DateTime Then
                            d = CDate(v)
                        ElseIf TypeOf v Is String Then
                            If Not TryParseDate(CStr(v), False, d) Then Return DBNull.Value
                        Else
                            d = New DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v))
                        End If
                        Return If(t.Kind = "date", d.Date, d)
                    Case "varbinary"
                        If TypeOf v Is Byte() Then Return v
                        Return Encoding.UTF8.GetBytes(Convert.ToString(v, Inv))
                    Case Else
                        If TypeOf v Is String Then Return v
                        If TypeOf v Is DateTime Then Return ToText(CDate(v))
                        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
                        Return NumText(v)
                End Select
            Catch ex As SqlError
                Return DBNull.Value
            Catch ex As OverflowException
                Return DBNull.Value
            Catch ex As InvalidCastException
                Return DBNull.Value
            Catch ex As FormatException
                Return DBNull.Value
            End Try
        End Function

        ''' <summary>
        ''' Only the last part is kept, so db2.dbo.T and sales.T both mean table T of the connected
        ''' database. Schemas and other databases, which SQL Server would resolve, are not told
        ''' apart.
        ''' </summary>
        Private Shared Function NameAt(st As List(Of Tok), ByRef k As Integer) As String
            ' A possibly dotted name (db.dbo.T, dbo.T, [T]); returns the last part.
            If k >= st.Count OrElse Not st(k).IsName Then Throw New SqlError(102, "Incorrect syntax near '" & If(k < st.Count, st(k).Text, "end of statement") & "'.")
            Dim name = st(k).Text
            k += 1
            While k + 1 < st.Count AndAlso st(k).Kind = TK.Dot
                If st(k + 1).Kind = TK.Dot Then k += 1
                name = st(k + 1).Text
                k += 2
            End While
            Return name
        End Function

        Private Sub DoSelect(st As List(Of Tok), items As List(Of ResultItem))
            Dim tr As New Translator(st, Me)
            Dim fromIdx = tr.FindTop(1, st.Count, "FROM", "UNION")
            Dim intoIdx = tr.FindTop(1, fromIdx, "INTO")
            If intoIdx < fromIdx Then
                Dim k = intoIdx + 1
                Dim target = NameAt(st, k)
                Dim rest = st.Take(intoIdx).Concat(st.Skip(k)).ToList()
                SelectInto(target, rest, items)
                Return
            End If
            Dim q = Query(tr.Emit(0, st.Count, True), tr)
            Dim item As New ResultItem With {.Columns = New List(Of ResultColumn), .Rows = q.Rows}
            For i = 0 To q.Names.Count - 1
                item.Columns.Add(New ResultColumn With {.Name = q.Names(i), .Type = q.Types(i)})
            Next
            items.Add(item)
        End Sub

        Private Shared Function DeclOf(t As ColType, literalLength As Integer) As String
            Select Case t.Kind
                Case "decimal" : Return "decimal(" & t.Precision & "," & t.Scale & ")"
                Case "nvarchar" : Return If(literalLength > 0, "varchar(" & literalLength & ")", "varchar(-1)")
                Case "varbinary" : Return "varbinary(-1)"
                Case Else : Return t.Kind
            End Select
        End Function

        Private Sub SelectInto(target As String, st As List(Of Tok), items As List(Of ResultItem))
            If TableExists(target) Then Throw New SqlError(2714, "There is already an object named '" & target & "' in the database.")
            Dim tr As New Translator(st, Me)
            Dim q = Query(tr.Emit(0, st.Count, True), tr, True)
            Dim fromIdx = tr.FindTop(1, st.Count, "FROM")
            Dim singleSource = fromIdx < st.Count AndAlso tr.FindTop(fromIdx, st.Count, "JOIN") = st.Count AndAlso
                               tr.SplitCommas(fromIdx + 1, tr.FindTop(fromIdx + 1, st.Count, "WHERE", "GROUP", "ORDER", "HAVING", "UNION")).Count = 1
            ' A column taken straight from a NOT NULL column stays NOT NULL, unless an outer join or a UNION may bring NULLs;
            ' an expression or a subquery is nullable.
            Dim keepNotNull = fromIdx < st.Count AndAlso tr.FindTop(fromIdx, st.Count, "LEFT", "RIGHT", "FULL", "OUTER", "UNION") = st.Count
            Dim td As New TableDef With {.Name = target}
            Dim aligned = tr.Items IsNot Nothing AndAlso tr.Items.Count = q.Names.Count AndAlso Not tr.Items.Any(Function(x) x.IsStar)
            For i = 0 To q.Names.Count - 1
                Dim nm = q.Names(i)
                If nm = "" Then Throw New SqlError(1038, "An object or column name is missing or empty. For SELECT INTO statements, verify each column has a name.")
                If td.Column(nm) IsNot Nothing Then Throw New SqlError(2705, "Column names in each table must be unique. Column name '" & nm & "' in table '" & target & "' is specified more than once.")
                Dim col As New ColumnDef With {.Name = nm, .NotNull = keepNotNull AndAlso q.NotNull(i) AndAlso (Not aligned OrElse tr.Items(i).IsColumn)}
                Dim decl = q.Decls(i).ToLowerInvariant()
                If decl = "integer" AndAlso singleSource AndAlso Not td.Columns.Any(Function(c) c.Identity) Then
                    col.Identity = True : col.TypeText = "int"
                ElseIf decl <> "" Then
                    col.TypeText = If(decl = "integer", "int", decl)
                Else
                    col.TypeText = DeclOf(q.Types(i), If(aligned, tr.Items(i).LiteralLength, 0))
                End If
                td.Columns.Add(col)
            Next
            Savepoint(Sub()
                          Exec(td.ToSql())
                          Dim names = String.Join(", ", td.Columns.Select(Function(c) Translator.Q(c.Name)))
                          Dim marks = String.Join(", ", td.Columns.Select(Function(c, j) "@c" & j))
                          Using ins = conn.CreateCommand()
                              ins.CommandText = "INSERT INTO " & Translator.Q(target) & " (" & names & ") VALUES (" & marks & ")"
                              ins.CommandTimeout = BusySeconds
                              For Each r In q.Raw
                                  ' New parameters for each row: a parameter keeps the type of its first value (a whole 5 would bind a later 7.5 as the integer 8).
                                  ins.Parameters.Clear()
                                  ins.Parameters.AddRange(r.Select(Function(v, j) New SqliteParameter("@c" & j, BindValue(v))).ToArray())
                                  ins.ExecuteNonQuery()
                              Next
                          End Using
                      End Sub)
            RefreshSchema(True)
            items.Add(New ResultItem With {.Count = If(nocount, -1, q.Raw.Count), .CurCmd = &HC3})
        End Sub

        ''' <summary>Runs the work as one unit: on failure nothing of it stays.</summary>
        Private Sub Savepoint(work As Action)
            Exec("SAVEPOINT tsql_unit")
            Try
                work()
                Exec("RELEASE tsql_unit")
            Catch
                Try
                    Exec("ROLLBACK TO tsql_unit")
                    Exec("RELEASE tsql_unit")
                Catch
                End Try
                Throw
            End Try
        End Sub

        ' ------------------------------------------------------------ INSERT / UPDATE / DELETE

        Private Sub DoInsert(st As List(Of Tok), items As List(Of ResultItem))
            Dim k = 1
            If k < st.Count AndAlso st(k).IsWord("INTO") Then k += 1
            Dim target = NameAt(st, k)
            Dim td = GetTable(target)
            If td Is Nothing Then Throw New SqlError(208, "Invalid object name '" & target & "'.")
            Dim tr As New Translator(st, Me)
            Dim cols As New List(Of ColumnDef)
            If k < st.Count AndAlso st(k).Kind = TK.LP AndAlso Not st(k + 1).IsWord("SELECT") Then
                Dim close = tr.Match(k)
                For Each r In tr.SplitCommas(k + 1, close)
                    Dim nm = st(r(1) - 1).Text
                    Dim c = td.Column(nm)
                    If c Is Nothing Then Throw New SqlError(207, "Invalid column name '" & nm & "'.")
                    cols.Add(c)
                Next
                k = close + 1
            Else
                cols.AddRange(td.Columns.Where(Function(c) Not c.Identity))
            End If
            Dim idc = cols.FirstOrDefault(Function(c) c.Identity)
            If idc IsNot Nothing AndAlso Not String.Equals(identityInsert, td.Name, StringComparison.OrdinalIgnoreCase) Then
                Throw New SqlError(544, "Cannot insert explicit value for identity column in table '" & td.Name & "' when IDENTITY_INSERT is set to OFF.")
            End If
            If k >= st.Count Then Throw New SqlError(102, "Incorrect syntax near '" & st(st.Count - 1).Text & "'.")
            If st(k).IsWord("EXEC", "EXECUTE") Then Throw New SqlError(50000, "INSERT ... EXEC is not supported by this SQL Server stand-in.")
            If st(k).IsWord("DEFAULT") Then
                items.Add(New ResultItem With {.Count = If(nocount, -1, Exec("INSERT INTO " & Translator.Q(td.Name) & " DEFAULT VALUES")), .CurCmd = &HC3})
                Return
            End If
            ' What each value meets: the class of its column.
            Dim classes = cols.Select(Function(c) Translator.TypeClass(c.TypeText)).ToList()
            If st(k).IsWord("VALUES") Then
                Dim g = k + 1
                While g < st.Count AndAlso st(g).Kind = TK.LP
                    Dim close = tr.Match(g)
                    Dim vals = tr.SplitCommas(g + 1, close)
                    If vals.Count > cols.Count Then Throw New SqlError(110, "There are fewer columns in the INSERT statement than values specified in the VALUES clause. The number of values in the VALUES clause must match the number of columns specified in the INSERT statement.")
                    If vals.Count < cols.Count Then Throw New SqlError(109, "There are more columns in the INSERT statement than values specified in the VALUES clause. The number of values in the VALUES clause must match the number of columns specified in the INSERT statement.")
                    For j = 0 To vals.Count - 1
                        If vals(j)(1) - vals(j)(0) = 1 Then tr.Forced(vals(j)(0)) = classes(j)
                    Next
                    g = close + 1
                    If g < st.Count AndAlso st(g).Kind = TK.Comma Then g += 1
                End While
            ElseIf st(k).IsWord("SELECT") Then
                Dim listEnd = tr.FindTop(k + 1, st.Count, "FROM", "WHERE", "GROUP", "ORDER", "UNION")
                Dim s = k + 1
                If st(s).IsWord("DISTINCT", "ALL") Then s += 1
                If st(s).IsWord("TOP") Then s += If(st(s + 1).Kind = TK.LP, tr.Match(s + 1) - s + 1, 2)
                Dim vals = tr.SplitCommas(s, listEnd)
                For j = 0 To Math.Min(vals.Count, cols.Count) - 1
                    If vals(j)(1) - vals(j)(0) = 1 Then tr.Forced(vals(j)(0)) = classes(j)
                Next
            End If
            tr.ForcedStrict = True
            Dim sql = "INSERT INTO " & Translator.Q(td.Name) & " (" & String.Join(", ", cols.Select(Function(c) Translator.Q(c.Name))) & ") " & tr.Emit(k, st.Count, True)
            Dim n = Exec(sql)
            items.Add(New ResultItem With {.Count = If(nocount, -1, n), .CurCmd = &HC3})
        End Sub

        ''' <summary>The FROM clause of UPDATE/DELETE: its table entries with their joins.</summary>
        Private Class FromEntry
            Public JoinA, JoinB As Integer      ' join words (empty for the first entry and for commas)
            Public Comma As Boolean
            Public RefA, RefB As Integer        ' table reference with alias
            Public OnA, OnB As Integer          ' ON condition (OnA = OnB when none)
            Public Table As String
            Public AliasName As String
        End Class

        Private Function ParseFrom(tr As Translator, a As Integer, b As Integer) As List(Of FromEntry)
            Dim st = tr.Tokens
            Dim l As New List(Of FromEntry)
            Dim i = a
            Dim e As New FromEntry With {.JoinA = a, .JoinB = a}
            Do
                ' table reference
                e.RefA = i
                If st(i).Kind = TK.LP Then
                    i = tr.Match(i) + 1
                Else
                    Dim k = i
                    e.Table = NameAt(st, k)
                    i = k
                End If
                If i < b AndAlso st(i).IsWord("AS") Then i += 1
                If i < b AndAlso st(i).IsName AndAlso Not st(i).IsWord("INNER", "LEFT", "RIGHT", "FULL", "CROSS", "JOIN", "ON", "WHERE", "WITH", "OUTER") Then
                    e.AliasName = st(i).Text : i += 1
                End If
                If i < b AndAlso st(i).IsWord("WITH") AndAlso st(i + 1).Kind = TK.LP Then i = tr.Match(i + 1) + 1
                e.RefB = i
                e.OnA = i : e.OnB = i
                If i < b AndAlso st(i).IsWord("ON") Then
                    e.OnA = i + 1
                    Dim j = i + 1
                    While j < b
                        If st(j).Kind = TK.LP OrElse st(j).IsWord("CASE") Then j = tr.Match(j) + 1 : Continue While
                        If st(j).Kind = TK.Comma OrElse st(j).IsWord("INNER", "LEFT", "RIGHT", "FULL", "CROSS", "JOIN") Then Exit While
                        j += 1
                    End While
                    e.OnB = j : i = j
                End If
                l.Add(e)
                If i >= b Then Exit Do
                e = New FromEntry()
                If st(i).Kind = TK.Comma Then
                    e.Comma = True : e.JoinA = i : e.JoinB = i + 1 : i += 1
                Else
                    e.JoinA = i
                    While i < b AndAlso Not st(i).IsWord("JOIN") : i += 1 : End While
                    i += 1
                    e.JoinB = i
                End If
            Loop While i < b
            Return l
        End Function

        ''' <summary>Finds the FROM entry that a T-SQL UPDATE/DELETE target names (table or alias).</summary>
        Private Function TargetEntry(entries As List(Of FromEntry), target As String) As FromEntry
            Dim byAlias = entries.FirstOrDefault(Function(x) x.AliasName IsNot Nothing AndAlso x.AliasName.Equals(target, StringComparison.OrdinalIgnoreCase))
            If byAlias IsNot Nothing Then Return byAlias
            Return entries.FirstOrDefault(Function(x) x.Table IsNot Nothing AndAlso x.AliasName Is Nothing AndAlso x.Table.Equals(target, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Function EmitFrom(tr As Translator, entries As List(Of FromEntry), skip As FromEntry, conds As List(Of String)) As String
            Dim sb As New StringBuilder()
            Dim first = True
            For Each e In entries
                If e Is skip Then
                    If e.OnB > e.OnA Then conds.Add("(" & tr.Emit(e.OnA, e.OnB) & ")")
                    Continue For
                End If
                If first Then
                    Dim jw = tr.TypeText(e.JoinA, e.JoinB).ToUpperInvariant()
                    If jw.Contains("LEFT") OrElse jw.Contains("RIGHT") OrElse jw.Contains("FULL") Then Throw New SqlError(50000, "An outer join to the target of UPDATE/DELETE is not supported by this SQL Server stand-in.")
                    sb.Append(tr.Emit(e.RefA, e.RefB))
                    If e.OnB > e.OnA Then conds.Add("(" & tr.Emit(e.OnA, e.OnB) & ")")
                    first = False
                Else
                    sb.Append(If(e.Comma, ", ", " " & tr.Emit(e.JoinA, e.JoinB) & " ")).Append(tr.Emit(e.RefA, e.RefB))
                    If e.OnB > e.OnA Then sb.Append(" ON ").Append(tr.Emit(e.OnA, e.OnB))
                End If
            Next
            Return sb.ToString()
        End Function

        Private Sub DoUpdate(st As List(Of Tok), items As List(Of ResultItem))
            Dim tr As New Translator(st, Me)
            Dim k = 1
            If st(k).IsWord("TOP") Then Throw New SqlError(50000, "UPDATE TOP is not supported by this SQL Server stand-in.")
            Dim target = NameAt(st, k)
            Dim setIdx = tr.FindTop(k, st.Count, "SET")
            If setIdx >= st.Count Then Throw New SqlError(102, "Incorrect syntax near '" & target & "'.")
            Dim fromIdx = tr.FindTop(setIdx, st.Count, "FROM")
            Dim whereIdx = tr.FindTop(setIdx, st.Count, "WHERE")
            Dim setEnd = Math.Min(fromIdx, whereIdx)
            Dim conds As New List(Of String)
            Dim table = target, aliasName As String = Nothing, fromSql As String = Nothing
            If fromIdx < whereIdx Then
                Dim entries = ParseFrom(tr, fromIdx + 1, whereIdx)
                Dim te = TargetEntry(entries, target)
                If te IsNot Nothing Then
                    table = te.Table : aliasName = te.AliasName
                    If table Is Nothing Then Throw New SqlError(50000, "UPDATE of a derived table is not supported by this SQL Server stand-in.")
                End If
                fromSql = EmitFrom(tr, entries, te, conds)
            End If
            Dim td = GetTable(table)
            If td Is Nothing Then Throw New SqlError(208, "Invalid object name '" & table & "'.")
            tr.ForcedStrict = True
            Dim sets As New List(Of String)
            For Each r In tr.SplitCommas(setIdx + 1, setEnd)
                Dim eq = r(0)
                ' Only =, += and -= are recognized. T-SQL's other compound assignments (*=, /=,
                ' %=, &=, |=, ^=) do not update anything; the SET item fails with an error
                ' instead.
                While eq < r(1) AndAlso Not (st(eq).Kind = TK.Op AndAlso (st(eq).Text = "=" OrElse st(eq).Text = "+=" OrElse st(eq).Text = "-="))
                    eq += 1
                End While
                If eq >= r(1) OrElse eq = r(0) Then Throw New SqlError(102, "Incorrect syntax near 'SET'.")
                Dim col = st(eq - 1).Text
                If td.Column(col) Is Nothing Then Throw New SqlError(207, "Invalid column name '" & col & "'.")
                If td.Column(col).Identity Then Throw New SqlError(8102, "Cannot update identity column '" & col & "'.")
                Dim rhs = tr.Emit(eq + 1, r(1))
                If st(eq).Text = "+=" Then rhs = "tsql_add(" & Translator.Q(col) & ", " & rhs & ")"
                If st(eq).Text = "-=" Then rhs = Translator.Q(col) & " - (" & rhs & ")"
                sets.Add(Translator.Q(td.Column(col).Name) & " = " & rhs)
            Next
            Dim sb As New StringBuilder("UPDATE " & Translator.Q(td.Name))
            If aliasName IsNot Nothing Then sb.Append(" AS ").Append(Translator.Q(aliasName))
            sb.Append(" SET ").Append(String.Join(", ", sets))
            If fromSql IsNot Nothing AndAlso fromSql <> "" Then sb.Append(" FROM ").Append(fromSql)
            If whereIdx < st.Count Then conds.Add("(" & tr.Emit(whereIdx + 1, st.Count) & ")")
            If conds.Count > 0 Then sb.Append(" WHERE ").Append(String.Join(" AND ", conds))
            Dim n = Exec(sb.ToString())
            items.Add(New ResultItem With {.Count = If(nocount, -1, n), .CurCmd = &HC5})
        End Sub

        Private Sub DoDelete(st As List(Of Tok), items As List(Of ResultItem))
            Dim tr As New Translator(st, Me)
            Dim k = 1
            If st(k).IsWord("TOP") Then Throw New SqlError(50000, "DELETE TOP is not supported by this SQL Server stand-in.")
            If st(k).IsWord("FROM") Then k += 1
            Dim target = NameAt(st, k)
            Dim whereIdx = tr.FindTop(k, st.Count, "WHERE")
            Dim sql As String
            If k < st.Count AndAlso st(k).IsWord("FROM") Then
                Dim entries = ParseFrom(tr, k + 1, whereIdx)
                Dim te = TargetEntry(entries, target)
                Dim table = If(te IsNot Nothing, te.Table, target)
                Dim td = GetTable(table)
                If td Is Nothing Then Throw New SqlError(208, "Invalid object name '" & table & "'.")
                Dim conds As New List(Of String)
                Dim fromSql = tr.Emit(k + 1, whereIdx)
                If whereIdx < st.Count Then conds.Add("(" & tr.Emit(whereIdx + 1, st.Count) & ")")
                Dim key = If(te IsNot Nothing AndAlso te.AliasName IsNot Nothing, Translator.Q(te.AliasName), Translator.Q(td.Name))
                sql = "DELETE FROM " & Translator.Q(td.Name) & " WHERE rowid IN (SELECT " & key & ".rowid FROM " & fromSql &
                      If(conds.Count > 0, " WHERE " & String.Join(" AND ", conds), "") & ")"
            Else
                Dim td = GetTable(target)
                If td Is Nothing Then Throw New SqlError(208, "Invalid object name '" & target & "'.")
                sql = "DELETE FROM " & Translator.Q(td.Name)
                If k < st.Count AndAlso st(k).IsName AndAlso Not st(k).IsWord("WHERE", "OPTION") Then sql &= " AS " & Translator.Q(st(k).Text)
                If whereIdx < st.Count Then sql &= " WHERE " & tr.Emit(whereIdx + 1, st.Count)
            End If
            Dim n = Exec(sql)
            items.Add(New ResultItem With {.Count = If(nocount, -1, n), .CurCmd = &HC4})
        End Sub

        ' ------------------------------------------------------------ DDL

        Private Shared ReadOnly KnownTypes As New HashSet(Of String)({"bigint", "int", "integer", "smallint", "tinyint", "bit", "decimal", "dec", "numeric",
            "money", "smallmoney", "float", "real", "date", "datetime", "datetime2", "smalldatetime", "datetimeoffset", "time", "char", "varchar",
            "text", "nchar", "nvarchar", "ntext", "binary", "varbinary", "image", "uniqueidentifier", "xml", "sysname", "timestamp", "rowversion", "sql_variant"})

        ''' <summary>Reads a T-SQL data type at k into its canonical declared form.</summary>
        Private Function ReadType(tr As Translator, ByRef k As Integer, b As Integer, colNo As Integer) As String
            Dim st = tr.Tokens
            Dim name = st(k).Text.ToLowerInvariant()
            k += 1
            If name = "double" AndAlso k < b AndAlso st(k).IsWord("PRECISION") Then name = "float" : k += 1
            If name = "national" AndAlso k < b Then name = "n" & st(k).Text.ToLowerInvariant() : k += 1
            If Not KnownTypes.Contains(name) Then Throw New SqlError(2715, "Column, parameter, or variable #" & colNo & ": Cannot find data type " & st(k - 1).Text & ".")
            If name = "integer" Then name = "int"
            If name = "dec" Then name = "decimal"
            If name = "sysname" Then Return "nvarchar(128)"
            Dim args As New List(Of String)
            If k < b AndAlso st(k).Kind = TK.LP Then
                Dim close = tr.Match(k)
                For j = k + 1 To close - 1
                    If st(j).Kind = TK.Num Then args.Add(st(j).Text)
                    If st(j).IsWord("MAX") Then args.Add("-1")
                Next
                k = close + 1
            End If
            Select Case name
                Case "char", "varchar", "nchar", "nvarchar", "binary", "varbinary"
                    Return name & "(" & If(args.Count > 0, args(0), "1") & ")"
                Case "decimal", "numeric"
                    Return "decimal(" & If(args.Count > 0, args(0), "18") & "," & If(args.Count > 1, args(1), "0") & ")"
                Case "float"
                    If args.Count > 0 AndAlso CInt(args(0)) <= 24 Then Return "real"
                    Return "float"
                Case "timestamp", "rowversion" : Return "varbinary(8)"
                ' datetime2(n) and datetimeoffset(n) are declared as plain datetime. The precision
                ' argument and the offset part of the type are dropped, and the client receives
                ' datetime columns for them.
                Case "datetime2", "datetimeoffset" : Return "datetime"
                Case Else : Return name
            End Select
        End Function

        Private Shared Function AutoName(prefix As String, table As String, col As String) As String
            ' Follows SQL Server's PREFIX__table__column__hex shape, but the hex part is a hash of
            ' table, column and prefix. The same definition therefore always gets the same name,
            ' where SQL Server would generate a new one.
            Dim h = (table & "|" & col & "|" & prefix).GetHashCode() And &H7FFFFFFF
            Return prefix & "__" & Left(table, 16) & "__" & If(col <> "", Left(col, 12) & "__", "") & h.ToString("X8")
        End Function

        ''' <summary>Is the expression a plain literal (a constant SQLite accepts as a DEFAULT)?</summary>
        Private Shared Function PlainDefault(st As List(Of Tok), a As Integer, b As Integer, ByRef sql As String) As Boolean
            While b - a >= 2 AndAlso st(a).Kind = TK.LP AndAlso st(b - 1).Kind = TK.RP
                a += 1 : b -= 1
            End While
            If b - a = 1 AndAlso (st(a).Kind = TK.Str OrElse st(a).Kind = TK.Num OrElse st(a).IsWord("NULL")) Then
                sql = If(st(a).Kind = TK.Str, Translator.Lit(st(a).Text), st(a).Text)
                Return True
            End If
            If b - a = 2 AndAlso st(a).Kind = TK.Op AndAlso st(a).Text = "-" AndAlso st(a + 1).Kind = TK.Num Then sql = "-" & st(a + 1).Text : Return True
            Return False
        End Function

        ''' <summary>Parses a column definition (name type [IDENTITY] [NULL|NOT NULL] [DEFAULT] [constraints]).</summary>
        Private Function ParseColumnDef(tr As Translator, a As Integer, b As Integer, table As String, colNo As Integer, constraints As List(Of ConstraintDef)) As ColumnDef
            Dim st = tr.Tokens
            Dim c As New ColumnDef With {.Name = st(a).Text}
            Dim k = a + 1
            If k >= b Then Throw New SqlError(173, "The definition for column '" & c.Name & "' must include a data type.")
            c.TypeText = ReadType(tr, k, b, colNo)
            Dim pending As String = Nothing
            While k < b
                Dim t = st(k)
                Select Case t.U
                    Case "IDENTITY"
                        If Not {"int", "bigint", "smallint", "tinyint"}.Contains(c.TypeText) AndAlso Not c.TypeText.EndsWith(",0)") Then
                            Throw New SqlError(2749, "Identity column '" & c.Name & "' must be of data type int, bigint, smallint, tinyint, or decimal or numeric with a scale of 0, and constrained to be nonnullable.")
                        End If
                        c.Identity = True : c.NotNull = True
                        k += 1
                        If k < b AndAlso st(k).Kind = TK.LP Then
                            Dim close = tr.Match(k)
                            ' Only the seed is read; the increment is skipped along with the
                            ' parentheses and stored nowhere. IDENTITY(1, 10) is kept as seed 1
                            ' alone, where SQL Server would number rows 1, 11, 21.
                            If st(k + 1).Kind = TK.Num Then c.Seed = CLng(st(k + 1).Text)
                            If st(k + 1).Kind = TK.Op AndAlso st(k + 2).Kind = TK.Num Then c.Seed = -CLng(st(k + 2).Text)
                            k = close + 1
                        End If
                    Case "NOT" : c.NotNull = True : k += 2
                    Case "NULL" : k += 1
                    Case "CONSTRAINT" : pending = st(k + 1).Text : k += 2
                    Case "DEFAULT"
                        Dim e = k + 1
                        While e < b AndAlso Not st(e).IsWord("CONSTRAINT", "NOT", "NULL", "PRIMARY", "UNIQUE", "REFERENCES", "CHECK", "IDENTITY", "COLLATE", "FOREIGN", "WITH")
                            If st(e).Kind = TK.LP Then e = tr.Match(e)
                            e += 1
                        End While
                        Dim lit As String = Nothing
                        If PlainDefault(st, k + 1, e, lit) Then
                            c.DefaultSql = lit
                        Else
                            c.DefaultSql = "(" & tr.Emit(k + 1, e) & ")"
                        End If
                        c.DefaultName = If(pending, AutoName("DF", table, c.Name))
                        pending = Nothing
                        k = e
                    Case "PRIMARY", "UNIQUE", "FOREIGN"
                        ' A table constraint may follow a column without a comma.
                        Dim kw = k + If(t.U = "UNIQUE", 1, 2)
                        While kw < b AndAlso st(kw).IsWord("CLUSTERED", "NONCLUSTERED") : kw += 1 : End While
                        If t.U = "FOREIGN" OrElse (kw < b AndAlso st(kw).Kind = TK.LP) Then
                            Dim tdc As New TableDef With {.Name = table}
                            constraints.Add(ParseTableConstraint(tr, If(pending IsNot Nothing, k - 2, k), b, tdc))
                            pending = Nothing
                            k = b
                            Continue While
                        End If
                        Dim kind = If(t.U = "PRIMARY", "PK", "UQ")
                        constraints.Add(New ConstraintDef With {.Name = If(pending, AutoName(kind, table, "")), .Kind = kind, .Columns = New List(Of String) From {c.Name}})
                        pending = Nothing
                        k += If(kind = "PK", 2, 1)
                        While k < b AndAlso st(k).IsWord("CLUSTERED", "NONCLUSTERED", "ASC", "DESC") : k += 1 : End While
                    Case "REFERENCES"
                        Dim fk As New ConstraintDef With {.Name = If(pending, AutoName("FK", table, c.Name)), .Kind = "FK", .Columns = New List(Of String) From {c.Name}}
                        pending = Nothing
                        k = ReadReferences(tr, k, b, fk)
                        constraints.Add(fk)
                    Case "CHECK"
                        Dim close = tr.Match(k + 1)
                        constraints.Add(New ConstraintDef With {.Name = If(pending, AutoName("CK", table, c.Name)), .Kind = "CK", .Extra = "(" & tr.Emit(k + 2, close) & ")"})
                        pending = Nothing
                        k = close + 1
                    ' The collation name is skipped, so no column keeps a collation of its own as
                    ' it would on SQL Server.
                    Case "COLLATE" : k += 2
                    ' These options are dropped: no column is stored clustered or sparse, and
                    ' ROWGUIDCOL marks nothing.
                    Case "ROWGUIDCOL", "SPARSE", "CLUSTERED", "NONCLUSTERED" : k += 1
                    Case Else
                        Throw New SqlError(102, "Incorrect syntax near '" & t.Text & "'.")
                End Select
            End While
            Return c
        End Function

        ''' <summary>REFERENCES table [(cols)] [ON DELETE|UPDATE action]; returns the index after it.</summary>
        Private Function ReadReferences(tr As Translator, k As Integer, b As Integer, fk As ConstraintDef) As Integer
            Dim st = tr.Tokens
            k += 1
            fk.RefTable = NameAt(st, k)
            If k < b AndAlso st(k).Kind = TK.LP Then
                Dim close = tr.Match(k)
                For j = k + 1 To close - 1
                    If st(j).IsName Then fk.RefColumns.Add(st(j).Text)
                Next
                k = close + 1
            End If
            Dim extra As New List(Of String)
            While k + 2 < b + 1 AndAlso k < b AndAlso st(k).IsWord("ON")
                Dim what = st(k + 1).U
                Dim action = st(k + 2).U
                k += 3
                If action = "NO" Then action = "NO ACTION" : k += 1
                If action = "SET" Then action = "SET " & st(k).U : k += 1
                extra.Add("ON " & what & " " & action)
            End While
            While k < b AndAlso st(k).IsWord("NOT", "FOR", "REPLICATION") : k += 1 : End While
            fk.Extra = String.Join(" ", extra)
            Return k
        End Function

        ''' <summary>Parses a table constraint: [CONSTRAINT name] PRIMARY KEY|UNIQUE|FOREIGN KEY|CHECK|DEFAULT ... FOR col.</summary>
        Private Function ParseTableConstraint(tr As Translator, a As Integer, b As Integer, td As TableDef) As ConstraintDef
            Dim st = tr.Tokens
            Dim k = a
            Dim name As String = Nothing
            If st(k).IsWord("CONSTRAINT") Then name = st(k + 1).Text : k += 2
            Dim c As New ConstraintDef()
            Select Case st(k).U
                Case "PRIMARY", "UNIQUE"
                    c.Kind = If(st(k).U = "PRIMARY", "PK", "UQ")
                    k += If(c.Kind = "PK", 2, 1)
                    While k < b AndAlso st(k).IsWord("CLUSTERED", "NONCLUSTERED") : k += 1 : End While
                    If k >= b OrElse st(k).Kind <> TK.LP Then Throw New SqlError(102, "Incorrect syntax near '" & st(k - 1).Text & "'.")
                    Dim close = tr.Match(k)
                    For j = k + 1 To close - 1
                        If st(j).IsName AndAlso Not st(j).IsWord("ASC", "DESC") Then c.Columns.Add(st(j).Text)
                    Next
                Case "FOREIGN"
                    c.Kind = "FK"
                    k += 2
                    Dim close = tr.Match(k)
                    For j = k + 1 To close - 1
                        If st(j).IsName Then c.Columns.Add(st(j).Text)
                    Next
                    ReadReferences(tr, close + 1, b, c)
                Case "CHECK"
                    c.Kind = "CK"
                    k += 1
                    While st(k).IsWord("NOT", "FOR", "REPLICATION") : k += 1 : End While
                    c.Extra = "(" & tr.Emit(k + 1, tr.Match(k)) & ")"
                Case "DEFAULT"
                    c.Kind = "DF"
                    Dim forIdx = tr.FindTop(k + 1, b, "FOR")
                    If forIdx >= b Then Throw New SqlError(102, "Incorrect syntax near 'DEFAULT'.")
                    Dim lit As String = Nothing
                    c.Extra = If(PlainDefault(st, k + 1, forIdx, lit), lit, "(" & tr.Emit(k + 1, forIdx) & ")")
                    c.Columns.Add(st(forIdx + 1).Text)
                Case Else
                    Throw New SqlError(102, "Incorrect syntax near '" & st(k).Text & "'.")
            End Select
            c.Name = If(name, AutoName(c.Kind, td.Name, If(c.Columns.Count > 0, c.Columns(0), "")))
            Return c
        End Function

        Private Function AllConstraintNames() As HashSet(Of String)
            Dim h As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each t In tableCache.Values
                For Each n In t.ConstraintNames()
                    h.Add(n)
                Next
                h.Add(t.Name)
            Next
            Return h
        End Function

        ''' <summary>Checks a new constraint against the table and the database, as SQL Server does when it creates one.</summary>
        Private Sub ValidateConstraint(td As TableDef, c As ConstraintDef, taken As HashSet(Of String), isAlter As Boolean)
            If taken.Contains(c.Name) Then Throw New SqlError(2714, "There is already an object named '" & c.Name & "' in the database.")
            For Each col In c.Columns
                If td.Column(col) Is Nothing Then
                    If c.Kind = "FK" Then Throw New SqlError(1769, "Foreign key '" & c.Name & "' references invalid column '" & col & "' in referencing table '" & td.Name & "'.")
                    Throw New SqlError(1911, "Column name '" & col & "' does not exist in the target table or view.")
                End If
            Next
            If c.Kind = "PK" Then
                If td.PrimaryKey() IsNot Nothing Then Throw New SqlError(1779, "Table '" & td.Name & "' already has a primary key defined on it.")
                For Each col In c.Columns
                    If isAlter AndAlso Not td.Column(col).NotNull Then Throw New SqlError(8111, "Cannot define PRIMARY KEY constraint on nullable column in table '" & td.Name & "'.")
                    td.Column(col).NotNull = True
                Next
            End If
            If c.Kind = "FK" Then
                Dim parent = If(c.RefTable.Equals(td.Name, StringComparison.OrdinalIgnoreCase), td, GetTable(c.RefTable))
                If parent Is Nothing Then Throw New SqlError(1767, "Foreign key '" & c.Name & "' references invalid table '" & c.RefTable & "'.")
                c.RefTable = parent.Name
                If c.RefColumns.Count = 0 Then
                    Dim pk = parent.PrimaryKey()
                    If pk IsNot Nothing Then c.RefColumns.AddRange(pk.Columns)
                End If
                Dim keys = parent.Constraints.Where(Function(x) x.Kind = "PK" OrElse x.Kind = "UQ").Select(Function(x) x.Columns).ToList()
                Dim ppk = parent.PrimaryKey()
                If ppk IsNot Nothing Then keys.Add(ppk.Columns)
                Dim ok = c.RefColumns.Count = c.Columns.Count AndAlso keys.Any(Function(kc) kc.Count = c.RefColumns.Count AndAlso kc.All(Function(x) c.RefColumns.Contains(x, StringComparer.OrdinalIgnoreCase)))
                If Not ok Then Throw New SqlError(1776, "There are no primary or candidate keys in the referenced table '" & parent.Name & "' that match the referencing column list in the foreign key '" & c.Name & "'.")
            End If
            taken.Add(c.Name)
        End Sub

        ''' <summary>Identity columns that are the whole primary key keep it on the column.</summary>
        Private Shared Sub FoldIdentityKey(td As TableDef)
            Dim idc = td.IdentityColumn()
            If idc Is Nothing Then Return
            Dim pk = td.Constraints.FirstOrDefault(Function(x) x.Kind = "PK")
            If pk IsNot Nothing AndAlso pk.Columns.Count = 1 AndAlso pk.Columns(0).Equals(idc.Name, StringComparison.OrdinalIgnoreCase) Then
                idc.IdentityPkName = pk.Name
                td.Constraints.Remove(pk)
            End If
        End Sub

        Private Sub DoCreateTable(st As List(Of Tok))
            Dim tr As New Translator(st, Me)
            Dim k = 2
            Dim name = NameAt(st, k)
            If name.StartsWith("#") Then Throw New SqlError(50000, "Temporary tables (#name) are not supported by this SQL Server stand-in.")
            If TableExists(name) Then Throw New SqlError(2714, "There is already an object named '" & name & "' in the database.")
            If k >= st.Count OrElse st(k).Kind <> TK.LP Then Throw New SqlError(102, "Incorrect syntax near '" & name & "'.")
            Dim td As New TableDef With {.Name = name}
            Dim cons As New List(Of ConstraintDef)
            Dim colNo = 0
            For Each r In tr.SplitCommas(k + 1, tr.Match(k))
                If r(1) <= r(0) Then Continue For
                If st(r(0)).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK") Then
                    cons.Add(ParseTableConstraint(tr, r(0), r(1), td))
                Else
                    colNo += 1
                    Dim c = ParseColumnDef(tr, r(0), r(1), name, colNo, cons)
                    If td.Column(c.Name) IsNot Nothing Then Throw New SqlError(2705, "Column names in each table must be unique. Column name '" & c.Name & "' in table '" & name & "' is specified more than once.")
                    td.Columns.Add(c)
                End If
            Next
            If td.Columns.Count = 0 Then Throw New SqlError(102, "Incorrect syntax near ')'.")
            If td.Columns.Where(Function(c) c.Identity).Count > 1 Then Throw New SqlError(2744, "Multiple identity columns specified for table '" & name & "'. Only one identity column per table is allowed.")
            If cons.Where(Function(c) c.Kind = "PK").Count > 1 Then Throw New SqlError(8110, "Cannot add multiple PRIMARY KEY constraints to table '" & name & "'.")
            Dim taken = AllConstraintNames()
            taken.Add(name)
            For Each c In td.Columns.Where(Function(x) x.DefaultName IsNot Nothing)
                If taken.Contains(c.DefaultName) Then Throw New SqlError(2714, "There is already an object named '" & c.DefaultName & "' in the database.")
                taken.Add(c.DefaultName)
            Next
            For Each c In cons
                ValidateConstraint(td, c, taken, False)
                td.Constraints.Add(c)
            Next
            FoldIdentityKey(td)
            Savepoint(Sub()
                          Exec(td.ToSql())
                          Dim idc = td.IdentityColumn()
                          If idc IsNot Nothing AndAlso idc.Seed <> 1 Then
                              Exec("INSERT INTO sqlite_sequence (name, seq) VALUES (" & Translator.Lit(name) & ", " & (idc.Seed - 1) & ")")
                          End If
                      End Sub)
            RefreshSchema(True)
        End Sub

        Private Sub DoCreateIndex(st As List(Of Tok))
            Dim tr As New Translator(st, Me)
            Dim k = 1
            Dim unique = False
            While st(k).IsWord("UNIQUE", "CLUSTERED", "NONCLUSTERED")
                If st(k).IsWord("UNIQUE") Then unique = True
                k += 1
            End While
            k += 1 ' INDEX
            Dim iname = st(k).Text
            k += 1
            If Not st(k).IsWord("ON") Then Throw New SqlError(102, "Incorrect syntax near '" & iname & "'.")
            k += 1
            Dim table = NameAt(st, k)
            Dim td = GetTable(table)
            If td Is Nothing Then Throw New SqlError(1088, "Cannot find the object """ & table & """ because it does not exist or you do not have permissions.")
            Dim sqliteName = td.Name & "." & iname
            If indexCache.Any(Function(x) x(0).Equals(sqliteName, StringComparison.OrdinalIgnoreCase)) Then
                Throw New SqlError(1913, "The operation failed because an index or statistics with name '" & iname & "' already exists on table '" & td.Name & "'.")
            End If
            If k >= st.Count OrElse st(k).Kind <> TK.LP Then Throw New SqlError(102, "Incorrect syntax near '" & table & "'.")
            Dim cols As New List(Of String)
            For Each r In tr.SplitCommas(k + 1, tr.Match(k))
                Dim cn = st(r(0)).Text
                If td.Column(cn) Is Nothing Then Throw New SqlError(1911, "Column name '" & cn & "' does not exist in the target table or view.")
                cols.Add(Translator.Q(td.Column(cn).Name) & If(r(1) - r(0) > 1 AndAlso st(r(1) - 1).IsWord("DESC"), " DESC", ""))
            Next
            ' Nothing after the column list is read: INCLUDE columns, a WHERE filter, WITH options
            ' and a filegroup are ignored. A filtered UNIQUE index becomes unique over all rows,
            ' so it can fail with 1505 on duplicates that SQL Server's filter would have left out.
            Try
                Exec("CREATE " & If(unique, "UNIQUE ", "") & "INDEX " & Translator.Q(sqliteName) & " ON " & Translator.Q(td.Name) & " (" & String.Join(", ", cols) & ")")
            Catch ex As SqliteException When ex.Message.Contains("UNIQUE constraint failed")
                Throw New SqlError(1505, "The CREATE UNIQUE INDEX statement terminated because a duplicate key was found for the object name 'dbo." & td.Name & "' and the index name '" & iname & "'.")
            End Try
            RefreshSchema(True)
        End Sub

        Private Sub DoDropIndex(st As List(Of Tok))
            Dim tr As New Translator(st, Me)
            For Each r In tr.SplitCommas(2, st.Count)
                Dim table As String, iname As String
                If r(1) - r(0) >= 3 AndAlso st(r(0) + 1).IsWord("ON") Then
                    iname = st(r(0)).Text : table = st(r(0) + 2).Text
                ElseIf r(1) - r(0) >= 3 AndAlso st(r(0) + 1).Kind = TK.Dot Then
                    table = st(r(1) - 3).Text : iname = st(r(1) - 1).Text
                Else
                    Throw New SqlError(159, "Must specify the table name and index name for the DROP INDEX statement.")
                End If
                Dim td = GetTable(table)
                Dim sqliteName = If(td IsNot Nothing, td.Name, table) & "." & iname
                Dim found = indexCache.FirstOrDefault(Function(x) x(0).Equals(sqliteName, StringComparison.OrdinalIgnoreCase))
                If found Is Nothing Then Throw New SqlError(3701, "Cannot drop the index '" & table & "." & iname & "', because it does not exist or you do not have permission.")
                Exec("DROP INDEX " & Translator.Q(found(0)))
                RefreshSchema(True)
            Next
        End Sub

        ''' <summary>FOREIGN KEYs of other tables that point at this table.</summary>
        Private Function ReferencingKeys(table As String) As List(Of Tuple(Of TableDef, ConstraintDef))
            Dim l As New List(Of Tuple(Of TableDef, ConstraintDef))
            For Each t In tableCache.Values
                If t.Name.Equals(table, StringComparison.OrdinalIgnoreCase) Then Continue For
                For Each c In t.Constraints.Where(Function(x) x.Kind = "FK" AndAlso x.RefTable.Equals(table, StringComparison.OrdinalIgnoreCase))
                    l.Add(Tuple.Create(t, c))
                Next
            Next
            Return l
        End Function

        Private Sub DoDropTable(st As List(Of Tok))
            Dim tr As New Translator(st, Me)
            Dim k = 2
            Dim ifExists = False
            If st.Count > 3 AndAlso st(2).IsWord("IF") AndAlso st(3).IsWord("EXISTS") Then ifExists = True : k = 4
            For Each r In tr.SplitCommas(k, st.Count)
                Dim j = r(0)
                Dim name = NameAt(st, j)
                Dim td = GetTable(name)
                If td Is Nothing Then
                    If ifExists Then Continue For
                    Throw New SqlError(3701, "Cannot drop the table '" & name & "', because it does not exist or you do not have permission.")
                End If
                Dim refs = ReferencingKeys(td.Name)
                If refs.Count > 0 Then Throw New SqlError(3726, "Could not drop object '" & td.Name & "' because it is referenced by a FOREIGN KEY constraint.")
                Exec("DROP TABLE " & Translator.Q(td.Name))
                RefreshSchema(True)
            Next
        End Sub

        Private Sub DoTruncate(st As List(Of Tok))
            Dim k = 2
            Dim name = NameAt(st, k)
            Dim td = GetTable(name)
            If td Is Nothing Then Throw New SqlError(4701, "Cannot find the object """ & name & """ because it does not exist or you do not have permissions.")
            If ReferencingKeys(td.Name).Count > 0 Then Throw New SqlError(4712, "Cannot truncate table '" & td.Name & "' because it is being referenced by a FOREIGN KEY constraint.")
            Savepoint(Sub()
                          Exec("DELETE FROM " & Translator.Q(td.Name))
                          ' Deleting the sqlite_sequence row forgets the seed that DoCreateTable
                          ' stored there. A table created with IDENTITY(100, 1) numbers from 1
                          ' again after TRUNCATE, while SQL Server restarts at the seed, 100.
                          If td.IdentityColumn() IsNot Nothing Then Exec("DELETE FROM sqlite_sequence WHERE name = " & Translator.Lit(td.Name))
                      End Sub)
        End Sub

        Private Function RowCount(table As String) As Long
            Return CLng(Scalar("SELECT count(*) FROM " & Translator.Q(table)))
        End Function

        Private Sub DoAlterTable(st As List(Of Tok))
            Dim tr As New Translator(st, Me)
            Dim k = 2
            Dim name = NameAt(st, k)
            Dim old = GetTable(name)
            If old Is Nothing Then Throw New SqlError(4902, "Cannot find the object """ & name & """ because it does not exist or you do not have permissions.")
            ' WITH CHECK and WITH NOCHECK are skipped alike. An added FOREIGN KEY is still checked
            ' against existing rows by CheckForeignKeyData even under WITH NOCHECK, which on SQL
            ' Server leaves existing rows unchecked.
            While k < st.Count AndAlso st(k).IsWord("WITH") AndAlso k + 1 < st.Count AndAlso st(k + 1).IsWord("CHECK", "NOCHECK")
                k += 2
            End While
            If k >= st.Count Then Throw New SqlError(102, "Incorrect syntax near '" & name & "'.")
            Dim td = old.Clone()
            ' For each new column: the SQL that fills it from the old table (Nothing = NULL / its identity).
            Dim fill As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each c In old.Columns
                fill(c.Name) = Translator.Q(c.Name)
            Next
            Dim taken = AllConstraintNames()
            Dim action = st(k).U
            Select Case action
                Case "ADD"
                    Dim simpleAdds As New List(Of ColumnDef)
                    Dim needRebuild = False
                    Dim withValues = st.Last().IsWord("VALUES") AndAlso st(st.Count - 2).IsWord("WITH")
                    Dim endIdx = If(withValues, st.Count - 2, st.Count)
                    Dim colNo = old.Columns.Count
                    For Each r In tr.SplitCommas(k + 1, endIdx)
                        If r(1) <= r(0) Then Continue For
                        If st(r(0)).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "DEFAULT") Then
                            Dim c = ParseTableConstraint(tr, r(0), r(1), td)
                            If c.Kind = "DF" Then
                                Dim col = td.Column(c.Columns(0))
                                If col Is Nothing Then Throw New SqlError(1911, "Column name '" & c.Columns(0) & "' does not exist in the target table or view.")
                                If col.DefaultSql IsNot Nothing Then Throw New SqlError(1781, "Column already has a DEFAULT bound to it.")
                                If taken.Contains(c.Name) Then Throw New SqlError(2714, "There is already an object named '" & c.Name & "' in the database.")
                                col.DefaultSql = c.Extra : col.DefaultName = c.Name
                            Else
                                ValidateConstraint(td, c, taken, True)
                                If c.Kind = "PK" AndAlso c.Columns.Count = 1 AndAlso td.Column(c.Columns(0)).Identity Then
                                    td.Column(c.Columns(0)).IdentityPkName = c.Name
                                Else
                                    td.Constraints.Add(c)
                                End If
                                If c.Kind = "FK" Then CheckForeignKeyData(td, c)
                            End If
                            needRebuild = True
                        Else
                            colNo += 1
                            Dim cons As New List(Of ConstraintDef)
                            Dim c = ParseColumnDef(tr, r(0), r(1), td.Name, colNo, cons)
                            If td.Column(c.Name) IsNot Nothing Then Throw New SqlError(2705, "Column names in each table must be unique. Column name '" & c.Name & "' in table '" & td.Name & "' is specified more than once.")
                            If c.Identity AndAlso td.IdentityColumn() IsNot Nothing Then Throw New SqlError(2744, "Multiple identity columns specified for table '" & td.Name & "'. Only one identity column per table is allowed.")
                            If c.DefaultName IsNot Nothing Then
                                If taken.Contains(c.DefaultName) Then Throw New SqlError(2714, "There is already an object named '" & c.DefaultName & "' in the database.")
                                taken.Add(c.DefaultName)
                            End If
                            td.Columns.Add(c)
                            For Each cc In cons
                                ValidateConstraint(td, cc, taken, False)
                                td.Constraints.Add(cc)
                            Next
                            Dim plain = c.DefaultSql Is Nothing OrElse Not c.DefaultSql.StartsWith("(")
                            If c.NotNull AndAlso c.DefaultSql Is Nothing AndAlso Not c.Identity AndAlso RowCount(td.Name) > 0 Then
                                Throw New SqlError(4901, "ALTER TABLE only allows columns to be added that can contain nulls, or have a DEFAULT definition specified, or the column being added is an identity or timestamp column, or alternatively if none of the previous conditions are satisfied the table must be empty to allow addition of this column. Column '" & c.Name & "' cannot be added to non-empty table '" & td.Name & "' because it does not satisfy these conditions.")
                            End If
                            If c.Identity OrElse cons.Count > 0 OrElse Not plain OrElse (c.NotNull AndAlso c.DefaultSql Is Nothing) Then
                                needRebuild = True
                            Else
                                simpleAdds.Add(c)
                            End If
                            ' Existing rows: NULL, unless the column is NOT NULL or WITH VALUES asks for the default.
                            If c.Identity Then
                                fill(c.Name) = Nothing
                            ElseIf c.DefaultSql IsNot Nothing AndAlso (c.NotNull OrElse withValues) Then
                                fill(c.Name) = c.DefaultSql
                            Else
                                fill(c.Name) = "NULL"
                            End If
                        End If
                    Next
                    If needRebuild Then
                        FoldIdentityKey(td)
                        Rebuild(old, td, fill, "ALTER TABLE")
                    Else
                        Savepoint(Sub()
                                      For Each c In simpleAdds
                                          Exec("ALTER TABLE " & Translator.Q(td.Name) & " ADD COLUMN " & c.ToSql())
                                          If c.DefaultSql IsNot Nothing AndAlso Not c.NotNull AndAlso Not withValues Then Exec("UPDATE " & Translator.Q(td.Name) & " SET " & Translator.Q(c.Name) & " = NULL")
                                      Next
                                  End Sub)
                        RefreshSchema(True)
                    End If
                Case "DROP"
                    Dim j = k + 1
                    Dim mode = "CONSTRAINT"
                    If st(j).IsWord("COLUMN") Then mode = "COLUMN" : j += 1
                    If st(j).IsWord("CONSTRAINT") Then mode = "CONSTRAINT" : j += 1
                    ' IF EXISTS is skipped but not honoured: a missing column or constraint still
                    ' fails with 4924 or 3728, while SQL Server would pass over it.
                    If st(j).IsWord("IF") Then j += 2
                    For Each r In tr.SplitCommas(j, st.Count)
                        Dim m = r(0)
                        If st(m).IsWord("COLUMN") Then mode = "COLUMN" : m += 1
                        If st(m).IsWord("CONSTRAINT") Then mode = "CONSTRAINT" : m += 1
                        Dim what = st(m).Text
                        If mode = "COLUMN" Then
                            DropColumn(td, what)
                            fill.Remove(what)
                        Else
                            DropConstraint(td, what)
                        End If
                    Next
                    Rebuild(old, td, fill, "ALTER TABLE")
                Case "ALTER"
                    Dim j = k + 1
                    If st(j).IsWord("COLUMN") Then j += 1
                    Dim cname = st(j).Text
                    Dim col = td.Column(cname)
                    If col Is Nothing Then Throw New SqlError(4924, "ALTER TABLE ALTER COLUMN failed because column '" & cname & "' does not exist in table '" & td.Name & "'.")
                    j += 1
                    Dim newType = ReadType(tr, j, st.Count, 1)
                    Dim notNull = False
                    While j < st.Count
                        If st(j).IsWord("NOT") Then notNull = True : j += 2 : Continue While
                        If st(j).IsWord("COLLATE") Then j += 2 : Continue While
                        j += 1
                    End While
                    ' What SQL Server allows on a column that other objects use: no change under a
                    ' PRIMARY KEY or FOREIGN KEY; a varchar/nvarchar/varbinary that keeps its type and
                    ' does not shrink under an index, UNIQUE or CHECK; a new length under a DEFAULT.
                    Dim oldBase = col.TypeText.Split("("c)(0), newBase = newType.Split("("c)(0)
                    Dim newLen = (New ColumnDef With {.TypeText = newType}).MaxLength()
                    Dim growable = New String() {"varchar", "nvarchar", "varbinary"}
                    Dim grows = (oldBase = newBase) AndAlso growable.Contains(newBase) AndAlso col.MaxLength() > 0 AndAlso (newLen = 0 OrElse newLen >= col.MaxLength())
                    For Each d In Dependents(td, col.Name)
                        Dim ok = (d.Item2 = "DF" AndAlso oldBase = newBase) OrElse ((d.Item2 = "IX" OrElse d.Item2 = "UQ" OrElse d.Item2 = "CK") AndAlso grows)
                        If Not ok Then
                            Throw New SqlError(5074, "The object '" & d.Item1 & "' is dependent on column '" & col.Name & "'." & vbLf & "ALTER TABLE ALTER COLUMN " & col.Name & " failed because one or more objects access this column.")
                        End If
                    Next
                    If col.Identity Then Throw New SqlError(50000, "ALTER COLUMN of an identity column is not supported by this SQL Server stand-in.")
                    col.TypeText = newType
                    col.NotNull = notNull
                    fill(col.Name) = "tsql_alterconv(" & Translator.Lit(newType.Replace("(-1)", "(max)")) & ", " & Translator.Q(col.Name) & ")"
                    Rebuild(old, td, fill, "ALTER TABLE ALTER COLUMN")
                Case "NOCHECK", "CHECK"
                    Throw New SqlError(50000, "ALTER TABLE " & action & " CONSTRAINT is not supported by this SQL Server stand-in.")
                Case Else
                    Throw New SqlError(102, "Incorrect syntax near '" & st(k).Text & "'.")
            End Select
        End Sub

        ''' <summary>The constraints, defaults and indexes that use a column: (name, kind) with kind
        ''' PK, FK (its own or another table's key on it), UQ, CK, IX or DF.</summary>
        Private Function Dependents(td As TableDef, col As String) As List(Of Tuple(Of String, String))
            Dim l As New List(Of Tuple(Of String, String))
            For Each c In td.Constraints
                If c.Columns.Contains(col, StringComparer.OrdinalIgnoreCase) OrElse (c.Kind = "CK" AndAlso c.Extra.IndexOf(col, StringComparison.OrdinalIgnoreCase) >= 0) Then
                    l.Add(Tuple.Create(c.Name, c.Kind))
                End If
            Next
            Dim cd = td.Column(col)
            If cd IsNot Nothing AndAlso cd.IdentityPkName IsNot Nothing Then l.Add(Tuple.Create(cd.IdentityPkName, "PK"))
            If cd IsNot Nothing AndAlso cd.DefaultName IsNot Nothing Then l.Add(Tuple.Create(cd.DefaultName, "DF"))
            For Each ix In indexCache.Where(Function(x) x(1).Equals(td.Name, StringComparison.OrdinalIgnoreCase))
                If Lexer.Lex(ix(2)).Skip(5).Any(Function(t) t.IsName AndAlso t.Text.Equals(col, StringComparison.OrdinalIgnoreCase)) Then l.Add(Tuple.Create(ix(0).Substring(td.Name.Length + 1), "IX"))
            Next
            For Each rk In ReferencingKeys(td.Name)
                If rk.Item2.RefColumns.Contains(col, StringComparer.OrdinalIgnoreCase) Then l.Add(Tuple.Create(rk.Item2.Name, "FK"))
            Next
            Return l
        End Function

        Private Sub DropColumn(td As TableDef, col As String)
            Dim c = td.Column(col)
            If c Is Nothing Then Throw New SqlError(4924, "ALTER TABLE DROP COLUMN failed because column '" & col & "' does not exist in table '" & td.Name & "'.")
            Dim deps = Dependents(td, c.Name)
            If deps.Count > 0 Then
                Throw New SqlError(5074, "The object '" & deps(0).Item1 & "' is dependent on column '" & c.Name & "'." & vbLf & "ALTER TABLE DROP COLUMN " & c.Name & " failed because one or more objects access this column.")
            End If
            If td.Columns.Count = 1 Then Throw New SqlError(4923, "ALTER TABLE DROP COLUMN failed because '" & c.Name & "' is the only data column in table '" & td.Name & "'. A table must have at least one data column.")
            td.Columns.Remove(c)
        End Sub

        Private Sub DropConstraint(td As TableDef, name As String)
            Dim c = td.Constraints.FirstOrDefault(Function(x) x.Name.Equals(name, StringComparison.OrdinalIgnoreCase))
            Dim keyCols As List(Of String) = Nothing
            If c IsNot Nothing Then
                keyCols = c.Columns
            Else
                Dim idc = td.Columns.FirstOrDefault(Function(x) x.IdentityPkName IsNot Nothing AndAlso x.IdentityPkName.Equals(name, StringComparison.OrdinalIgnoreCase))
                Dim dfc = td.Columns.FirstOrDefault(Function(x) x.DefaultName IsNot Nothing AndAlso x.DefaultName.Equals(name, StringComparison.OrdinalIgnoreCase))
                If idc Is Nothing AndAlso dfc Is Nothing Then
                    Throw New SqlError(3728, "'" & name & "' is not a constraint." & vbLf & "Could not drop constraint. See previous errors.")
                End If
                If dfc IsNot Nothing Then
                    dfc.DefaultSql = Nothing : dfc.DefaultName = Nothing
                    Return
                End If
                keyCols = New List(Of String) From {idc.Name}
                c = New ConstraintDef With {.Kind = "PK", .Name = name}
                idc.IdentityPkName = Nothing
            End If
            If c.Kind = "PK" OrElse c.Kind = "UQ" Then
                For Each rk In ReferencingKeys(td.Name)
                    If rk.Item2.RefColumns.Count = keyCols.Count AndAlso keyCols.All(Function(x) rk.Item2.RefColumns.Contains(x, StringComparer.OrdinalIgnoreCase)) Then
                        Throw New SqlError(3725, "The constraint '" & name & "' is being referenced by table '" & rk.Item1.Name & "', foreign key constraint '" & rk.Item2.Name & "'." & vbLf & "Could not drop constraint. See previous errors.")
                    End If
                Next
            End If
            td.Constraints.Remove(c)
        End Sub

        Private Sub CheckForeignKeyData(td As TableDef, c As ConstraintDef)
            Dim cond = String.Join(" AND ", c.Columns.Select(Function(x, i) "p." & Translator.Q(c.RefColumns(i)) & " = t." & Translator.Q(x)))
            Dim notNull = String.Join(" AND ", c.Columns.Select(Function(x) "t." & Translator.Q(x) & " IS NOT NULL"))
            Dim bad = CLng(Scalar("SELECT count(*) FROM " & Translator.Q(td.Name) & " t WHERE " & notNull & " AND NOT EXISTS (SELECT 1 FROM " & Translator.Q(c.RefTable) & " p WHERE " & cond & ")"))
            If bad > 0 Then
                Throw New SqlError(547, "The ALTER TABLE statement conflicted with the FOREIGN KEY constraint """ & c.Name & """. The conflict occurred in database """ & DatabaseName & """, table ""dbo." & c.RefTable & """.")
            End If
        End Sub

        ''' <summary>Rebuilds a table to a new definition, copying its rows (fill gives each new column's source).</summary>
        Private Sub Rebuild(old As TableDef, td As TableDef, fill As Dictionary(Of String, String), what As String)
            Dim indexes = indexCache.Where(Function(x) x(1).Equals(old.Name, StringComparison.OrdinalIgnoreCase)).Select(Function(x) x(2)).ToList()
            Dim seq = If(old.IdentityColumn() IsNot Nothing, Scalar("SELECT seq FROM sqlite_sequence WHERE name = " & Translator.Lit(old.Name)), Nothing)
            Dim cols = td.Columns.Where(Function(c) fill.ContainsKey(c.Name) AndAlso fill(c.Name) IsNot Nothing).ToList()
            If tranCount = 0 Then Exec("PRAGMA foreign_keys=OFF")
            Try
                Savepoint(Sub()
                              Const tmp = "tsql_rebuild"
                              Exec(td.ToSql(tmp))
                              Exec("INSERT INTO " & Translator.Q(tmp) & " (" & String.Join(", ", cols.Select(Function(c) Translator.Q(c.Name))) & ") SELECT " &
                                   String.Join(", ", cols.Select(Function(c) fill(c.Name))) & " FROM " & Translator.Q(old.Name) & " ORDER BY rowid")
                              Exec("DROP TABLE " & Translator.Q(old.Name))
                              Exec("ALTER TABLE " & Translator.Q(tmp) & " RENAME TO " & Translator.Q(td.Name))
                              For Each ix In indexes
                                  Exec(ix)
                              Next
                              If seq IsNot Nothing AndAlso seq IsNot DBNull.Value AndAlso td.IdentityColumn() IsNot Nothing Then
                                  Exec("UPDATE sqlite_sequence SET seq = max(seq, " & Convert.ToInt64(seq) & ") WHERE name = " & Translator.Lit(td.Name))
                              End If
                              Using c = Cmd("PRAGMA foreign_key_check(" & Translator.Q(td.Name) & ")")
                                  Using r = c.ExecuteReader()
                                      If r.Read() Then Throw New SqlError(547, "The " & what & " statement conflicted with a FOREIGN KEY constraint of table '" & td.Name & "'.")
                                  End Using
                              End Using
                          End Sub)
            Catch ex As SqliteException When ex.Message.Contains("UNIQUE constraint failed")
                Dim key = td.Constraints.FirstOrDefault(Function(c) (c.Kind = "PK" OrElse c.Kind = "UQ") AndAlso Not old.Constraints.Any(Function(o) o.Name = c.Name))
                Throw New SqlError(1505, "The CREATE UNIQUE INDEX statement terminated because a duplicate key was found for the object name 'dbo." & td.Name & "' and the index name '" & If(key IsNot Nothing, key.Name, "?") & "'." & vbLf & "Could not create constraint or index. See previous errors.")
            Catch ex As SqliteException When ex.Message.Contains("NOT NULL constraint failed")
                Dim col = ex.Message.Substring(ex.Message.LastIndexOf("."c) + 1).Trim()
                Throw New SqlError(515, "Cannot insert the value NULL into column '" & col & "', table '" & DatabaseName & ".dbo." & td.Name & "'; column does not allow nulls. UPDATE fails.")
            Finally
                If tranCount = 0 Then Exec("PRAGMA foreign_keys=ON")
                RefreshSchema(True)
            End Try
        End Sub

        ' ------------------------------------------------------------ errors

        ''' <summary>A SQLite error as the SQL Server error the program would see.</summary>
        Public Function MapError(ex As SqliteException) As ResultItem
            Dim lines = ex.Message.Replace(vbCr, "").Split(vbLf(0)).Where(Function(x) x.Trim() <> "").ToArray()
            Dim m = If(lines.Length > 0, lines(lines.Length - 1).Trim(), ex.Message)
            Dim after = Function(prefix As String) m.Substring(m.IndexOf(prefix) + prefix.Length).Trim()
            If m.StartsWith("#") AndAlso m.IndexOf("#"c, 1) > 0 Then
                Dim p = m.IndexOf("#"c, 1)
                Dim num As Integer
                Integer.TryParse(m.Substring(1, p - 1), num)
                Return ErrorItem(num, m.Substring(p + 1))
            End If
            If m.Contains("no such table:") Then Return ErrorItem(208, "Invalid object name '" & after("no such table:").Replace("main.", "") & "'.")
            If m.Contains("no such column:") Then
                Dim c = after("no such column:")
                Return ErrorItem(207, "Invalid column name '" & c.Substring(c.LastIndexOf("."c) + 1) & "'.")
            End If
            If m.Contains("ambiguous column name:") Then Return ErrorItem(209, "Ambiguous column name '" & after("ambiguous column name:") & "'.")
            If m.Contains("already exists") Then Return ErrorItem(2714, "There is already an object named '" & m.Split(" "c)(1).Trim(""""c) & "' in the database.")
            If m.Contains("UNIQUE constraint failed:") Then
                Dim cols = after("UNIQUE constraint failed:").Split(","c).Select(Function(x) x.Trim()).ToList()
                Dim table = cols(0).Split("."c)(0)
                Dim names = cols.Select(Function(x) x.Substring(x.IndexOf("."c) + 1)).ToList()
                Dim td = GetTable(table)
                If td IsNot Nothing Then
                    Dim pk = td.PrimaryKey()
                    Dim key = td.Constraints.Where(Function(x) x.Kind = "PK" OrElse x.Kind = "UQ").FirstOrDefault(Function(x) x.Columns.Count = names.Count AndAlso x.Columns.All(Function(y) names.Contains(y, StringComparer.OrdinalIgnoreCase)))
                    If key Is Nothing AndAlso pk IsNot Nothing AndAlso pk.Columns.Count = names.Count Then key = pk
                    If key IsNot Nothing Then
                        Return ErrorItem(2627, "Violation of " & If(key.Kind = "PK", "PRIMARY KEY", "UNIQUE KEY") & " constraint '" & key.Name & "'. Cannot insert duplicate key in object 'dbo." & td.Name & "'.")
                    End If
                End If
                Return ErrorItem(2601, "Cannot insert duplicate key row in object 'dbo." & table & "' with unique index on (" & String.Join(", ", names) & ").")
            End If
            If m.Contains("NOT NULL constraint failed:") Then
                Dim c = after("NOT NULL constraint failed:")
                Return ErrorItem(515, "Cannot insert the value NULL into column '" & c.Substring(c.IndexOf("."c) + 1) & "', table '" & DatabaseName & ".dbo." & c.Split("."c)(0) & "'; column does not allow nulls. The statement fails.")
            End If
            If m.Contains("CHECK constraint failed:") Then
                Dim c = after("CHECK constraint failed:")
                If c.StartsWith("length(") Then Return ErrorItem(8152, "String or binary data would be truncated.")
                Return ErrorItem(547, "The statement conflicted with the CHECK constraint """ & c & """.")
            End If
            If m.Contains("FOREIGN KEY constraint failed") Then Return ErrorItem(547, "The statement conflicted with a FOREIGN KEY constraint.")
            If m.Contains("syntax error") Then
                Dim p = m.IndexOf("near """)
                Dim near = If(p >= 0, m.Substring(p + 6).Split(""""c)(0), "")
                Return ErrorItem(102, "Incorrect syntax near '" & near & "'.")
            End If
            If m.Contains("no such function:") Then Return ErrorItem(195, "'" & after("no such function:") & "' is not a recognized built-in function name.")
            ' SQLite gives up on a lock after the busy timeout set in New (BusySeconds, 15 s), and
            ' that failure becomes 1222 here. SQL Server's default lock timeout waits without
            ' limit, and since DoSet ignores SET LOCK_TIMEOUT, the 15 s limit here cannot be
            ' changed.
            If m.Contains("database is locked") OrElse m.Contains("database table is locked") Then Return ErrorItem(1222, "Lock request time out period exceeded.")
            If m.Contains("values for") AndAlso m.Contains("columns") Then Return ErrorItem(110, "The number of values in the VALUES clause must match the number of columns specified in the INSERT statement.")
            Return ErrorItem(50000, m)
        End Function
    End Class

End Namespace
