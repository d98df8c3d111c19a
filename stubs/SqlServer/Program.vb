' Stand-in for Microsoft SQL Server. There is no SQL Server on this machine, so this console program
' listens on 127.0.0.1:<port>, speaks enough TDS for Mono's System.Data.SqlClient, and runs the
' T-SQL the program sends on SQLite (Mono.Data.Sqlite): one file <dataFolder>/<database>.sqlite per
' database name that a login asks for, one SQLite connection per client connection.
'   mono SqlServer.exe <port> <dataFolder> [<database> <script.sql>]
' With a database and a script, a database of that name that does not exist yet is first made by
' running the script (T-SQL batches separated by GO lines).
' Clients connect with "Data Source=127.0.0.1,<port>;Initial Catalog=<db>;User ID=sa;Password=x".
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Mono.Data.Sqlite

Namespace SqlServer

    Public Module Program

        Public DataFolder As String
        Public Port As Integer

        Public Function Main(args As String()) As Integer
            If args.Length < 2 OrElse Not Integer.TryParse(args(0), Port) Then
                Console.Error.WriteLine("usage: mono SqlServer.exe <port> <dataFolder> [<database> <script.sql>]")
                Return 2
            End If
            DataFolder = Path.GetFullPath(args(1))
            Directory.CreateDirectory(DataFolder)
            TsqlFunctions.RegisterAll()
            If args.Length >= 4 AndAlso Not File.Exists(DatabaseFile(args(2))) Then
                If Not MakeDatabase(args(2), args(3)) Then Return 1
            End If
            Dim listener As New TcpListener(IPAddress.Loopback, Port)
            listener.Start()
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & Port & ", data in " & DataFolder)
            Do
                Dim client = listener.AcceptTcpClient()
                Dim t As New Thread(Sub() Call New Session(client).Run())
                t.IsBackground = True
                t.Start()
            Loop
        End Function

        ''' <summary>Makes a new database by running a T-SQL script (batches separated by GO lines);
        ''' on the first error the half-made database is removed.</summary>
        Private Function MakeDatabase(db As String, script As String) As Boolean
            Dim local As New IPEndPoint(IPAddress.Loopback, Port)
            Dim eng As New Engine(db, Environment.MachineName, "SqlServer stand-in", "sa", local, local)
            Dim batches = Text.RegularExpressions.Regex.Split(File.ReadAllText(script), "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
            For Each b In batches
                If b.Trim() = "" Then Continue For
                Dim failed = eng.Execute(b, Nothing).FirstOrDefault(Function(x) x.Message IsNot Nothing AndAlso Not x.IsInfo)
                If failed IsNot Nothing Then
                    eng.Close()
                    Console.Error.WriteLine("database " & db & " not made: error " & failed.ErrorNumber & ": " & failed.Message & vbLf & "in batch:" & vbLf & b.Trim())
                    For Each f In Directory.GetFiles(DataFolder, Path.GetFileName(DatabaseFile(db)) & "*")
                        File.Delete(f)
                    Next
                    Return False
                End If
            Next
            eng.Close()
            Console.WriteLine("database " & db & " made from " & script)
            Return True
        End Function

        ''' <summary>The SQLite file of a database name (names compare without regard to case).</summary>
        Public Function DatabaseFile(name As String) As String
            ' Any character other than a letter, digit, underscore or hyphen becomes an
            ' underscore, so names such as a.b and a b share one file, which SQL Server would keep
            ' as two databases.
            Dim clean = New String(name.Select(Function(c) If(Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "-"c, c, "_"c)).ToArray())
            For Each f In Directory.GetFiles(DataFolder, "*.sqlite")
                If String.Equals(Path.GetFileNameWithoutExtension(f), clean, StringComparison.OrdinalIgnoreCase) Then Return f
            Next
            Return Path.Combine(DataFolder, clean & ".sqlite")
        End Function
    End Module

    ''' <summary>One client connection: its TDS conversation and its SQLite connection.</summary>
    Friend Class Session
        Private ReadOnly client As TcpClient
        Private stream As NetworkStream
        Private packetSize As Integer = 4096
        Private Shared ReadOnly Trace As Boolean = Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_TRACE") = "1"
        Public Engine As Engine
        Private busy As Boolean

        Public Sub New(c As TcpClient)
            client = c
        End Sub

        Public Sub Run()
            Try
                client.NoDelay = True
                stream = client.GetStream()
                ' A reader thread takes the client's messages, so that an attention (cancel) can
                ' interrupt the statement that is running.
                Dim inbox As New Concurrent.BlockingCollection(Of Object())
                Dim reader As New TdsReader(stream)
                Dim pump As New Thread(Sub()
                                           Try
                                               Do
                                                   Dim t As Integer
                                                   Dim m = reader.ReadMessage(t)
                                                   If m Is Nothing Then Exit Do
                                                   If t = &H6 AndAlso busy AndAlso Engine IsNot Nothing Then Engine.Interrupt()
                                                   inbox.Add(New Object() {t, m, reader.Status})
                                               Loop
                                           Catch ex As Exception
                                           End Try
                                           ' The client is gone: stop what runs for it.
                                           If busy AndAlso Engine IsNot Nothing Then Engine.Interrupt()
                                           inbox.Add(Nothing)
                                       End Sub)
                pump.IsBackground = True
                pump.Start()
                Do
                    Dim item = inbox.Take()
                    If item Is Nothing Then Exit Do
                    Dim type = CInt(item(0)), msg = CType(item(1), Byte()), status = CByte(item(2))
                    Dim w As New TdsWriter()
                    If Trace Then Console.Error.WriteLine("[" & Thread.CurrentThread.ManagedThreadId & "] message 0x" & type.ToString("X2") & " status " & status & " " & If(type = 1, Encoding.Unicode.GetString(msg, Math.Min(msg.Length, 22), Math.Max(0, Math.Min(msg.Length - 22, 160))), ""))
                    busy = True
                    Select Case type
                        Case &H12 : Prelogin(w)
                        Case &H10 : If Not Login(msg, w) Then w.Send(stream, packetSize) : Exit Do
                        Case &H1 : Batch(msg, status, w)
                        Case &H3 : Rpc(msg, status, w)
                        Case &HE : TransactionRequest(msg, status, w)
                        Case &H6 : w.Done(&HFD, &H20, 0, 0)
                        Case Else
                            w.Message(False, 4002, "The incoming tabular data stream (TDS) protocol stream is incorrect.")
                            w.Done(&HFD, 2, 0, 0)
                    End Select
                    busy = False
                    w.Send(stream, packetSize)
                Loop
            Catch ex As IOException
            Catch ex As ObjectDisposedException
            Catch ex As Exception
                Console.Error.WriteLine("session ended: " & ex.ToString())
            Finally
                If Engine IsNot Nothing Then Engine.Close()
                client.Close()
            End Try
        End Sub

        Private Sub Prelogin(w As TdsWriter)
            ' Options: VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS, then the terminator.
            Dim opts As New List(Of Byte())
            opts.Add(New Byte() {15, 0, 7, &HD0, 0, 0})
            opts.Add(New Byte() {2})
            opts.Add(New Byte() {0})
            opts.Add(New Byte() {})
            opts.Add(New Byte() {0})
            Dim tokens = New Byte() {0, 1, 2, 3, 4}
            Dim offset = tokens.Length * 5 + 1
            For i = 0 To tokens.Length - 1
                w.B(tokens(i)) : w.B(offset >> 8) : w.B(offset) : w.B(opts(i).Length >> 8) : w.B(opts(i).Length)
                offset += opts(i).Length
            Next
            w.B(&HFF)
            For Each o In opts
                w.Raw(o)
            Next
        End Sub

        Private Function Login(msg As Byte(), w As TdsWriter) As Boolean
            Dim p As New Payload(msg)
            Dim field = Function(at As Integer) As String
                            Dim off = BitConverter.ToUInt16(msg, at), len = BitConverter.ToUInt16(msg, at + 2)
                            Return Encoding.Unicode.GetString(msg, off, len * 2)
                        End Function
            Dim requested = BitConverter.ToInt32(msg, 8)
            ' The password field is never read, so any user name and password log in, unlike SQL
            ' Server, which rejects wrong credentials with error 18456.
            Dim host = field(36), user = field(40), app = field(48), db = field(68)
            ' An empty database name always opens master here, whereas SQL Server opens the
            ' login's default database.
            If db = "" Then db = "master"
            If requested >= 512 AndAlso requested <= 32767 Then packetSize = requested
            Try
                Engine = New Engine(db, host, app, user, CType(client.Client.LocalEndPoint, IPEndPoint), CType(client.Client.RemoteEndPoint, IPEndPoint))
            Catch ex As Exception
                w.Message(False, 4060, "Cannot open database """ & db & """ requested by the login. The login failed. (" & ex.Message & ")")
                w.Done(&HFD, 2, 0, 0)
                Return False
            End Try
            w.EnvChange(1, db, "master")
            w.Message(True, 5701, "Changed database context to '" & db & "'.")
            w.EnvChangeBin(7, TdsWriter.Collation, New Byte() {})
            w.EnvChange(2, "us_english", "")
            w.Message(True, 5703, "Changed language setting to us_english.")
            w.LoginAck()
            w.EnvChange(4, packetSize.ToString(), "4096")
            w.Done(&HFD, 0, 0, 0)
            Return True
        End Function

        ''' <summary>A reset-connection flag on a pooled connection's next request: drop the session's state.</summary>
        Private Sub ResetIfAsked(status As Byte, w As TdsWriter)
            If (status And &H18) <> 0 Then
                If (status And &H8) <> 0 Then Engine.ResetSession()
                w.EnvChange(18, "", "")
            End If
        End Sub

        Private Sub Batch(msg As Byte(), status As Byte, w As TdsWriter)
            ResetIfAsked(status, w)
            Dim p As New Payload(msg)
            p.SkipAllHeaders()
            Dim sql = Encoding.Unicode.GetString(msg, p.P, msg.Length - p.P)
            w.Items(Engine.Execute(sql, Nothing), False)
        End Sub

        Private Sub Rpc(msg As Byte(), status As Byte, w As TdsWriter)
            ResetIfAsked(status, w)
            Dim items As List(Of ResultItem)
            Try
                Dim p As New Payload(msg)
                p.SkipAllHeaders()
                Dim nameLen = p.U16()
                Dim proc As String
                If nameLen = &HFFFF Then
                    Dim id = p.U16()
                    proc = If(id = 10, "sp_executesql", "proc#" & id)
                Else
                    proc = p.UStr(nameLen)
                End If
                p.U16()
                Dim values As New List(Of KeyValuePair(Of String, Object))
                While p.P < msg.Length
                    If msg(p.P) = &HFF OrElse msg(p.P) = &H80 Then Exit While
                    Dim name = p.UStr(p.B())
                    p.B()
                    values.Add(New KeyValuePair(Of String, Object)(name, p.TypedValue()))
                End While
                ' Only sp_executesql is run; any other procedure name, including a procedure id
                ' other than 10, gets error 2812, whereas SQL Server runs any stored procedure
                ' that exists.
                If Not String.Equals(proc, "sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse values.Count = 0 Then
                    items = New List(Of ResultItem) From {Engine.ErrorItem(2812, "Could not find stored procedure '" & proc & "'.")}
                Else
                    Dim sql = CStr(values(0).Value)
                    Dim prm As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                    ' The loop starts at the third value, so the parameter declaration string in
                    ' the second is never parsed: declared types are neither applied nor checked
                    ' against the values, unlike SQL Server.
                    For i = 2 To values.Count - 1
                        Dim n = values(i).Key
                        If Not n.StartsWith("@") Then n = "@" & n
                        prm(n) = values(i).Value
                    Next
                    items = Engine.Execute(sql, prm)
                End If
            Catch ex As Exception
                items = New List(Of ResultItem) From {Engine.ErrorItem(8009, "The incoming RPC request could not be read: " & ex.Message)}
            End Try
            w.Items(items, True)
        End Sub

        Private Sub TransactionRequest(msg As Byte(), status As Byte, w As TdsWriter)
            ResetIfAsked(status, w)
            Dim p As New Payload(msg)
            p.SkipAllHeaders()
            Dim kind = p.U16()
            Dim items As New List(Of ResultItem)
            Select Case kind
                Case 5 : items.Add(Engine.BeginTran())
                Case 7, 8
                    Dim name = p.UStr(p.B())
                    If kind = 8 AndAlso name <> "" Then
                        items.Add(Engine.RollbackToSavepoint(name))
                    Else
                        items.Add(If(kind = 7, Engine.CommitTran(), Engine.RollbackTran()))
                    End If
                    If p.P < msg.Length AndAlso (p.B() And 1) <> 0 Then items.Add(Engine.BeginTran())
                Case 9 : items.Add(Engine.SaveTran(p.UStr(p.B())))
                Case Else : items.Add(Engine.ErrorItem(8509, "Distributed transactions are not supported by this SQL Server stand-in."))
            End Select
            items.RemoveAll(Function(x) x Is Nothing)
            w.Items(items, False)
        End Sub
    End Class

End Namespace
