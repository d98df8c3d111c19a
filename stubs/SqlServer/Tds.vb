' Stand-in for Microsoft SQL Server: the TDS 7.4 wire protocol (the part that Mono's
' System.Data.SqlClient speaks). Reads requests (prelogin, LOGIN7, SQL batch, RPC sp_executesql,
' transaction manager requests, attention) and writes the server's token stream.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Namespace SqlServer

    ''' <summary>One typed result column as the client sees it.</summary>
    Friend Class ColType
        Public Kind As String = "nvarchar"   ' int bigint smallint tinyint bit decimal float real datetime date nvarchar varbinary
        Public Precision As Integer = 18
        Public Scale As Integer = 0
        Public IsMax As Boolean

        Public Shared Function Make(kind As String, Optional p As Integer = 18, Optional s As Integer = 0) As ColType
            Return New ColType With {.Kind = kind, .Precision = p, .Scale = s}
        End Function

        ''' <summary>Maps a declared T-SQL type (as kept in the SQLite schema) to the type sent to the client.</summary>
        Public Shared Function FromDeclared(decl As String) As ColType
            If decl Is Nothing Then Return Nothing
            Dim d = decl.Trim().ToLowerInvariant()
            If d = "" Then Return Nothing
            Dim name = d, args As String = ""
            Dim p = d.IndexOf("("c)
            If p >= 0 Then
                name = d.Substring(0, p).Trim()
                args = d.Substring(p + 1).TrimEnd(")"c, " "c)
            End If
            Dim a = args.Split(","c)
            Select Case name
                Case "integer" : Return Make("int")    ' identity columns (rowid aliases)
                Case "int" : Return Make("int")
                Case "bigint" : Return Make("bigint")
                Case "smallint" : Return Make("smallint")
                Case "tinyint" : Return Make("tinyint")
                Case "bit" : Return Make("bit")
                Case "float", "double" : Return Make("float")
                Case "real" : Return Make("real")
                ' money and smallmoney go to the client as decimal(19,4) and decimal(10,4), not as
                ' the money types SQL Server sends.
                Case "money" : Return Make("decimal", 19, 4)
                Case "smallmoney" : Return Make("decimal", 10, 4)
                Case "decimal", "numeric", "dec"
                    Dim prec = 18, sc = 0
                    If args <> "" Then
                        Integer.TryParse(a(0).Trim(), prec)
                        If a.Length > 1 Then Integer.TryParse(a(1).Trim(), sc)
                    End If
                    If prec < 1 OrElse prec > 38 Then prec = 38
                    If sc < 0 OrElse sc > prec Then sc = 0
                    Return Make("decimal", prec, sc)
                ' smalldatetime, datetime2 and datetimeoffset are all sent as datetime, so
                ' datetime2's finer precision and datetimeoffset's offset do not reach the client,
                ' as they would from SQL Server.
                Case "datetime", "smalldatetime", "datetime2", "datetimeoffset" : Return Make("datetime")
                Case "date" : Return Make("date")
                Case "image", "varbinary", "binary", "timestamp", "rowversion"
                    Dim c = Make("varbinary")
                    c.IsMax = (name = "image" OrElse args = "-1")
                    Return c
                ' Every other declared type, including char, varchar, uniqueidentifier and time,
                ' reaches the client as nvarchar.
                Case Else
                    Dim c = Make("nvarchar")
                    c.IsMax = (name = "text" OrElse name = "ntext" OrElse name = "xml" OrElse args = "-1")
                    Return c
            End Select
        End Function
    End Class

    Friend Class ResultColumn
        Public Name As String
        Public Type As ColType
    End Class

    ''' <summary>One piece of a response: a result set, a row count, a message or a transaction change.</summary>
    Friend Class ResultItem
        Public Columns As List(Of ResultColumn)
        Public Rows As List(Of Object())
        Public Count As Long = -1
        Public CurCmd As Integer
        Public ErrorNumber As Integer
        Public Message As String
        Public IsInfo As Boolean
        Public TranChange As Integer       ' 8 begin, 9 commit, 10 rollback
        Public TranId As Long
        Public EndsBatch As Boolean
    End Class

    ''' <summary>Builds the token stream of one response and sends it in packets.</summary>
    Friend Class TdsWriter
        Private ReadOnly buf As New MemoryStream()
        Public ServerName As String = Environment.MachineName
        Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

        Public Sub B(v As Integer)
            buf.WriteByte(CByte(v And &HFF))
        End Sub
        Public Sub U16(v As Integer)
            B(v) : B(v >> 8)
        End Sub
        Public Sub I32(v As Integer)
            buf.Write(BitConverter.GetBytes(v), 0, 4)
        End Sub
        Public Sub I64(v As Long)
            buf.Write(BitConverter.GetBytes(v), 0, 8)
        End Sub
        Public Sub Bytes(a As Byte())
            buf.Write(a, 0, a.Length)
        End Sub
        Public Sub BVarchar(s As String)
            If s Is Nothing Then s = ""
            If s.Length > 255 Then s = s.Substring(0, 255)
            B(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
        End Sub
        Public Sub USVarchar(s As String)
            If s Is Nothing Then s = ""
            If s.Length > 32000 Then s = s.Substring(0, 32000)
            U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
        End Sub

        ''' <summary>Writes a token whose body is built by the action, with its USHORT length in front.</summary>
        Private Sub Sized(token As Integer, body As Action(Of TdsWriter))
            Dim inner As New TdsWriter()
            body(inner)
            Dim data = inner.buf.ToArray()
            B(token) : U16(data.Length) : Bytes(data)
        End Sub

        Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
            Sized(&HE3, Sub(w)
                            w.B(type) : w.BVarchar(newValue) : w.BVarchar(oldValue)
                        End Sub)
        End Sub

        Public Sub EnvChangeBin(type As Integer, newValue As Byte(), oldValue As Byte())
            Sized(&HE3, Sub(w)
                            w.B(type)
                            w.B(newValue.Length) : w.Bytes(newValue)
                            w.B(oldValue.Length) : w.Bytes(oldValue)
                        End Sub)
        End Sub

        Public Sub LoginAck()
            Sized(&HAD, Sub(w)
                            w.B(1)
                            w.B(&H74) : w.B(0) : w.B(0) : w.B(4)
                            w.BVarchar("Microsoft SQL Server")
                            w.B(15) : w.B(0) : w.B(&H7) : w.B(&HD0)
                        End Sub)
        End Sub

        Public Sub Message(isInfo As Boolean, number As Integer, text As String)
            Sized(If(isInfo, &HAB, &HAA), Sub(w)
                                              w.I32(number) : w.B(1) : w.B(If(isInfo, 0, 16))
                                              w.USVarchar(text) : w.BVarchar(ServerName) : w.BVarchar("")
                                              w.I32(1)
                                          End Sub)
        End Sub

        Public Sub Done(token As Integer, status As Integer, curCmd As Integer, count As Long)
            B(token) : U16(status) : U16(curCmd) : I64(count)
        End Sub

        Public Sub ReturnStatus(v As Integer)
            B(&H79) : I32(v)
        End Sub

        Public Sub ColMetadata(cols As List(Of ResultColumn))
            B(&H81) : U16(cols.Count)
            For Each c In cols
                ' User type 0 and the nullable flag are sent for every column, even one declared
                ' NOT NULL, where SQL Server reports each column's real nullability.
                I32(0) : U16(&H1 Or &H8)
                Select Case c.Type.Kind
                    Case "int" : B(&H26) : B(4)
                    Case "bigint" : B(&H26) : B(8)
                    Case "smallint" : B(&H26) : B(2)
                    Case "tinyint" : B(&H26) : B(1)
                    Case "bit" : B(&H68) : B(1)
                    Case "float" : B(&H6D) : B(8)
                    Case "real" : B(&H6D) : B(4)
                    ' Decimal columns always announce precision 38 whatever their declared
                    ' precision; only the scale follows the column.
                    Case "decimal" : B(&H6A) : B(17) : B(38) : B(c.Type.Scale)
                    Case "datetime" : B(&H6F) : B(8)
                    Case "date" : B(&H28)
                    Case "varbinary" : B(&HA5) : U16(If(c.Type.IsMax, &HFFFF, 8000))
                    Case Else : B(&HE7) : U16(If(c.Type.IsMax, &HFFFF, 8000)) : Bytes(Collation)
                End Select
                BVarchar(c.Name)
            Next
        End Sub

        Public Sub Row(cols As List(Of ResultColumn), values As Object())
            B(&HD1)
            For i = 0 To cols.Count - 1
                Value(cols(i).Type, values(i))
            Next
        End Sub

        Private Sub Value(t As ColType, v As Object)
            Dim isNull = v Is Nothing OrElse v Is DBNull.Value
            Select Case t.Kind
                Case "int", "bigint", "smallint", "tinyint"
                    Dim n = If(t.Kind = "int", 4, If(t.Kind = "bigint", 8, If(t.Kind = "smallint", 2, 1)))
                    If isNull Then B(0) : Return
                    Dim l = CLng(v)
                    B(n)
                    For k = 0 To n - 1
                        B(CInt((l >> (8 * k)) And &HFF))
                    Next
                Case "bit"
                    If isNull Then B(0) : Return
                    B(1) : B(If(CBool(v), 1, 0))
                Case "float"
                    If isNull Then B(0) : Return
                    B(8) : Bytes(BitConverter.GetBytes(CDbl(v)))
                Case "real"
                    If isNull Then B(0) : Return
                    B(4) : Bytes(BitConverter.GetBytes(CSng(v)))
                Case "decimal"
                    If isNull Then B(0) : Return
                    Dim d = Math.Round(CDec(v), Math.Min(t.Scale, 28), MidpointRounding.AwayFromZero)
                    Dim bits = Decimal.GetBits(d)
                    Dim sc = (bits(3) >> 16) And &HFF
                    Dim mag = (New Numerics.BigInteger(bits(2) And &HFFFFFFFFL) << 64) +
                              (New Numerics.BigInteger(bits(1) And &HFFFFFFFFL) << 32) +
                              New Numerics.BigInteger(bits(0) And &HFFFFFFFFL)
                    If sc < t.Scale Then mag *= Numerics.BigInteger.Pow(10, t.Scale - sc)
                    Dim raw = mag.ToByteArray()
                    B(17) : B(If(d < 0, 0, 1))
                    For k = 0 To 15
                        B(If(k < raw.Length, raw(k), 0))
                    Next
                Case "datetime"
                    If isNull Then B(0) : Return
                    Dim dt = CDate(v)
                    ' Values earlier than the datetime minimum are raised to it instead of failing
                    ' with the out-of-range error SQL Server gives.
                    If dt < New DateTime(1753, 1, 1) Then dt = New DateTime(1753, 1, 1)
                    Dim days = CInt((dt.Date - New DateTime(1900, 1, 1)).TotalDays)
                    Dim ticks = CLng(Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3))
                    If ticks >= 25920000 Then ticks = 25919999
                    B(8) : I32(days) : I32(CInt(ticks))
                Case "date"
                    If isNull Then B(0) : Return
                    Dim days = CInt((CDate(v).Date - DateTime.MinValue).TotalDays)
                    B(3) : B(days) : B(days >> 8) : B(days >> 16)
                Case "varbinary"
                    Dim data = If(isNull, Nothing, CType(v, Byte()))
                    VarData(t.IsMax, data)
                Case Else
                    Dim data = If(isNull, Nothing, Encoding.Unicode.GetBytes(CStr(v)))
                    VarData(t.IsMax, data)
            End Select
        End Sub

        Private Sub VarData(isMax As Boolean, data As Byte())
            If Not isMax Then
                If data Is Nothing Then U16(&HFFFF) Else U16(data.Length) : Bytes(data)
                Return
            End If
            If data Is Nothing Then I64(-1) : Return
            I64(data.Length)
            If data.Length > 0 Then I32(data.Length) : Bytes(data)
            I32(0)
        End Sub

        ''' <summary>Writes the items of one request; inProc wraps them as the answer of an RPC.</summary>
        Public Sub Items(items As List(Of ResultItem), inProc As Boolean)
            Dim doneTok = If(inProc, &HFF, &HFD)
            Dim anyError = False
            For Each it In items
                If it.Message IsNot Nothing Then
                    Message(it.IsInfo, it.ErrorNumber, it.Message)
                    If Not it.IsInfo Then
                        anyError = True
                        Done(doneTok, &H1 Or &H2, 0, 0)
                    End If
                ElseIf it.TranChange <> 0 Then
                    Dim id = BitConverter.GetBytes(it.TranId)
                    If it.TranChange = 8 Then EnvChangeBin(8, id, New Byte() {}) Else EnvChangeBin(it.TranChange, New Byte() {}, id)
                    Done(doneTok, &H1, 0, 0)
                ElseIf it.Columns IsNot Nothing Then
                    ColMetadata(it.Columns)
                    For Each r In it.Rows
                        Row(it.Columns, r)
                    Next
                    Done(doneTok, &H1 Or &H10, &HC1, it.Rows.Count)
                Else
                    Done(doneTok, If(it.Count >= 0, &H1 Or &H10, &H1), it.CurCmd, Math.Max(it.Count, 0))
                End If
            Next
            If inProc Then
                ReturnStatus(If(anyError, -6, 0))
                Done(&HFE, If(anyError, &H2, 0), &HE0, 0)
            Else
                Done(&HFD, If(anyError, &H2, 0), 0, 0)
            End If
        End Sub

        ''' <summary>Sends the buffered tokens as one message of type 4 (tabular result).</summary>
        Public Sub Send(s As Stream, packetSize As Integer)
            Dim data = buf.ToArray()
            buf.SetLength(0)
            Dim room = packetSize - 8
            Dim pos = 0, pid = 1
            Do
                Dim n = Math.Min(room, data.Length - pos)
                Dim last = pos + n >= data.Length
                ' The SPID field is always 51 and the window byte 0, where SQL Server puts the
                ' session's own id.
                Dim hdr = New Byte() {4, CByte(If(last, 1, 0)), CByte(((n + 8) >> 8) And &HFF), CByte((n + 8) And &HFF), 0, 51, CByte(pid And &HFF), 0}
                s.Write(hdr, 0, 8)
                s.Write(data, pos, n)
                pos += n : pid += 1
                If last Then Exit Do
            Loop
            s.Flush()
        End Sub

        Public Sub Raw(a As Byte())
            Bytes(a)
        End Sub
    End Class

    ''' <summary>Reads the client's messages and decodes their payloads.</summary>
    Friend Class TdsReader
        Private ReadOnly s As Stream
        Public Status As Byte

        Public Sub New(stream As Stream)
            s = stream
        End Sub

        Private Function ReadExact(n As Integer) As Byte()
            Dim a(n - 1) As Byte
            Dim got = 0
            While got < n
                Dim k = s.Read(a, got, n - got)
                If k <= 0 Then Return Nothing
                got += k
            End While
            Return a
        End Function

        ''' <summary>Reads one whole message (all packets up to end-of-message); Nothing when the client is gone.</summary>
        Public Function ReadMessage(ByRef type As Integer) As Byte()
            Dim ms As New MemoryStream()
            Dim first = True
            Do
                Dim hdr = ReadExact(8)
                If hdr Is Nothing Then Return Nothing
                If first Then type = hdr(0) : Status = hdr(1) : first = False
                Dim len = (CInt(hdr(2)) << 8) Or hdr(3)
                If len > 8 Then
                    Dim body = ReadExact(len - 8)
                    If body Is Nothing Then Return Nothing
                    ms.Write(body, 0, body.Length)
                End If
                If (hdr(1) And 1) <> 0 Then Exit Do
            Loop
            Return ms.ToArray()
        End Function
    End Class

    ''' <summary>Cursor over a request payload.</summary>
    Friend Class Payload
        Public ReadOnly D As Byte()
        Public P As Integer

        Public Sub New(data As Byte())
            D = data
        End Sub

        Public Function B() As Integer
            P += 1 : Return D(P - 1)
        End Function
        Public Function U16() As Integer
            P += 2 : Return D(P - 2) Or (CInt(D(P - 1)) << 8)
        End Function
        Public Function I32() As Integer
            P += 4 : Return BitConverter.ToInt32(D, P - 4)
        End Function
        Public Function I64() As Long
            P += 8 : Return BitConverter.ToInt64(D, P - 8)
        End Function
        Public Function Take(n As Integer) As Byte()
            Dim a(n - 1) As Byte
            Array.Copy(D, P, a, 0, n) : P += n
            Return a
        End Function
        Public Function UStr(chars As Integer) As String
            Dim t = Encoding.Unicode.GetString(D, P, chars * 2)
            P += chars * 2
            Return t
        End Function

        ''' <summary>Skips the ALL_HEADERS block that starts SQL batch, RPC and transaction requests.</summary>
        Public Sub SkipAllHeaders()
            If D.Length >= 4 Then
                Dim total = BitConverter.ToInt32(D, 0)
                ' Headers such as the transaction descriptor are skipped unread, so a request is
                ' never tied to the transaction the client names in them.
                If total >= 4 AndAlso total <= D.Length Then P = total
            End If
        End Sub

        ''' <summary>Reads a partially length-prefixed value; Nothing for NULL.</summary>
        Public Function Plp() As Byte()
            Dim total = I64()
            If total = -1 Then Return Nothing
            Dim ms As New MemoryStream()
            Do
                Dim n = I32()
                If n = 0 Then Exit Do
                ms.Write(D, P, n) : P += n
            Loop
            Return ms.ToArray()
        End Function

        ''' <summary>Reads one RPC parameter value given its TYPE_INFO; returns a .NET value or DBNull.</summary>
        Public Function TypedValue() As Object
            Dim t = B()
            Select Case t
                Case &H30 : Return CLng(B())
                Case &H34 : Return CLng(CShort(U16() And &HFFFF))
                Case &H38 : Return CLng(I32())
                Case &H7F : Return I64()
                Case &H32 : Return B() <> 0
                Case &H3B : P += 4 : Return CDbl(BitConverter.ToSingle(D, P - 4))
                Case &H3E : P += 8 : Return BitConverter.ToDouble(D, P - 8)
                Case &H3D : Return DateTimeValue(8)
                Case &H3A : Return DateTimeValue(4)
                Case &H3C : Return MoneyValue(8)
                Case &H7A : Return MoneyValue(4)
                Case &H26, &H68 ' INTN, BITN
                    B()
                    Dim n = B()
                    If n = 0 Then Return DBNull.Value
                    Dim l As Long = 0
                    For k = 0 To n - 1
                        l = l Or (CLng(D(P + k)) << (8 * k))
                    Next
                    P += n
                    If t = &H68 Then Return l <> 0
                    If n = 1 Then Return l
                    If n = 2 Then Return CLng(CShort(l And &HFFFF))
                    If n = 4 Then Return CLng(CInt(l And &HFFFFFFFFL))
                    Return l
                Case &H6D ' FLTN
                    B()
                    Dim n = B()
                    If n = 0 Then Return DBNull.Value
                    If n = 4 Then P += 4 : Return CDbl(BitConverter.ToSingle(D, P - 4))
                    P += 8 : Return BitConverter.ToDouble(D, P - 8)
                Case &H6E ' MONEYN
                    B()
                    Dim n = B()
                    If n = 0 Then Return DBNull.Value
                    Return MoneyValue(n)
                Case &H6F ' DATETIMN
                    B()
                    Dim n = B()
                    If n = 0 Then Return DBNull.Value
                    Return DateTimeValue(n)
                Case &H6A, &H6C, &H37, &H3F ' DECIMALN, NUMERICN
                    B()
                    B()
                    Dim scale = B()
                    Dim n = B()
                    If n = 0 Then Return DBNull.Value
                    Dim sign = B()
                    Dim m = Take(n - 1)
                    Dim w(2) As Integer
                    For k = 0 To Math.Min(m.Length, 12) - 1
                        w(k \ 4) = w(k \ 4) Or (CInt(m(k)) << (8 * (k Mod 4)))
                    Next
                    ' Only the low 12 bytes of the magnitude are kept and the scale is capped at
                    ' 28, so decimal parameters beyond System.Decimal's range or scale lose
                    ' digits, where SQL Server keeps up to 38.
                    Return New Decimal(w(0), w(1), w(2), sign = 0, CByte(Math.Min(scale, 28)))
                Case &H24 ' GUID
                    B()
                    Dim n = B()
                    If n = 0 Then Return DBNull.Value
                    ' GUID parameters are passed on as strings, not as uniqueidentifier values.
                    Return New Guid(Take(16)).ToString()
                Case &H28 ' DATE
                    Dim n = B()
                    If n = 0 Then Return DBNull.Value
                    Dim days = D(P) Or (CInt(D(P + 1)) << 8) Or (CInt(D(P + 2)) << 16)
                    P += 3
                    Return DateTime.MinValue.AddDays(days)
                Case &H29, &H2A, &H2B ' TIME, DATETIME2, DATETIMEOFFSET
                    Dim scale = B()
                    Dim n = B()
                    If n = 0 Then Return DBNull.Value
                    Dim tlen = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                    Dim ticks As Long = 0
                    For k = 0 To tlen - 1
                        ticks = ticks Or (CLng(D(P + k)) << (8 * k))
                    Next
                    P += tlen
                    For k = scale To 6
                        ticks *= 10
                    Next
                    If t = &H29 Then Return DateTime.MinValue.AddTicks(ticks).AddYears(1899)
                    Dim days = D(P) Or (CInt(D(P + 1)) << 8) Or (CInt(D(P + 2)) << 16)
                    P += 3
                    Dim dt = DateTime.MinValue.AddDays(days).AddTicks(ticks)
                    If t = &H2B Then
                        Dim off = CShort(U16() And &HFFFF)
                        ' The offset is folded into the time and not kept, so the value reaches
                        ' the engine without it, unlike a SQL Server datetimeoffset.
                        dt = dt.AddMinutes(off)
                    End If
                    Return dt
                Case &HE7, &HA7, &HEF, &HAF ' NVARCHAR, VARCHAR, NCHAR, CHAR
                    Dim maxLen = U16()
                    P += 5
                    Dim raw As Byte()
                    If maxLen = &HFFFF Then
                        raw = Plp()
                    Else
                        Dim n = U16()
                        raw = If(n = &HFFFF, Nothing, Take(n))
                    End If
                    If raw Is Nothing Then Return DBNull.Value
                    If t = &HE7 OrElse t = &HEF Then Return Encoding.Unicode.GetString(raw)
                    ' CHAR and VARCHAR parameters are decoded as Latin-1 (code page 28591)
                    ' whatever their collation, which is skipped unread; SQL Server decodes by the
                    ' collation's code page.
                    Return Encoding.GetEncoding(28591).GetString(raw)
                Case &HA5, &HAD ' VARBINARY, BINARY
                    Dim maxLen = U16()
                    Dim raw As Byte()
                    If maxLen = &HFFFF Then
                        raw = Plp()
                    Else
                        Dim n = U16()
                        raw = If(n = &HFFFF, Nothing, Take(n))
                    End If
                    If raw Is Nothing Then Return DBNull.Value
                    Return raw
                Case &H22, &H23, &H63 ' IMAGE, TEXT, NTEXT
                    I32()
                    If t <> &H22 Then P += 5
                    Dim n = I32()
                    If n < 0 Then Return DBNull.Value
                    Dim raw = Take(n)
                    If t = &H63 Then Return Encoding.Unicode.GetString(raw)
                    If t = &H23 Then Return Encoding.GetEncoding(28591).GetString(raw)
                    Return raw
                Case &HF1 ' XML
                    If B() <> 0 Then
                        UStr(B()) : UStr(B()) : UStr(U16())
                    End If
                    Dim raw = Plp()
                    If raw Is Nothing Then Return DBNull.Value
                    Return Encoding.Unicode.GetString(raw)
                Case Else
                    Throw New NotSupportedException("parameter type 0x" & t.ToString("X2") & " is not supported by this stand-in")
            End Select
        End Function

        Private Function DateTimeValue(n As Integer) As Object
            If n = 4 Then
                Dim days = U16(), mins = U16()
                Return New DateTime(1900, 1, 1).AddDays(days).AddMinutes(mins)
            End If
            Dim d = I32()
            Dim ticks = CUInt(I32() And &HFFFFFFFFL)
            Return New DateTime(1900, 1, 1).AddDays(d).AddMilliseconds(Math.Round(ticks / 0.3))
        End Function

        Private Function MoneyValue(n As Integer) As Object
            Dim v As Long
            If n = 4 Then
                v = I32()
            Else
                Dim hi = I32()
                Dim lo = CUInt(I32() And &HFFFFFFFFL)
                v = (CLng(hi) << 32) Or lo
            End If
            Return CDec(v) / 10000D
        End Function
    End Class

End Namespace
