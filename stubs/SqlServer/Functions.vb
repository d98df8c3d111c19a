' Stand-in for Microsoft SQL Server: the T-SQL built-in functions (CONVERT, DATEADD, FORMAT, ...),
' registered as SQLite functions so they behave as on SQL Server, plus the date and value
' conversions the server needs. Dates are kept in SQLite as text 'yyyy-MM-dd HH:mm:ss.fff'.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace SqlServer

    ''' <summary>An error raised while running a statement, with SQL Server's error number.</summary>
    Friend Class SqlError
        Inherits Exception
        Public ReadOnly Number As Integer
        Public Sub New(number As Integer, message As String)
            MyBase.New(message)
            Me.Number = number
        End Sub
    End Class

    Friend Module Tsql
        Public Const DateFormat As String = "yyyy-MM-dd HH:mm:ss.fff"
        Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Public ReadOnly English As CultureInfo = CultureInfo.GetCultureInfo("en-US")
        Private ReadOnly NormRx As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$", RegexOptions.Compiled)
        Private ReadOnly Spaces As New Regex("\s+", RegexOptions.Compiled)
        Private strictFormats As String()
        Private looseFormats As String()

        Public Function ToText(d As DateTime) As String
            Return d.ToString(DateFormat, Inv)
        End Function

        Public Function IsNormalDate(s As String) As Boolean
            Return s IsNot Nothing AndAlso s.Length = 23 AndAlso NormRx.IsMatch(s)
        End Function

        Private Sub BuildFormats()
            Dim dates = {"d-MMM-yyyy", "d-MMMM-yyyy", "yyyy-MMM-d", "yyyy-MMMM-d", "d MMM yyyy", "d MMMM yyyy", "MMM d yyyy", "MMMM d yyyy",
                         "MMM d, yyyy", "MMMM d, yyyy", "d/MMM/yyyy", "yyyy-MM-dd", "yyyy/MM/dd", "yyyy.MM.dd", "d-MMM-yy"}
            Dim times = {"", " H:mm", " H:mm:ss", " H:mm:ss.FFFFFFF", " H:mm:ss:fff", " h:mm tt", " h:mm:ss tt", " h:mmtt", " h:mm:sstt",
                         " h:mm:ss:ffftt", " h:mm:ss.FFF tt", " h:mm:ss:fff tt"}
            Dim l As New List(Of String)
            For Each d In dates
                For Each t In times
                    l.Add(d & t)
                Next
            Next
            l.Add("yyyy-MM-ddTHH:mm:ss") : l.Add("yyyy-MM-ddTHH:mm:ss.FFFFFFF") : l.Add("yyyy-MM-ddTHH:mm")
            Dim cur = CultureInfo.CurrentCulture.DateTimeFormat
            For Each d In {cur.ShortDatePattern, "M/d/yyyy"}
                For Each t In {"", " " & cur.LongTimePattern, " " & cur.ShortTimePattern, " H:mm", " H:mm:ss", " h:mm tt", " h:mm:ss tt", " H:mm:ss.FFF"}
                    l.Add(d & t)
                Next
            Next
            Dim strict = l.Distinct().ToArray()
            Dim loose As New List(Of String)(strict)
            For Each d In {"yyyyMMdd", "d/M/yyyy", "d-M-yyyy", "d.M.yyyy", "M-d-yyyy", "yyyy-M-d", "yyyy/M/d"}
                For Each t In {"", " H:mm", " H:mm:ss", " H:mm:ss.FFF", " h:mm tt", " h:mm:ss tt"}
                    loose.Add(d & t)
                Next
            Next
            ' Loose first: another thread takes strictFormats as the sign that both are ready.
            looseFormats = loose.Distinct().ToArray()
            strictFormats = strict
        End Sub

        ''' <summary>Parses a date the way the program writes them ('05-Mar-2024', '05-Mar-2024 10:15 AM',
        ''' '2024-Mar-05 10:15 PM', '01-January-2010', Now in the running culture, ...). Strict accepts only
        ''' forms that cannot be anything but a date; loose is what SQL Server accepts when it converts a
        ''' string to datetime.</summary>
        Public Function TryParseDate(text As String, strict As Boolean, ByRef result As DateTime) As Boolean
            If text Is Nothing Then Return False
            Dim s = text.Trim()
            If IsNormalDate(s) Then Return DateTime.TryParseExact(s, DateFormat, Inv, DateTimeStyles.None, result)
            If s.Length < 6 OrElse s.Length > 40 OrElse Not s.Any(AddressOf Char.IsDigit) Then
                If strict Then Return False
                If s = "" Then result = New DateTime(1900, 1, 1) : Return True
            End If
            If strictFormats Is Nothing Then BuildFormats()
            s = Spaces.Replace(s, " ")
            Dim fmts = If(strict, strictFormats, looseFormats)
            If DateTime.TryParseExact(s, fmts, English, DateTimeStyles.AllowWhiteSpaces, result) Then Return True
            If DateTime.TryParseExact(s, fmts, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, result) Then Return True
            If strict Then Return False
            Dim t As DateTime
            If DateTime.TryParseExact(s, {"H:mm", "H:mm:ss", "H:mm:ss.FFF", "h:mm tt", "h:mm:ss tt", "h:mmtt"}, English, DateTimeStyles.AllowWhiteSpaces, t) Then
                result = New DateTime(1900, 1, 1) + t.TimeOfDay : Return True
            End If
            Return DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, result) OrElse
                   DateTime.TryParse(s, English, DateTimeStyles.AllowWhiteSpaces, result)
        End Function

        ''' <summary>A value as a date, as SQL Server converts it (numbers count days from 1900-01-01).</summary>
        Public Function ToDate(v As Object) As DateTime?
            If v Is Nothing OrElse v Is DBNull.Value Then Return Nothing
            If TypeOf v Is DateTime Then Return CDate(v)
            If TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Decimal Then
                Return New DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v, Inv))
            End If
            Dim d As DateTime
            If TryParseDate(CStr(v), False, d) Then Return d
            Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
        End Function

        ''' <summary>CONVERT(varchar, date, style).</summary>
        Public Function FormatStyle(d As DateTime, style As Integer) As String
            Dim mon = d.ToString("MMM", English)
            Dim h12 = d.ToString("%h", English).PadLeft(2)
            Dim ampm = d.ToString("tt", English)
            Select Case style
                Case 0, 100 : Return mon & " " & d.Day.ToString().PadLeft(2) & " " & d.ToString("yyyy") & " " & h12 & ":" & d.ToString("mm") & ampm
                Case 1 : Return d.ToString("MM/dd/yy", Inv)
                Case 101 : Return d.ToString("MM/dd/yyyy", Inv)
                Case 2 : Return d.ToString("yy.MM.dd", Inv)
                Case 102 : Return d.ToString("yyyy.MM.dd", Inv)
                Case 3 : Return d.ToString("dd/MM/yy", Inv)
                Case 103 : Return d.ToString("dd/MM/yyyy", Inv)
                Case 4 : Return d.ToString("dd.MM.yy", Inv)
                Case 104 : Return d.ToString("dd.MM.yyyy", Inv)
                Case 5 : Return d.ToString("dd-MM-yy", Inv)
                Case 105 : Return d.ToString("dd-MM-yyyy", Inv)
                Case 6 : Return d.ToString("dd MMM yy", English)
                Case 106 : Return d.ToString("dd MMM yyyy", English)
                Case 7 : Return d.ToString("MMM dd, yy", English)
                Case 107 : Return d.ToString("MMM dd, yyyy", English)
                Case 8, 108, 24 : Return d.ToString("HH:mm:ss", Inv)
                Case 9, 109 : Return mon & " " & d.Day.ToString().PadLeft(2) & " " & d.ToString("yyyy") & " " & h12 & ":" & d.ToString("mm:ss:fff") & ampm
                Case 10 : Return d.ToString("MM-dd-yy", Inv)
                Case 110 : Return d.ToString("MM-dd-yyyy", Inv)
                Case 11 : Return d.ToString("yy/MM/dd", Inv)
                Case 111 : Return d.ToString("yyyy/MM/dd", Inv)
                Case 12 : Return d.ToString("yyMMdd", Inv)
                Case 112 : Return d.ToString("yyyyMMdd", Inv)
                Case 13, 113 : Return d.ToString("dd MMM yyyy HH:mm:ss:fff", English)
                Case 14, 114 : Return d.ToString("HH:mm:ss:fff", Inv)
                Case 20, 120 : Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
                Case 21, 121, 25 : Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
                Case 126, 127 : Return d.ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv)
                ' Styles 130 and 131 here give Gregorian dates with English month names. On SQL
                ' Server they are Hijri calendar styles.
                Case 130, 131 : Return d.ToString("dd MMM yyyy hh:mm:ss:ffftt", English)
                Case Else : Throw New SqlError(281, style & " is not a valid style number when converting from datetime to a character string.")
            End Select
        End Function

        ''' <summary>CONVERT(datetime, string, style).</summary>
        Public Function ParseStyle(s As String, style As Integer) As DateTime
            Dim fmts As String() = Nothing
            Select Case style
                Case 101, 110 : fmts = {"M/d/yyyy", "M-d-yyyy", "M.d.yyyy"}
                Case 1, 10 : fmts = {"M/d/yy", "M-d-yy"}
                Case 103, 104, 105 : fmts = {"d/M/yyyy", "d.M.yyyy", "d-M-yyyy"}
                Case 3, 4, 5 : fmts = {"d/M/yy", "d.M.yy", "d-M-yy"}
                Case 102, 111 : fmts = {"yyyy.M.d", "yyyy/M/d", "yyyy-M-d"}
                Case 112 : fmts = {"yyyyMMdd"}
            End Select
            Dim d As DateTime
            If fmts IsNot Nothing Then
                Dim t = Spaces.Replace(s.Trim(), " ")
                Dim withTimes = fmts.SelectMany(Function(f) {f, f & " H:mm", f & " H:mm:ss", f & " H:mm:ss.FFF", f & " h:mm tt", f & " h:mm:ss tt"}).ToArray()
                If DateTime.TryParseExact(t, withTimes, English, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
            End If
            Return ToDate(s).Value
        End Function

        ''' <summary>A number from a value, as SQL Server converts strings to numbers.</summary>
        Public Function ToNumber(v As Object, target As String) As Object
            If TypeOf v Is Long OrElse TypeOf v Is Double Then Return v
            If TypeOf v Is Integer Then Return CLng(v)
            If TypeOf v Is Decimal Then Return CDbl(v)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is Byte() Then Return 0L
            Dim s = CStr(v).Trim()
            If s = "" AndAlso target <> "decimal" AndAlso target <> "numeric" Then Return 0L
            Dim l As Long
            If Long.TryParse(s, NumberStyles.AllowLeadingSign, Inv, l) Then Return l
            Dim d As Double
            If Double.TryParse(s, NumberStyles.Float, Inv, d) Then
                If target = "int" OrElse target = "bigint" OrElse target = "smallint" OrElse target = "tinyint" Then
                    Throw New SqlError(245, "Conversion failed when converting the varchar value '" & s & "' to data type " & target & ".")
                End If
                Return d
            End If
            If target = "decimal" OrElse target = "numeric" Then Throw New SqlError(8114, "Error converting data type varchar to numeric.")
            If target = "float" OrElse target = "real" Then Throw New SqlError(8114, "Error converting data type varchar to float.")
            Throw New SqlError(245, "Conversion failed when converting the varchar value '" & s & "' to data type " & If(target = "", "int", target) & ".")
        End Function

        Public Function NumText(v As Object) As String
            If TypeOf v Is Double Then
                Dim d = CDbl(v)
                If d = Math.Floor(d) AndAlso Math.Abs(d) < 1.0E+15 Then Return d.ToString("0", Inv)
                Return d.ToString("R", Inv)
            End If
            If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(CType(v, Byte()))
            Return Convert.ToString(v, Inv)
        End Function

        ''' <summary>CONVERT/CAST of a SQLite value to a T-SQL type; the result is a SQLite value again.</summary>
        Public Function ConvertTo(typeText As String, v As Object, style As Integer, strictLength As Boolean) As Object
            If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
            Dim t = typeText.Trim().ToLowerInvariant()
            Dim name = t, len As Integer = -2, scale = 0
            Dim p = t.IndexOf("("c)
            If p >= 0 Then
                name = t.Substring(0, p).Trim()
                Dim a = t.Substring(p + 1).TrimEnd(")"c).Split(","c)
                If a(0).Trim() = "max" Then len = -1 Else Integer.TryParse(a(0).Trim(), len)
                If a.Length > 1 Then Integer.TryParse(a(1).Trim(), scale)
            End If
            Select Case name
                Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname", "xml", "uniqueidentifier"
                    Dim s As String
                    If TypeOf v Is String AndAlso IsNormalDate(CStr(v)) Then
                        s = FormatStyle(ToDate(v).Value, style)
                    ElseIf TypeOf v Is String Then
                        s = CStr(v)
                    Else
                        s = NumText(v)
                    End If
                    If len = -2 AndAlso (name = "varchar" OrElse name = "nvarchar" OrElse name = "char" OrElse name = "nchar") Then len = 30
                    If len > 0 AndAlso s.Length > len Then
                        If strictLength Then Throw New SqlError(8152, "String or binary data would be truncated.")
                        s = s.Substring(0, len)
                    End If
                    If (name = "char" OrElse name = "nchar") AndAlso len > 0 AndAlso Not strictLength Then s = s.PadRight(len)
                    Return s
                Case "datetime", "smalldatetime", "date", "datetime2", "datetimeoffset"
                    Dim d As DateTime
                    If TypeOf v Is String AndAlso style <> 0 Then d = ParseStyle(CStr(v), style) Else d = ToDate(v).Value
                    ' A date result keeps the full stored text with a midnight time, '2024-03-05
                    ' 00:00:00.000'. On SQL Server the date type has no time part at all.
                    If name = "date" Then d = d.Date
                    If name = "smalldatetime" Then d = New DateTime(d.Year, d.Month, d.Day, d.Hour, d.Minute, 0).AddMinutes(If(d.Second >= 30, 1, 0))
                    Return ToText(d)
                Case "time"
                    Return ToDate(v).Value.ToString("HH:mm:ss.fffffff", Inv)
                Case "int", "bigint", "smallint", "tinyint", "integer"
                    ' Floors to whole days, so '2024-03-05 13:00' gives the same number as
                    ' midnight. SQL Server rounds when it casts datetime to int, so times from
                    ' noon on give the next day.
                    If TypeOf v Is String AndAlso IsNormalDate(CStr(v)) Then Return CLng(Math.Floor((ToDate(v).Value - New DateTime(1900, 1, 1)).TotalDays))
                    Dim n = ToNumber(v, If(name = "integer", "int", name))
                    If TypeOf n Is Double Then
                        Dim dd = CDbl(n)
                        If Double.IsNaN(dd) OrElse Math.Abs(dd) > 9.2E+18 Then Throw New SqlError(8115, "Arithmetic overflow error converting expression to data type " & name & ".")
                        n = CLng(Math.Truncate(dd))
                    End If
                    Dim l = CLng(n)
                    If (name = "int" AndAlso (l > Integer.MaxValue OrElse l < Integer.MinValue)) OrElse
                       (name = "smallint" AndAlso (l > Short.MaxValue OrElse l < Short.MinValue)) OrElse
                       (name = "tinyint" AndAlso (l > 255 OrElse l < 0)) Then
                        Throw New SqlError(8115, "Arithmetic overflow error converting expression to data type " & name & ".")
                    End If
                    Return l
                Case "decimal", "numeric", "money", "smallmoney", "dec"
                    If TypeOf v Is String AndAlso IsNormalDate(CStr(v)) Then Throw New SqlError(529, "Explicit conversion from data type datetime to " & name & " is not allowed.")
                    If name.EndsWith("money") Then scale = 4 Else If p < 0 Then scale = 0
                    Dim n = ToNumber(v, "decimal")
                    Dim r = Math.Round(Convert.ToDecimal(n, Inv), Math.Min(scale, 28), MidpointRounding.AwayFromZero)
                    If len > 0 AndAlso len <= 28 AndAlso Math.Abs(r) >= CDec(Math.Pow(10, len - scale)) Then
                        Throw New SqlError(8115, "Arithmetic overflow error converting " & If(TypeOf v Is String, "varchar", "numeric") & " to data type numeric.")
                    End If
                    ' Decimal, numeric and money results come back as a Long when they are whole
                    ' and as a Double otherwise. Fractional values therefore lose the exact
                    ' decimal digits a SQL Server decimal keeps.
                    If r = Decimal.Truncate(r) AndAlso Math.Abs(r) < 9.0E+18D Then Return CLng(r)
                    Return CDbl(r)
                Case "float", "real", "double"
                    If TypeOf v Is String AndAlso IsNormalDate(CStr(v)) Then Return (ToDate(v).Value - New DateTime(1900, 1, 1)).TotalDays
                    Return Convert.ToDouble(ToNumber(v, "float"), Inv)
                Case "bit"
                    If TypeOf v Is String Then
                        Dim s = CStr(v).Trim()
                        If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1L
                        If s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return 0L
                    End If
                    Return If(Convert.ToDouble(ToNumber(v, "int"), Inv) <> 0, 1L, 0L)
                Case "varbinary", "binary", "image"
                    If TypeOf v Is Byte() Then Return v
                    If TypeOf v Is String Then Return Encoding.GetEncoding(28591).GetBytes(CStr(v))
                    Return BitConverter.GetBytes(Convert.ToInt64(v, Inv)).Reverse().ToArray()
                Case Else
                    Throw New SqlError(243, "Type " & typeText & " is not a defined system type.")
            End Select
        End Function

        Public Function DatePartName(p As String) As String
            Select Case p.Trim().Trim("'"c).ToLowerInvariant()
                Case "year", "yy", "yyyy" : Return "year"
                Case "quarter", "qq", "q" : Return "quarter"
                Case "month", "mm", "m" : Return "month"
                Case "dayofyear", "dy", "y" : Return "dayofyear"
                Case "day", "dd", "d" : Return "day"
                Case "week", "wk", "ww" : Return "week"
                Case "weekday", "dw", "w" : Return "weekday"
                Case "hour", "hh" : Return "hour"
                Case "minute", "mi", "n" : Return "minute"
                Case "second", "ss", "s" : Return "second"
                Case "millisecond", "ms" : Return "millisecond"
                Case Else : Throw New SqlError(155, "'" & p & "' is not a recognized datepart option.")
            End Select
        End Function

        Public Function DatePart(part As String, d As DateTime) As Long
            Select Case DatePartName(part)
                Case "year" : Return d.Year
                Case "quarter" : Return (d.Month - 1) \ 3 + 1
                Case "month" : Return d.Month
                Case "dayofyear" : Return d.DayOfYear
                Case "day" : Return d.Day
                ' Week and weekday always count from Sunday here; weekday gives Sunday = 1. On SQL
                ' Server both depend on SET DATEFIRST.
                Case "week" : Return (d.DayOfYear + CInt(New DateTime(d.Year, 1, 1).DayOfWeek) - 1) \ 7 + 1
                Case "weekday" : Return CInt(d.DayOfWeek) + 1
                Case "hour" : Return d.Hour
                Case "minute" : Return d.Minute
                Case "second" : Return d.Second
                Case Else : Return d.Millisecond
            End Select
        End Function

        Public Function DateAdd(part As String, n As Double, d As DateTime) As DateTime
            Dim k = CInt(Math.Truncate(n))
            Select Case DatePartName(part)
                Case "year" : Return d.AddYears(k)
                Case "quarter" : Return d.AddMonths(3 * k)
                Case "month" : Return d.AddMonths(k)
                Case "dayofyear", "day", "weekday" : Return d.AddDays(k)
                Case "week" : Return d.AddDays(7 * k)
                Case "hour" : Return d.AddHours(k)
                Case "minute" : Return d.AddMinutes(k)
                Case "second" : Return d.AddSeconds(k)
                Case Else : Return d.AddMilliseconds(k)
            End Select
        End Function

        ''' <summary>DATEDIFF counts the part boundaries crossed between the two dates.</summary>
        Public Function DateDiff(part As String, a As DateTime, b As DateTime) As Long
            Select Case DatePartName(part)
                Case "year" : Return b.Year - a.Year
                Case "quarter" : Return (b.Year - a.Year) * 4 + ((b.Month - 1) \ 3 - (a.Month - 1) \ 3)
                Case "month" : Return (b.Year - a.Year) * 12 + b.Month - a.Month
                Case "dayofyear", "day", "weekday" : Return CLng((b.Date - a.Date).TotalDays)
                Case "week" : Return CLng((b.Date.AddDays(-CInt(b.DayOfWeek)) - a.Date.AddDays(-CInt(a.DayOfWeek))).TotalDays) \ 7
                Case "hour" : Return CLng((Trunc(b, TimeSpan.TicksPerHour) - Trunc(a, TimeSpan.TicksPerHour)) \ TimeSpan.TicksPerHour)
                Case "minute" : Return CLng((Trunc(b, TimeSpan.TicksPerMinute) - Trunc(a, TimeSpan.TicksPerMinute)) \ TimeSpan.TicksPerMinute)
                Case "second" : Return CLng((Trunc(b, TimeSpan.TicksPerSecond) - Trunc(a, TimeSpan.TicksPerSecond)) \ TimeSpan.TicksPerSecond)
                Case Else : Return CLng((b - a).TotalMilliseconds)
            End Select
        End Function

        Private Function Trunc(d As DateTime, unit As Long) As Long
            Return d.Ticks - d.Ticks Mod unit
        End Function
    End Module

    ''' <summary>Base of the registered functions: errors go back to SQLite as errors, never thrown through it.</summary>
    Public MustInherit Class TsqlFunction
        Inherits SqliteFunction
        Protected MustOverride Function Run(a As Object()) As Object
        Public Overrides Function Invoke(args As Object()) As Object
            Try
                Return Run(args)
            Catch ex As SqlError
                Return New Exception("#" & ex.Number & "#" & ex.Message)
            Catch ex As Exception
                Return New Exception("#8114#" & ex.Message)
            End Try
        End Function
        Protected Shared Function IsNull(v As Object) As Boolean
            Return v Is Nothing OrElse v Is DBNull.Value
        End Function
    End Class

    Public Module TsqlFunctions
        ''' <summary>Touches the function registry so every connection opened afterwards binds the T-SQL functions.</summary>
        Public Sub RegisterAll()
            For Each t In GetType(TsqlFunctions).Assembly.GetTypes()
                If t.IsSubclassOf(GetType(SqliteFunction)) AndAlso Not t.IsAbstract Then SqliteFunction.RegisterFunction(t)
            Next
        End Sub
    End Module

    ''' <summary>Text comparison of SQL Server's default collation: case-insensitive, and trailing spaces do not count (ANSI padding), so 'x ' = 'X'.</summary>
    <SqliteFunction(Name:="tsql_ci", FuncType:=FunctionType.Collation)>
    Public Class CollTsqlCi
        Inherits SqliteFunction
        Public Overrides Function Compare(a As String, b As String) As Integer
            ' Orders by character codes after upper-casing, so punctuation and accented letters
            ' can sort differently than under SQL Server's default collation, which orders by
            ' language rules and also treats accents as significant.
            Return String.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_getdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class FnGetDate
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            Return ToText(DateTime.Now)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_getutcdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class FnGetUtcDate
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            Return ToText(DateTime.UtcNow)
        End Function
    End Class

    ''' <summary>tsql_convert('type', value [, style]); tsql_alterconv errors where ALTER COLUMN would.</summary>
    <SqliteFunction(Name:="tsql_convert", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FnConvert
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            Dim style = If(a.Length > 2 AndAlso Not IsNull(a(2)), CInt(Convert.ToInt64(ToNumber(a(2), "int"))), 0)
            Return ConvertTo(CStr(a(0)), a(1), style, False)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_tryconvert", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FnTryConvert
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            Try
                Dim style = If(a.Length > 2 AndAlso Not IsNull(a(2)), CInt(Convert.ToInt64(ToNumber(a(2), "int"))), 0)
                Return ConvertTo(CStr(a(0)), a(1), style, False)
            Catch ex As SqlError
                ' Turns every SqlError into NULL, including 529 for datetime to decimal. SQL
                ' Server's TRY_CONVERT still raises an error when the explicit conversion is not
                ' allowed.
                Return DBNull.Value
            End Try
        End Function
    End Class

    <SqliteFunction(Name:="tsql_alterconv", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FnAlterConvert
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            Return ConvertTo(CStr(a(0)), a(1), 0, True)
        End Function
    End Class

    ''' <summary>A value bound for a date column: any date text becomes the stored form.</summary>
    <SqliteFunction(Name:="tsql_dt", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FnDate
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            If TypeOf a(0) Is Byte() Then Return a(0)
            Return ToText(ToDate(a(0)).Value)
        End Function
    End Class

    ''' <summary>A value of unknown use: text that can only be a date becomes the stored form.</summary>
    <SqliteFunction(Name:="tsql_dtq", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FnDateMaybe
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            Dim d As DateTime
            If TypeOf a(0) Is String AndAlso TryParseDate(CStr(a(0)), True, d) Then Return ToText(d)
            Return a(0)
        End Function
    End Class

    ''' <summary>The + operator: adds numbers, joins strings, adds days to a date.</summary>
    <SqliteFunction(Name:="tsql_add", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FnAdd
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            Dim x = a(0), y = a(1)
            If IsNull(x) OrElse IsNull(y) Then Return DBNull.Value
            If TypeOf x Is String AndAlso TypeOf y Is String Then Return CStr(x) & CStr(y)
            If TypeOf x Is Byte() AndAlso TypeOf y Is Byte() Then Return CType(x, Byte()).Concat(CType(y, Byte())).ToArray()
            If TypeOf x Is String AndAlso IsNormalDate(CStr(x)) Then Return ToText(ToDate(x).Value.AddDays(Convert.ToDouble(ToNumber(y, "float"), Inv)))
            If TypeOf y Is String AndAlso IsNormalDate(CStr(y)) Then Return ToText(ToDate(y).Value.AddDays(Convert.ToDouble(ToNumber(x, "float"), Inv)))
            Dim target = If(TypeOf x Is Double OrElse TypeOf y Is Double, "float", "int")
            Dim nx = ToNumber(x, target), ny = ToNumber(y, target)
            If TypeOf nx Is Long AndAlso TypeOf ny Is Long Then
                Try
                    Return CLng(nx) + CLng(ny)
                Catch ex As OverflowException
                    Throw New SqlError(8115, "Arithmetic overflow error converting expression to data type bigint.")
                End Try
            End If
            Return Convert.ToDouble(nx, Inv) + Convert.ToDouble(ny, Inv)
        End Function
    End Class

    ''' <summary>The / operator, with SQL Server's divide-by-zero error.</summary>
    <SqliteFunction(Name:="tsql_div", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FnDiv
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
            Dim x = ToNumber(a(0), "float"), y = ToNumber(a(1), "float")
            If Convert.ToDouble(y, Inv) = 0 Then Throw New SqlError(8134, "Divide by zero error encountered.")
            If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) \ CLng(y)
            Return Convert.ToDouble(x, Inv) / Convert.ToDouble(y, Inv)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_dateadd", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class FnDateAdd
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(1)) OrElse IsNull(a(2)) Then Return DBNull.Value
            Return ToText(DateAdd(CStr(a(0)), Convert.ToDouble(ToNumber(a(1), "int"), Inv), ToDate(a(2)).Value))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_datediff", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class FnDateDiff
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(1)) OrElse IsNull(a(2)) Then Return DBNull.Value
            Return DateDiff(CStr(a(0)), ToDate(a(1)).Value, ToDate(a(2)).Value)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_datepart", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FnDatePart
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(1)) Then Return DBNull.Value
            Return DatePart(CStr(a(0)), ToDate(a(1)).Value)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_datename", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FnDateName
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(1)) Then Return DBNull.Value
            Dim d = ToDate(a(1)).Value
            Select Case DatePartName(CStr(a(0)))
                Case "month" : Return d.ToString("MMMM", English)
                Case "weekday" : Return d.ToString("dddd", English)
                Case Else : Return DatePart(CStr(a(0)), d).ToString(Inv)
            End Select
        End Function
    End Class

    ''' <summary>FORMAT(value, '.NET format' [, culture]).</summary>
    <SqliteFunction(Name:="tsql_format", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FnFormat
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
            Dim c = English
            ' GetCultureInfo throws on an unknown culture name, and Invoke reports that as error
            ' 8114. SQL Server also raises an error for a culture that is not valid.
            If a.Length > 2 AndAlso Not IsNull(a(2)) Then c = CultureInfo.GetCultureInfo(CStr(a(2)))
            Dim v = a(0)
            ' A .NET format string that is not valid throws here and comes back as error 8114. SQL
            ' Server's FORMAT returns NULL for such a format.
            If TypeOf v Is String AndAlso IsNormalDate(CStr(v)) Then Return ToDate(v).Value.ToString(CStr(a(1)), c)
            If TypeOf v Is Long Then Return CLng(v).ToString(CStr(a(1)), c)
            If TypeOf v Is Double Then Return CDec(CDbl(v)).ToString(CStr(a(1)), c)
            ' Any value that is neither stored date text nor a number gives NULL here. SQL Server
            ' raises an error for an argument type FORMAT does not accept, such as varchar.
            Return DBNull.Value
        End Function
    End Class

    <SqliteFunction(Name:="tsql_len", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FnLen
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Dim s = If(TypeOf a(0) Is String, CStr(a(0)), NumText(a(0)))
            Return CLng(s.TrimEnd(" "c).Length)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_datalength", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FnDataLength
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            If TypeOf a(0) Is Byte() Then Return CLng(CType(a(0), Byte()).Length)
            ' Counts one per character for all text and 8 for every number. SQL Server counts two
            ' bytes per nvarchar character and 4 bytes for an int.
            If TypeOf a(0) Is String Then Return CLng(CStr(a(0)).Length)
            Return 8L
        End Function
    End Class

    <SqliteFunction(Name:="tsql_left", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FnLeft
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
            Dim s = If(TypeOf a(0) Is String, CStr(a(0)), NumText(a(0)))
            Dim n = CInt(Convert.ToInt64(ToNumber(a(1), "int")))
            If n < 0 Then Throw New SqlError(536, "Invalid length parameter passed to the left function.")
            Return s.Substring(0, Math.Min(n, s.Length))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_right", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FnRight
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
            Dim s = If(TypeOf a(0) Is String, CStr(a(0)), NumText(a(0)))
            Dim n = CInt(Convert.ToInt64(ToNumber(a(1), "int")))
            If n < 0 Then Throw New SqlError(536, "Invalid length parameter passed to the right function.")
            Return s.Substring(s.Length - Math.Min(n, s.Length))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_substring", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class FnSubstring
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) OrElse IsNull(a(1)) OrElse IsNull(a(2)) Then Return DBNull.Value
            Dim s = If(TypeOf a(0) Is String, CStr(a(0)), NumText(a(0)))
            Dim start = CLng(ToNumber(a(1), "int")), n = CLng(ToNumber(a(2), "int"))
            If n < 0 Then Throw New SqlError(537, "Invalid length parameter passed to the substring function.")
            Dim first = Math.Max(start, 1), last = start + n - 1
            If last < first OrElse first > s.Length Then Return ""
            Return s.Substring(CInt(first - 1), CInt(Math.Min(last, s.Length) - first + 1))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_charindex", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FnCharIndex
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
            Dim start = If(a.Length > 2 AndAlso Not IsNull(a(2)), Math.Max(CLng(ToNumber(a(2), "int")), 1), 1)
            Dim s = CStr(If(TypeOf a(1) Is String, a(1), NumText(a(1))))
            If start > s.Length Then Return 0L
            Return CLng(s.IndexOf(CStr(If(TypeOf a(0) Is String, a(0), NumText(a(0)))), CInt(start - 1), StringComparison.OrdinalIgnoreCase) + 1)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_replace", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class FnReplace
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) OrElse IsNull(a(1)) OrElse IsNull(a(2)) Then Return DBNull.Value
            Dim s = If(TypeOf a(0) Is String, CStr(a(0)), NumText(a(0)))
            Dim f = If(TypeOf a(1) Is String, CStr(a(1)), NumText(a(1)))
            Dim r = If(TypeOf a(2) Is String, CStr(a(2)), NumText(a(2)))
            If f = "" Then Return s
            Return Regex.Replace(s, Regex.Escape(f), r.Replace("$", "$$"), RegexOptions.IgnoreCase)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_upper", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FnUpper
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return If(TypeOf a(0) Is String, CStr(a(0)), NumText(a(0))).ToUpperInvariant()
        End Function
    End Class

    <SqliteFunction(Name:="tsql_lower", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FnLower
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return If(TypeOf a(0) Is String, CStr(a(0)), NumText(a(0))).ToLowerInvariant()
        End Function
    End Class

    ''' <summary>STR(number [, length [, decimals]]).</summary>
    <SqliteFunction(Name:="tsql_str", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FnStr
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Dim v = Convert.ToDouble(ToNumber(a(0), "float"), Inv)
            Dim len = If(a.Length > 1 AndAlso Not IsNull(a(1)), CInt(CLng(ToNumber(a(1), "int"))), 10)
            Dim dec = If(a.Length > 2 AndAlso Not IsNull(a(2)), Math.Min(CInt(CLng(ToNumber(a(2), "int"))), 16), 0)
            Dim s = Math.Round(v, dec, MidpointRounding.AwayFromZero).ToString("F" & dec, Inv)
            If s.Length > len Then
                s = Math.Round(v, 0, MidpointRounding.AwayFromZero).ToString("F0", Inv)
                If s.Length > len Then Return New String("*"c, len)
            End If
            Return s.PadLeft(len)
        End Function
    End Class

    ''' <summary>ROUND(number, length [, truncate]).</summary>
    <SqliteFunction(Name:="tsql_round", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FnRound
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) OrElse a.Length < 2 OrElse IsNull(a(1)) Then Return DBNull.Value
            Dim n = ToNumber(a(0), "float")
            Dim digits = CInt(CLng(ToNumber(a(1), "int")))
            Dim trunc = a.Length > 2 AndAlso Not IsNull(a(2)) AndAlso Convert.ToDouble(a(2), Inv) <> 0
            Dim d = Convert.ToDecimal(n, Inv)
            Dim f = CDec(Math.Pow(10, Math.Abs(digits)))
            Dim scaled = If(digits >= 0, d * f, d / f)
            scaled = If(trunc, Decimal.Truncate(scaled), Math.Round(scaled, MidpointRounding.AwayFromZero))
            Dim r = If(digits >= 0, scaled / f, scaled * f)
            If TypeOf n Is Long Then Return CLng(r)
            Return CDbl(r)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_isnumeric", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FnIsNumeric
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) Then Return 0L
            If TypeOf a(0) Is Long OrElse TypeOf a(0) Is Double Then Return 1L
            Dim d As Double
            ' Parses with the invariant culture, whose currency symbol is not '$'. As a result
            ' '$12' and '$' give 0 here, while SQL Server's ISNUMERIC returns 1 for both.
            Return If(Double.TryParse(CStr(a(0)).Trim(), NumberStyles.Float Or NumberStyles.AllowThousands Or NumberStyles.AllowCurrencySymbol, Inv, d), 1L, 0L)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_newid", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class FnNewId
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            Return Guid.NewGuid().ToString().ToUpperInvariant()
        End Function
    End Class

    <SqliteFunction(Name:="tsql_replicate", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FnReplicate
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
            Dim n = CInt(CLng(ToNumber(a(1), "int")))
            If n < 0 Then Return DBNull.Value
            Return String.Concat(Enumerable.Repeat(If(TypeOf a(0) Is String, CStr(a(0)), NumText(a(0))), n))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_concat", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FnConcat
        Inherits TsqlFunction
        Protected Overrides Function Run(a As Object()) As Object
            Dim sb As New StringBuilder()
            For Each v In a
                If IsNull(v) Then Continue For
                If TypeOf v Is String Then sb.Append(CStr(v)) Else sb.Append(NumText(v))
            Next
            Return sb.ToString()
        End Function
    End Class

End Namespace
