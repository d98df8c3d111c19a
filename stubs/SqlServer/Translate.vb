' Stand-in for Microsoft SQL Server: T-SQL to SQLite translation. Splits a batch into statements and
' rewrites expressions: [names], N'..', TOP n (to LIMIT), + (tsql_add: numbers add, strings join),
' / (divide-by-zero error), T-SQL functions (to the tsql_* functions in Functions.vb), date literals
' that meet date columns (to the stored form), and text comparison as SQL Server's (tsql_ci in Functions.vb).
Imports System.Text

Namespace SqlServer

    Friend Enum TK
        Word
        QIdent
        Str
        Num
        Var
        Op
        LP
        RP
        Comma
        Dot
        Semi
        Hex
    End Enum

    Friend Class Tok
        Public Kind As TK
        Public Text As String
        Public Pos As Integer
        Public ReadOnly Property U As String
            Get
                Return If(Kind = TK.Word, Text.ToUpperInvariant(), "")
            End Get
        End Property
        Public Function IsWord(ParamArray words As String()) As Boolean
            Return Kind = TK.Word AndAlso words.Contains(Text.ToUpperInvariant())
        End Function
        Public ReadOnly Property IsName As Boolean
            Get
                Return Kind = TK.Word OrElse Kind = TK.QIdent
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Friend Module Lexer
        Public Function Lex(sql As String) As List(Of Tok)
            Dim l As New List(Of Tok)
            Dim i = 0, n = sql.Length
            While i < n
                Dim c = sql(i)
                If Char.IsWhiteSpace(c) Then i += 1 : Continue While
                If c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                    While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
                    Continue While
                End If
                If c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                    Dim e = sql.IndexOf("*/", i + 2)
                    i = If(e < 0, n, e + 2)
                    Continue While
                End If
                Dim t As New Tok With {.Pos = i}
                If c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                    If c <> "'"c Then i += 1
                    Dim sb As New StringBuilder()
                    i += 1
                    Dim closed = False
                    While i < n
                        If sql(i) = "'"c Then
                            If i + 1 < n AndAlso sql(i + 1) = "'"c Then sb.Append("'"c) : i += 2 : Continue While
                            i += 1 : closed = True : Exit While
                        End If
                        sb.Append(sql(i)) : i += 1
                    End While
                    If Not closed Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
                    t.Kind = TK.Str : t.Text = sb.ToString()
                ElseIf c = "["c OrElse c = """"c Then
                    Dim close = If(c = "["c, "]"c, """"c)
                    Dim sb As New StringBuilder()
                    i += 1
                    Dim closed = False
                    While i < n
                        If sql(i) = close Then
                            If i + 1 < n AndAlso sql(i + 1) = close Then sb.Append(close) : i += 2 : Continue While
                            i += 1 : closed = True : Exit While
                        End If
                        sb.Append(sql(i)) : i += 1
                    End While
                    If Not closed Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
                    t.Kind = TK.QIdent : t.Text = sb.ToString()
                ElseIf c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                    Dim s = i + 2
                    i = s
                    While i < n AndAlso Uri.IsHexDigit(sql(i)) : i += 1 : End While
                    t.Kind = TK.Hex : t.Text = sql.Substring(s, i - s)
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                    Dim s = i
                    While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                    If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(sql(i + 1)) OrElse ((sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) AndAlso i + 2 < n AndAlso Char.IsDigit(sql(i + 2)))) Then
                        i += 2
                        While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                    End If
                    t.Kind = TK.Num : t.Text = sql.Substring(s, i - s)
                ElseIf c = "@"c Then
                    Dim s = i
                    i += 1
                    While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "@"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c) : i += 1 : End While
                    t.Kind = TK.Var : t.Text = sql.Substring(s, i - s)
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                    Dim s = i
                    While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c OrElse sql(i) = "@"c) : i += 1 : End While
                    t.Kind = TK.Word : t.Text = sql.Substring(s, i - s)
                Else
                    i += 1
                    Select Case c
                        Case "("c : t.Kind = TK.LP : t.Text = "("
                        Case ")"c : t.Kind = TK.RP : t.Text = ")"
                        Case ","c : t.Kind = TK.Comma : t.Text = ","
                        Case "."c : t.Kind = TK.Dot : t.Text = "."
                        Case ";"c : t.Kind = TK.Semi : t.Text = ";"
                        Case Else
                            t.Kind = TK.Op : t.Text = c.ToString()
                            ' SQL Server also reads "< =", "> =", "! =" and "< >" as one operator.
                            If (c = "<"c OrElse c = ">"c OrElse c = "!"c) AndAlso i < n AndAlso Char.IsWhiteSpace(sql(i)) Then
                                Dim j = i
                                While j < n AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                                If j < n AndAlso (sql(j) = "="c OrElse (c = "<"c AndAlso sql(j) = ">"c)) Then t.Text = c & sql(j) : i = j + 1
                            End If
                            If t.Text.Length = 1 AndAlso i < n Then
                                Dim two = c & sql(i)
                                ' Only these pairs join into one operator. SQL Server's other
                                ' compound assignments %=, &=, |= and ^= stay as two separate
                                ' tokens here.
                                If {"<=", ">=", "<>", "!=", "!<", "!>", "||", "+=", "-=", "*=", "/="}.Contains(two) Then t.Text = two : i += 1
                            End If
                    End Select
                End If
                l.Add(t)
            End While
            Return l
        End Function

        Private ReadOnly StartWords As New HashSet(Of String)({"SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "ALTER", "DROP", "TRUNCATE",
            "DECLARE", "SET", "IF", "WHILE", "BEGIN", "COMMIT", "ROLLBACK", "SAVE", "EXEC", "EXECUTE", "PRINT", "USE", "RAISERROR", "RETURN", "GRANT", "WITH", "MERGE"})
        Private ReadOnly RestOfBatch As New HashSet(Of String)({"DECLARE", "IF", "WHILE", "EXEC", "EXECUTE", "RAISERROR", "RETURN", "GRANT", "MERGE", "WITH"})

        ''' <summary>Splits a batch into statements, the way SQL Server reads statements that follow each
        ''' other without semicolons.</summary>
        Public Function SplitStatements(toks As List(Of Tok)) As List(Of List(Of Tok))
            Dim result As New List(Of List(Of Tok))
            Dim cur As New List(Of Tok)
            Dim depth = 0
            Dim swallow = False
            For i = 0 To toks.Count - 1
                Dim t = toks(i)
                If t.Kind = TK.LP Then depth += 1
                If t.Kind = TK.RP Then depth -= 1
                If swallow Then cur.Add(t) : Continue For
                If t.Kind = TK.Semi AndAlso depth <= 0 Then
                    If cur.Count > 0 Then result.Add(cur)
                    cur = New List(Of Tok)
                    Continue For
                End If
                If depth = 0 AndAlso cur.Count > 0 AndAlso t.Kind = TK.Word AndAlso StartWords.Contains(t.U) AndAlso StartsNew(cur, toks, i) Then
                    result.Add(cur)
                    cur = New List(Of Tok)
                End If
                cur.Add(t)
                ' Once a statement starts with one of these words, every later token in the batch
                ' joins that statement, semicolons included. SQL Server instead splits an IF,
                ' WHILE, DECLARE or EXEC from the statements that follow it.
                If cur.Count = 1 AndAlso t.Kind = TK.Word AndAlso RestOfBatch.Contains(t.U) Then swallow = True
                If cur.Count = 2 AndAlso cur(0).IsWord("CREATE") AndAlso Not t.IsWord("TABLE", "INDEX", "UNIQUE", "CLUSTERED", "NONCLUSTERED") Then swallow = True
                If cur.Count = 2 AndAlso cur(0).IsWord("BEGIN") AndAlso Not t.IsWord("TRAN", "TRANSACTION", "DISTRIBUTED") Then swallow = True
            Next
            If cur.Count > 0 Then result.Add(cur)
            Return result
        End Function

        Private Function StartsNew(cur As List(Of Tok), toks As List(Of Tok), i As Integer) As Boolean
            Dim t = toks(i)
            Dim prev = cur(cur.Count - 1)
            Dim first = cur(0).U
            Dim nxt = If(i + 1 < toks.Count, toks(i + 1), Nothing)
            Select Case t.U
                Case "SELECT"
                    If prev.IsWord("UNION", "ALL", "EXCEPT", "INTERSECT") OrElse prev.Kind = TK.LP Then Return False
                    If first = "INSERT" AndAlso Not cur.Any(Function(x) x.IsWord("SELECT", "VALUES")) Then Return False
                    Return True
                Case "SET"
                    If first = "UPDATE" AndAlso Not cur.Any(Function(x) x.IsWord("SET")) Then Return False
                    If prev.IsWord("DELETE", "UPDATE") Then Return False
                    Return True
                Case "UPDATE", "DELETE"
                    If prev.IsWord("ON", "FOR", "AFTER", "OF") Then Return False
                    Return True
                Case "DROP", "ALTER"
                    If first = "ALTER" AndAlso nxt IsNot Nothing AndAlso nxt.IsWord("COLUMN", "CONSTRAINT") Then Return False
                    If first = "ALTER" AndAlso t.U = "DROP" AndAlso nxt IsNot Nothing AndAlso nxt.IsName AndAlso Not nxt.IsWord("TABLE", "INDEX", "VIEW", "PROCEDURE", "PROC", "TRIGGER", "FUNCTION") Then Return False
                    Return True
                Case "WITH"
                    Return nxt IsNot Nothing AndAlso nxt.IsName AndAlso Not nxt.IsWord("NOLOCK", "TIES", "CHECK", "NOCHECK", "VALUES") AndAlso Not prev.IsWord("CREATE", "ALTER")
                Case "SAVE", "COMMIT", "ROLLBACK", "BEGIN"
                    Return True
                Case Else
                    Return True
            End Select
        End Function
    End Module

    ''' <summary>One item of the outermost SELECT list, for naming and typing result columns.</summary>
    Friend Class SelectItem
        Public AliasName As String
        Public IsStar As Boolean
        Public IsColumn As Boolean
        Public Hint As ColType
        Public LiteralLength As Integer
    End Class

    ''' <summary>Translates the tokens of one statement into SQLite SQL.</summary>
    Friend Class Translator
        Private ReadOnly Ts As List(Of Tok)
        Private ReadOnly E As Engine
        Private ReadOnly pair As Integer()
        Public Items As List(Of SelectItem)
        Public ReadOnly Forced As New Dictionary(Of Integer, String)
        Public ForcedStrict As Boolean
        Private tables As List(Of String)

        Private Shared ReadOnly Keywords As New HashSet(Of String)({"SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "ON", "WHEN", "THEN", "ELSE", "END",
            "AS", "BY", "HAVING", "SET", "VALUES", "UNION", "ALL", "IS", "IN", "LIKE", "BETWEEN", "TOP", "DISTINCT", "ORDER", "GROUP", "JOIN",
            "INNER", "LEFT", "RIGHT", "OUTER", "FULL", "CROSS", "INTO", "INSERT", "UPDATE", "DELETE", "ASC", "DESC", "EXISTS", "ESCAPE", "COLLATE",
            "WITH", "OVER", "PARTITION", "EXCEPT", "INTERSECT", "CASE", "PERCENT", "TIES", "APPLY", "OFFSET", "FETCH", "FOR", "OPTION", "DEFAULT"})
        Private Shared ReadOnly Comparisons As New HashSet(Of String)({"=", "<>", "!=", "<", ">", "<=", ">=", "!<", "!>"})
        Private Shared ReadOnly RiskyNames As New HashSet(Of String)({"LIMIT", "NOTNULL", "GLOB", "REGEXP", "MATCH", "AUTOINCREMENT", "RETURNING", "NOTHING", "INDEXED", "ISNULL"})
        Private Shared ReadOnly SelectEnd As New HashSet(Of String)({"FROM", "INTO", "WHERE", "GROUP", "HAVING", "ORDER", "UNION", "EXCEPT", "INTERSECT", "FOR", "OPTION"})

        Public Sub New(toks As List(Of Tok), engine As Engine)
            Ts = toks
            E = engine
            ReDim pair(Ts.Count)
            Dim st As New Stack(Of Integer)
            For i = 0 To Ts.Count - 1
                pair(i) = -1
                If Ts(i).Kind = TK.LP OrElse Ts(i).IsWord("CASE") Then
                    st.Push(i)
                ElseIf Ts(i).Kind = TK.RP OrElse Ts(i).IsWord("END") Then
                    If st.Count = 0 Then Throw New SqlError(102, "Incorrect syntax near '" & Ts(i).Text & "'.")
                    Dim o = st.Pop()
                    If (Ts(i).Kind = TK.RP) <> (Ts(o).Kind = TK.LP) Then Throw New SqlError(102, "Incorrect syntax near '" & Ts(i).Text & "'.")
                    pair(o) = i : pair(i) = o
                End If
            Next
            If st.Count > 0 Then Throw New SqlError(102, "Incorrect syntax near '" & Ts(st.Peek()).Text & "'.")
            tables = New List(Of String)
            For Each tk In Ts
                If tk.IsName AndAlso E.TableExists(tk.Text) AndAlso Not tables.Contains(tk.Text, StringComparer.OrdinalIgnoreCase) Then tables.Add(tk.Text)
            Next
        End Sub

        Public ReadOnly Property Tokens As List(Of Tok)
            Get
                Return Ts
            End Get
        End Property

        Public Function Match(i As Integer) As Integer
            Return pair(i)
        End Function

        ''' <summary>Index of the first token in [a, b) at nesting depth 0 that is one of the words; b if none.</summary>
        Public Function FindTop(a As Integer, b As Integer, ParamArray words As String()) As Integer
            Dim i = a
            While i < b
                If Ts(i).Kind = TK.LP OrElse Ts(i).IsWord("CASE") Then
                    i = pair(i) + 1 : Continue While
                End If
                If Ts(i).Kind = TK.Word AndAlso words.Contains(Ts(i).U) Then Return i
                i += 1
            End While
            Return b
        End Function

        ''' <summary>Splits [a, b) at commas of depth 0.</summary>
        Public Function SplitCommas(a As Integer, b As Integer) As List(Of Integer())
            Dim l As New List(Of Integer())
            Dim s = a, i = a
            While i < b
                If Ts(i).Kind = TK.LP OrElse Ts(i).IsWord("CASE") Then i = pair(i) + 1 : Continue While
                If Ts(i).Kind = TK.Comma Then l.Add({s, i}) : s = i + 1
                i += 1
            End While
            If b > a Then l.Add({s, b})
            Return l
        End Function

        Public Shared Function Q(name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        Public Shared Function Lit(s As String) As String
            Return "'" & s.Replace("'", "''") & "'"
        End Function

        ' ---------------------------------------------------------------- column knowledge

        ''' <summary>"date", "text", "num" or "" for a column name, looked up in the tables the statement names.</summary>
        Public Function ColumnClass(name As String) As String
            Dim found = ""
            For Each tb In tables
                Dim decl = E.ColumnDecl(tb, name)
                If decl Is Nothing Then Continue For
                Dim c = TypeClass(decl)
                If c = "date" Then Return c
                If found = "" Then found = c
            Next
            Return found
        End Function

        Public Function ColumnType(name As String) As ColType
            For Each tb In tables
                Dim decl = E.ColumnDecl(tb, name)
                If decl IsNot Nothing Then Return ColType.FromDeclared(decl)
            Next
            Return Nothing
        End Function

        Public Shared Function TypeClass(decl As String) As String
            Dim c = ColType.FromDeclared(decl)
            If c Is Nothing Then Return ""
            If c.Kind = "datetime" OrElse c.Kind = "date" Then Return "date"
            If c.Kind = "nvarchar" Then Return "text"
            If c.Kind = "bit" Then Return "bit"
            Return "num"
        End Function

        ''' <summary>Class of the operand that ends just before index k.</summary>
        Private Function ClassBefore(k As Integer) As String
            Dim j = k - 1
            If j < 0 Then Return ""
            If Ts(j).Kind = TK.RP Then
                Dim o = pair(j)
                If o > 0 AndAlso Ts(o - 1).Kind = TK.Word Then Return CallClass(o - 1)
                Return ""
            End If
            If Ts(j).IsName AndAlso Not (Ts(j).Kind = TK.Word AndAlso Keywords.Contains(Ts(j).U)) Then Return ColumnClass(Ts(j).Text)
            Return ""
        End Function

        ''' <summary>Class of the operand that starts at index k.</summary>
        Private Function ClassAt(k As Integer) As String
            If k >= Ts.Count Then Return ""
            If Ts(k).Kind = TK.Word AndAlso k + 1 < Ts.Count AndAlso Ts(k + 1).Kind = TK.LP Then Return CallClass(k)
            If Not Ts(k).IsName OrElse (Ts(k).Kind = TK.Word AndAlso Keywords.Contains(Ts(k).U)) Then Return ""
            Dim j = k
            While j + 2 < Ts.Count AndAlso Ts(j + 1).Kind = TK.Dot AndAlso Ts(j + 2).IsName
                j += 2
            End While
            Return ColumnClass(Ts(j).Text)
        End Function

        Private Function CallClass(nameIdx As Integer) As String
            Dim lp = nameIdx + 1
            Select Case Ts(nameIdx).U
                Case "GETDATE", "SYSDATETIME", "GETUTCDATE", "DATEADD", "EOMONTH" : Return "date"
                Case "CONVERT", "TRY_CONVERT"
                    Return TypeClass(TypeText(lp + 1, FindComma(lp + 1, pair(lp))))
                Case "CAST", "TRY_CAST"
                    Dim asIdx = FindTop(lp + 1, pair(lp), "AS")
                    Return TypeClass(TypeText(asIdx + 1, pair(lp)))
                Case "MAX", "MIN", "ISNULL", "COALESCE"
                    Return ClassAt(lp + 1)
                Case "DATEDIFF", "DATEPART", "LEN", "COUNT", "SUM", "YEAR", "MONTH", "DAY", "CHARINDEX" : Return "num"
                Case "LTRIM", "RTRIM", "UPPER", "LOWER", "LEFT", "RIGHT", "SUBSTRING", "REPLACE", "DATENAME", "FORMAT", "STR", "TRIM" : Return "text"
            End Select
            Return ""
        End Function

        Private Function FindComma(a As Integer, b As Integer) As Integer
            Dim parts = SplitCommas(a, b)
            Return parts(0)(1)
        End Function

        Public Function TypeText(a As Integer, b As Integer) As String
            Dim sb As New StringBuilder()
            For i = a To b - 1
                sb.Append(Ts(i).Text.ToLowerInvariant())
            Next
            Return sb.ToString()
        End Function

        ''' <summary>What a literal or parameter at index i meets: "date", "text", "num" or "".</summary>
        Private Function ContextOf(i As Integer, ByRef compared As Boolean) As String
            compared = False
            Dim f As String = Nothing
            If Forced.TryGetValue(i, f) Then Return f
            If i > 0 AndAlso Ts(i - 1).Kind = TK.Op AndAlso Comparisons.Contains(Ts(i - 1).Text) Then
                compared = True
                Return ClassBefore(i - 1)
            End If
            If i + 1 < Ts.Count AndAlso Ts(i + 1).Kind = TK.Op AndAlso Comparisons.Contains(Ts(i + 1).Text) Then
                compared = True
                Return ClassAt(i + 2)
            End If
            If i > 0 AndAlso Ts(i - 1).IsWord("BETWEEN") Then Return ClassBefore(i - 1)
            If i > 2 AndAlso Ts(i - 1).IsWord("AND") AndAlso Ts(i - 3).IsWord("BETWEEN") Then Return ClassBefore(i - 3)
            ' Inside IN ( ... ): the operand before IN.
            Dim depth = 0
            For j = i - 1 To 0 Step -1
                If Ts(j).Kind = TK.RP Then depth += 1
                If Ts(j).Kind = TK.LP Then
                    If depth = 0 Then
                        If j > 0 AndAlso Ts(j - 1).IsWord("IN") Then
                            Dim k = j - 1
                            If k > 0 AndAlso Ts(k - 1).IsWord("NOT") Then k -= 1
                            Return ClassBefore(k)
                        End If
                        Exit For
                    End If
                    depth -= 1
                End If
                If depth = 0 AndAlso Ts(j).Kind <> TK.Comma AndAlso Not (Ts(j).Kind = TK.Str OrElse Ts(j).Kind = TK.Num OrElse Ts(j).Kind = TK.Var) Then Exit For
            Next
            Return ""
        End Function

        ' ---------------------------------------------------------------- emission

        Public Function Emit(a As Integer, b As Integer, Optional topLevel As Boolean = False) As String
            Dim sb As New StringBuilder()
            Dim i = a
            While i < b
                Dim t = Ts(i)
                If t.IsWord("SELECT") Then
                    Dim e As Integer
                    sb.Append(EmitSelect(i, b, topLevel AndAlso Items Is Nothing, e)).Append(" "c)
                    i = e
                    Continue While
                End If
                If IsOperandStart(i) Then
                    Dim e = RunEnd(i, b)
                    sb.Append(EmitRun(i, e)).Append(" "c)
                    i = e
                    Continue While
                End If
                ' Table hints: WITH (NOLOCK) and the like.
                If t.IsWord("WITH") AndAlso i + 1 < b AndAlso Ts(i + 1).Kind = TK.LP AndAlso Ts(i + 2).IsWord("NOLOCK", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "TABLOCK", "TABLOCKX", "READUNCOMMITTED", "INDEX") Then
                    ' Table hints are dropped, INDEX included, so they have no effect on locking
                    ' or plan choice here. SQL Server honours them.
                    i = pair(i + 1) + 1
                    Continue While
                End If
                If t.Kind = TK.Op Then
                    Select Case t.Text
                        Case "!<" : sb.Append(">= ")
                        Case "!>" : sb.Append("<= ")
                        Case Else : sb.Append(t.Text).Append(" "c)
                    End Select
                ElseIf t.Kind = TK.Comma Then
                    sb.Length = sb.ToString().TrimEnd().Length
                    sb.Append(", ")
                Else
                    sb.Append(t.Text).Append(" "c)
                End If
                i += 1
            End While
            Return sb.ToString().TrimEnd()
        End Function

        Private Function IsOperandStart(i As Integer) As Boolean
            Dim t = Ts(i)
            Select Case t.Kind
                Case TK.QIdent, TK.Str, TK.Num, TK.Var, TK.LP, TK.Hex : Return True
                Case TK.Op : Return t.Text = "-" OrElse t.Text = "+" OrElse t.Text = "~" OrElse t.Text = "*"
                Case TK.Word
                    If t.IsWord("CASE", "NULL", "CURRENT_TIMESTAMP") Then Return True
                    If i + 1 < Ts.Count AndAlso Ts(i + 1).Kind = TK.LP AndAlso Not t.IsWord("IN", "WITH", "EXISTS", "VALUES", "AS", "OVER", "KEY", "CHECK", "UNIQUE", "INTO", "ON", "AND", "OR", "NOT", "WHERE", "WHEN", "THEN", "ELSE", "FROM", "JOIN", "SELECT", "BY", "HAVING", "SET", "PERCENT", "TOP", "UNION", "ALL", "IS", "LIKE") Then Return True
                    Return Not Keywords.Contains(t.U)
            End Select
            Return False
        End Function

        Private Shared ReadOnly ArithOps As New HashSet(Of String)({"+", "-", "*", "/", "%", "&", "|", "^", "~"})

        ''' <summary>End of the expression run that starts at i: operands joined by arithmetic operators.</summary>
        Private Function RunEnd(i As Integer, b As Integer) As Integer
            Dim expectOperand = True
            While i < b
                Dim t = Ts(i)
                If expectOperand Then
                    If t.Kind = TK.Op AndAlso (t.Text = "-" OrElse t.Text = "+" OrElse t.Text = "~") Then i += 1 : Continue While
                    If t.Kind = TK.Op AndAlso t.Text = "*" Then i += 1 : expectOperand = False : Continue While
                    If Not IsOperandStart(i) Then Return i
                    i = OperandEnd(i, b)
                    expectOperand = False
                Else
                    If t.Kind = TK.Op AndAlso ArithOps.Contains(t.Text) AndAlso t.Text <> "~" Then
                        i += 1 : expectOperand = True
                    Else
                        Return i
                    End If
                End If
            End While
            Return i
        End Function

        ''' <summary>End of one operand: a group, CASE..END, a function call or a dotted name.</summary>
        Private Function OperandEnd(i As Integer, b As Integer) As Integer
            Dim t = Ts(i)
            If t.Kind = TK.LP OrElse t.IsWord("CASE") Then Return pair(i) + 1
            If t.Kind = TK.Word AndAlso i + 1 < b AndAlso Ts(i + 1).Kind = TK.LP Then Return pair(i + 1) + 1
            If t.IsName Then
                Dim j = i + 1
                While j < b AndAlso Ts(j).Kind = TK.Dot
                    j += 1
                    If j < b AndAlso (Ts(j).IsName OrElse (Ts(j).Kind = TK.Op AndAlso Ts(j).Text = "*")) Then j += 1
                End While
                Return j
            End If
            Return i + 1
        End Function

        ''' <summary>Emits an arithmetic run; + becomes tsql_add and / becomes tsql_div.</summary>
        Private Function EmitRun(a As Integer, b As Integer) As String
            ' Elements: operands and binary operators.
            Dim parts As New List(Of String)
            Dim ops As New List(Of String)
            Dim pending As New StringBuilder()
            Dim i = a
            Dim expectOperand = True
            While i < b
                Dim t = Ts(i)
                If expectOperand Then
                    If t.Kind = TK.Op AndAlso (t.Text = "-" OrElse t.Text = "+" OrElse t.Text = "~") Then
                        If t.Text <> "+" Then pending.Append(t.Text)
                        i += 1 : Continue While
                    End If
                    If t.Kind = TK.Op AndAlso t.Text = "*" Then
                        parts.Add("*") : i += 1 : expectOperand = False : Continue While
                    End If
                    Dim e = OperandEnd(i, b)
                    parts.Add(pending.ToString() & EmitOperand(i, e))
                    pending.Clear()
                    i = e
                    expectOperand = False
                Else
                    ops.Add(t.Text)
                    i += 1
                    expectOperand = True
                End If
            End While
            If parts.Count = 1 Then Return parts(0)
            ' Multiplicative level first, then additive, both left to right.
            Dim terms As New List(Of String)
            Dim termOps As New List(Of String)
            Dim acc = parts(0)
            For k = 0 To ops.Count - 1
                Dim op = ops(k), rhs = parts(k + 1)
                Select Case op
                    Case "*", "%" : acc = acc & " " & op & " " & rhs
                    Case "/" : acc = "tsql_div(" & acc & ", " & rhs & ")"
                    Case Else
                        terms.Add(acc) : termOps.Add(op) : acc = rhs
                End Select
            Next
            terms.Add(acc)
            Dim result = terms(0)
            For k = 0 To termOps.Count - 1
                If termOps(k) = "+" Then
                    result = "tsql_add(" & result & ", " & terms(k + 1) & ")"
                Else
                    result = result & " " & termOps(k) & " " & terms(k + 1)
                End If
            Next
            Return result
        End Function

        Private Function EmitOperand(a As Integer, b As Integer) As String
            Dim t = Ts(a)
            If t.Kind = TK.LP Then Return "(" & Emit(a + 1, b - 1) & ")"
            If t.IsWord("CASE") Then Return "CASE " & Emit(a + 1, b - 1) & " END"
            If t.Kind = TK.Word AndAlso a + 1 < b AndAlso Ts(a + 1).Kind = TK.LP Then Return EmitCall(a)
            Select Case t.Kind
                Case TK.Str : Return EmitLiteral(a)
                Case TK.Num : Return t.Text
                Case TK.Hex : Return "X'" & If(t.Text.Length Mod 2 = 1, "0", "") & t.Text & "'"
                Case TK.Var : Return EmitVar(a)
            End Select
            If t.IsWord("NULL") Then Return "NULL"
            If t.IsWord("CURRENT_TIMESTAMP") Then Return "tsql_getdate()"
            ' A dotted name: drop dbo, map master..sysdatabases and INFORMATION_SCHEMA.TABLES.
            Dim names As New List(Of String)
            Dim i = a
            While i < b
                If Ts(i).Kind = TK.Dot Then
                    If i + 1 < b AndAlso Ts(i + 1).Kind = TK.Dot Then names.Add("")
                ElseIf Ts(i).Kind = TK.Op Then
                    names.Add("*")
                Else
                    names.Add(Ts(i).Text)
                End If
                i += 1
            End While
            If names.Count >= 2 AndAlso names(names.Count - 1).Equals("sysdatabases", StringComparison.OrdinalIgnoreCase) Then Return E.SysDatabases()
            If names.Count = 2 AndAlso names(0).Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase) AndAlso names(1).Equals("TABLES", StringComparison.OrdinalIgnoreCase) Then
                ' Only SQLite tables are listed, with TABLE_SCHEMA fixed to 'dbo' and TABLE_TYPE
                ' fixed to 'BASE TABLE'. SQL Server also lists views here, with TABLE_TYPE 'VIEW'.
                Return "(SELECT " & Translator.Lit(E.DatabaseName) & " AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, 'BASE TABLE' AS TABLE_TYPE FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%') AS TABLES"
            End If
            If names.Count >= 2 AndAlso names(0).Equals("master", StringComparison.OrdinalIgnoreCase) Then names.RemoveAt(0)
            While names.Count >= 2 AndAlso (names(0) = "" OrElse names(0).Equals("dbo", StringComparison.OrdinalIgnoreCase) OrElse names(0).Equals(E.DatabaseName, StringComparison.OrdinalIgnoreCase))
                names.RemoveAt(0)
            End While
            Dim outp As New List(Of String)
            For Each n In names
                outp.Add(If(n = "*", "*", Name(n, Ts(a).Kind = TK.QIdent)))
            Next
            Return String.Join(".", outp)
        End Function

        Private Function Name(n As String, quoted As Boolean) As String
            If quoted OrElse RiskyNames.Contains(n.ToUpperInvariant()) OrElse n.Contains("#") OrElse n.Contains("$") OrElse n.Contains("@") Then Return Q(n)
            Return n
        End Function

        Private Function EmitLiteral(i As Integer) As String
            Dim s = Ts(i).Text
            Dim compared As Boolean
            Dim ctx = ContextOf(i, compared)
            Dim d As DateTime
            Dim outp = Lit(s)
            ' A date string that fails to parse raises error 241 only when it meets a comparison
            ' operator or ForcedStrict is set. In a BETWEEN or IN list against a date column it
            ' passes on as plain text. SQL Server fails the conversion in those places too.
            If ctx = "date" Then
                If TryParseDate(s, False, d) Then
                    outp = Lit(ToText(d))
                ElseIf compared OrElse ForcedStrict Then
                    Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
                End If
            ElseIf ctx = "" AndAlso TryParseDate(s, True, d) Then
                outp = Lit(ToText(d))
            ElseIf ctx = "bit" AndAlso (s.Trim().Equals("true", StringComparison.OrdinalIgnoreCase) OrElse s.Trim().Equals("false", StringComparison.OrdinalIgnoreCase)) Then
                outp = If(s.Trim().Equals("true", StringComparison.OrdinalIgnoreCase), "1", "0")
            End If
            If compared AndAlso ctx <> "num" AndAlso ctx <> "bit" Then outp &= " COLLATE tsql_ci"
            Return outp
        End Function

        Private Function EmitVar(i As Integer) As String
            Dim v = Ts(i).Text
            If v.StartsWith("@@") Then Return E.GlobalVariable(v.Substring(2))
            Dim compared As Boolean
            Dim ctx = ContextOf(i, compared)
            Dim outp = v
            If ctx = "date" Then
                outp = "tsql_dt(" & v & ")"
            ElseIf ctx = "" Then
                outp = "tsql_dtq(" & v & ")"
            ElseIf ctx = "bit" Then
                outp = "tsql_convert('bit', " & v & ")"
            End If
            If compared AndAlso ctx <> "num" AndAlso ctx <> "bit" Then outp &= " COLLATE tsql_ci"
            Return outp
        End Function

        Private Function Args(lp As Integer) As List(Of String)
            Return SplitCommas(lp + 1, pair(lp)).Select(Function(r) Emit(r(0), r(1))).ToList()
        End Function

        Private Function PartName(lp As Integer) As String
            Dim t = Ts(lp + 1)
            Return Lit(DatePartName(t.Text))
        End Function

        Private Function EmitCall(nameIdx As Integer) As String
            Dim lp = nameIdx + 1, rp = pair(lp)
            Dim fn = Ts(nameIdx).U
            Dim ranges = SplitCommas(lp + 1, rp)
            Dim A = Function(k As Integer) Emit(ranges(k)(0), ranges(k)(1))
            Dim AllArgs = Function() String.Join(", ", ranges.Select(Function(r) Emit(r(0), r(1))))
            Dim need = Sub(n As Integer)
                           ' This checks only that there are at least n arguments and that the
                           ' first is not empty. Extra arguments pass through unchecked, where SQL
                           ' Server raises error 174 for any wrong argument count.
                           If ranges.Count < n OrElse (n > 0 AndAlso ranges(0)(1) = ranges(0)(0)) Then Throw New SqlError(174, "The " & Ts(nameIdx).Text.ToLowerInvariant() & " function requires " & n & " argument(s).")
                       End Sub
            Select Case fn
                ' SQLite's ifnull returns the replacement unchanged. SQL Server's ISNULL types the
                ' result as the first argument and can truncate a longer replacement to that
                ' length.
                Case "ISNULL" : need(2) : Return "ifnull(" & A(0) & ", " & A(1) & ")"
                Case "GETDATE", "SYSDATETIME" : Return "tsql_getdate()"
                Case "GETUTCDATE", "SYSUTCDATETIME" : Return "tsql_getutcdate()"
                Case "CONVERT", "TRY_CONVERT"
                    need(2)
                    Dim f = If(fn = "CONVERT", "tsql_convert(", "tsql_tryconvert(")
                    Return f & Lit(TypeText(ranges(0)(0), ranges(0)(1))) & ", " & A(1) & If(ranges.Count > 2, ", " & A(2), "") & ")"
                Case "CAST", "TRY_CAST"
                    Dim asIdx = FindTop(lp + 1, rp, "AS")
                    If asIdx >= rp Then Throw New SqlError(102, "Incorrect syntax near 'CAST'.")
                    Dim f = If(fn = "CAST", "tsql_convert(", "tsql_tryconvert(")
                    Return f & Lit(TypeText(asIdx + 1, rp)) & ", " & Emit(lp + 1, asIdx) & ")"
                Case "DATEADD" : need(3) : Return "tsql_dateadd(" & PartName(lp) & ", " & A(1) & ", " & A(2) & ")"
                Case "DATEDIFF" : need(3) : Return "tsql_datediff(" & PartName(lp) & ", " & A(1) & ", " & A(2) & ")"
                Case "DATEPART" : need(2) : Return "tsql_datepart(" & PartName(lp) & ", " & A(1) & ")"
                Case "DATENAME" : need(2) : Return "tsql_datename(" & PartName(lp) & ", " & A(1) & ")"
                Case "YEAR", "MONTH", "DAY" : need(1) : Return "tsql_datepart('" & fn.ToLowerInvariant() & "', " & A(0) & ")"
                Case "FORMAT" : need(2) : Return "tsql_format(" & AllArgs() & ")"
                Case "LEN" : need(1) : Return "tsql_len(" & A(0) & ")"
                Case "DATALENGTH" : need(1) : Return "tsql_datalength(" & A(0) & ")"
                Case "LEFT" : need(2) : Return "tsql_left(" & AllArgs() & ")"
                Case "RIGHT" : need(2) : Return "tsql_right(" & AllArgs() & ")"
                Case "SUBSTRING" : need(3) : Return "tsql_substring(" & AllArgs() & ")"
                Case "CHARINDEX" : need(2) : Return "tsql_charindex(" & AllArgs() & ")"
                Case "REPLACE" : need(3) : Return "tsql_replace(" & AllArgs() & ")"
                Case "UPPER" : need(1) : Return "tsql_upper(" & A(0) & ")"
                Case "LOWER" : need(1) : Return "tsql_lower(" & A(0) & ")"
                Case "STR" : need(1) : Return "tsql_str(" & AllArgs() & ")"
                Case "ROUND" : need(2) : Return "tsql_round(" & AllArgs() & ")"
                Case "ISNUMERIC" : need(1) : Return "tsql_isnumeric(" & A(0) & ")"
                Case "NEWID" : Return "tsql_newid()"
                Case "REPLICATE" : need(2) : Return "tsql_replicate(" & AllArgs() & ")"
                Case "SPACE" : need(1) : Return "tsql_replicate(' ', " & A(0) & ")"
                Case "CONCAT" : Return "tsql_concat(" & AllArgs() & ")"
                Case "CEILING" : need(1) : Return "ceil(" & A(0) & ")"
                Case "POWER" : need(2) : Return "pow(" & AllArgs() & ")"
                Case "SQUARE" : need(1) : Return "((" & A(0) & ") * (" & A(0) & "))"
                ' Only the first argument is used, so a base given as LOG's second argument is
                ' ignored. SQL Server uses it as the logarithm's base.
                Case "LOG" : need(1) : Return "ln(" & A(0) & ")"
                Case "ASCII" : need(1) : Return "unicode(" & A(0) & ")"
                ' SQLite's char gives the character for any code point, so CHAR of a value above
                ' 255 yields a character here. SQL Server's CHAR returns NULL for values outside 0
                ' to 255.
                Case "NCHAR", "CHAR" : need(1) : Return "char(" & A(0) & ")"
                Case "COUNT_BIG" : Return "count(" & Emit(lp + 1, rp) & ")"
                ' When nothing has been inserted on the connection, last_insert_rowid gives 0. SQL
                ' Server's SCOPE_IDENTITY gives NULL.
                Case "SCOPE_IDENTITY" : Return "last_insert_rowid()"
                Case "IDENT_CURRENT" : need(1) : Return "(SELECT seq FROM sqlite_sequence WHERE name = " & A(0) & " COLLATE NOCASE)"
                ' Any seed argument is ignored, and random() is evaluated again for each row. SQL
                ' Server's RAND with a seed is repeatable, and RAND() is evaluated once per query.
                Case "RAND" : Return "((abs(random()) % 1000000) / 1000000.0)"
                Case "SERVERPROPERTY" : need(1) : Return E.ServerProperty(Ts(lp + 1).Text)
                Case "CONNECTIONPROPERTY" : need(1) : Return E.ConnectionProperty(Ts(lp + 1).Text)
                ' Any database id argument is ignored, so the current database's name always comes
                ' back. SQL Server's DB_NAME(id) names the database with that id.
                Case "DB_NAME" : Return Lit(E.DatabaseName)
                Case "HOST_NAME" : Return Lit(E.ClientHost)
                Case "APP_NAME" : Return Lit(E.AppName)
                ' USER_NAME always gives 'dbo' and ignores any user id argument. SQL Server's
                ' USER_NAME(id) returns the name of that user.
                Case "SUSER_SNAME", "SUSER_NAME", "USER_NAME", "CURRENT_USER", "SYSTEM_USER" : Return Lit(If(fn = "USER_NAME", "dbo", E.UserName))
                Case "COUNT", "SUM", "AVG", "MIN", "MAX", "ABS", "COALESCE", "NULLIF", "IIF", "LTRIM", "RTRIM", "TRIM", "FLOOR", "SQRT", "SIGN",
                     "EXP", "PI", "SIN", "COS", "TAN", "ATAN", "ASIN", "ACOS", "LOG10", "UNICODE", "ROW_NUMBER", "RANK", "DENSE_RANK"
                    ' These pass straight to SQLite, so AVG over integer values returns a
                    ' fraction. SQL Server's AVG over an int column returns an int, for example
                    ' AVG of 1 and 2 gives 1, not 1.5.
                    Return Ts(nameIdx).Text.ToLowerInvariant() & "(" & Emit(lp + 1, rp) & ")"
                Case "PATINDEX", "STUFF", "REVERSE", "SOUNDEX", "DIFFERENCE", "QUOTENAME", "OBJECT_ID", "OBJECT_NAME", "COL_LENGTH", "COLUMNPROPERTY",
                     "EOMONTH", "DATEFROMPARTS", "DATETIMEFROMPARTS", "TRANSLATE", "STRING_AGG", "STRING_SPLIT", "OPENXML", "OPENQUERY", "OPENROWSET",
                     "CHECKSUM", "HASHBYTES", "COMPRESS", "SWITCHOFFSET", "TODATETIMEOFFSET", "PARSE", "TRY_PARSE", "CHOOSE", "NTILE", "LAG", "LEAD"
                    Throw New SqlError(50000, "The T-SQL function " & fn & " is not supported by this SQL Server stand-in.")
            End Select
            If E.TableExists(Ts(nameIdx).Text) OrElse nameIdx = 0 OrElse Ts(nameIdx - 1).IsWord("INTO", "TABLE", "ON", "REFERENCES", "UPDATE") Then
                ' INSERT INTO t (cols), CREATE TABLE t (...): a name with a column list, not a call.
                Return Name(Ts(nameIdx).Text, False) & " (" & Emit(lp + 1, rp) & ")"
            End If
            Throw New SqlError(195, "'" & Ts(nameIdx).Text & "' is not a recognized built-in function name.")
        End Function

        ''' <summary>Emits one SELECT (up to a UNION/EXCEPT/INTERSECT or the end), TOP n becoming LIMIT.</summary>
        Private Function EmitSelect(i As Integer, b As Integer, record As Boolean, ByRef endIdx As Integer) As String
            Dim sb As New StringBuilder("SELECT ")
            Dim k = i + 1
            If k < b AndAlso Ts(k).IsWord("DISTINCT", "ALL") Then sb.Append(Ts(k).U).Append(" "c) : k += 1
            Dim limit As String = Nothing
            If k < b AndAlso Ts(k).IsWord("TOP") Then
                k += 1
                If Ts(k).Kind = TK.LP Then
                    limit = "(" & Emit(k + 1, pair(k)) & ")"
                    k = pair(k) + 1
                Else
                    limit = Ts(k).Text
                    k += 1
                End If
                If k < b AndAlso Ts(k).IsWord("PERCENT") Then
                    ' TOP n PERCENT drops the limit altogether, so every row is returned. SQL
                    ' Server returns that percentage of the rows.
                    limit = Nothing : k += 1
                End If
                ' WITH TIES is skipped, so rows that tie with the last one kept are cut off at n.
                ' SQL Server returns those tied rows as well.
                If k + 1 < b AndAlso Ts(k).IsWord("WITH") AndAlso Ts(k + 1).IsWord("TIES") Then k += 2
            End If
            If k < b AndAlso Ts(k).IsWord("DISTINCT") Then sb.Append("DISTINCT ") : k += 1
            Dim listEnd = FindTop(k, b, SelectEnd.ToArray())
            Dim parts = SplitCommas(k, listEnd)
            Dim infos As New List(Of SelectItem)
            Dim emitted As New List(Of String)
            For Each r In parts
                Dim info As New SelectItem()
                emitted.Add(EmitSelectItem(r(0), r(1), info))
                infos.Add(info)
            Next
            If record Then Items = infos
            sb.Append(String.Join(", ", emitted))
            Dim selEnd = FindTop(listEnd, b, "UNION", "EXCEPT", "INTERSECT")
            If selEnd > listEnd Then sb.Append(" "c).Append(Emit(listEnd, selEnd))
            endIdx = selEnd
            If limit IsNot Nothing Then
                Dim compound = selEnd < b OrElse (i > 0 AndAlso Ts(i - 1).IsWord("UNION", "ALL", "EXCEPT", "INTERSECT"))
                If compound Then Return "SELECT * FROM (" & sb.ToString() & " LIMIT " & limit & ")"
                sb.Append(" LIMIT ").Append(limit)
            End If
            Return sb.ToString()
        End Function

        Private Function EmitSelectItem(a As Integer, b As Integer, info As SelectItem) As String
            ' alias = expression
            If b - a >= 3 AndAlso (Ts(a).IsName OrElse Ts(a).Kind = TK.Str) AndAlso Ts(a + 1).Kind = TK.Op AndAlso Ts(a + 1).Text = "=" AndAlso
               Not (Ts(a).Kind = TK.Word AndAlso Keywords.Contains(Ts(a).U)) Then
                info.AliasName = Ts(a).Text
                info.Hint = HintOf(a + 2, b)
                Return Emit(a + 2, b) & " AS " & Q(info.AliasName)
            End If
            Dim exprEnd = b
            If b - a >= 2 AndAlso (Ts(b - 1).IsName OrElse Ts(b - 1).Kind = TK.Str) AndAlso Not (Ts(b - 1).Kind = TK.Word AndAlso Keywords.Contains(Ts(b - 1).U)) Then
                If Ts(b - 2).IsWord("AS") Then
                    info.AliasName = Ts(b - 1).Text : exprEnd = b - 2
                ElseIf Ts(b - 2).Kind <> TK.Dot AndAlso Ts(b - 2).Kind <> TK.Op AndAlso Not (Ts(b - 2).Kind = TK.Word AndAlso Keywords.Contains(Ts(b - 2).U) AndAlso Not Ts(b - 2).IsWord("END")) Then
                    info.AliasName = Ts(b - 1).Text : exprEnd = b - 1
                End If
            End If
            If exprEnd - a = 1 AndAlso Ts(a).Kind = TK.Op AndAlso Ts(a).Text = "*" Then info.IsStar = True
            If exprEnd - a >= 2 AndAlso Ts(exprEnd - 1).Kind = TK.Op AndAlso Ts(exprEnd - 1).Text = "*" AndAlso Ts(exprEnd - 2).Kind = TK.Dot Then info.IsStar = True
            If Not info.IsStar AndAlso OperandEnd(a, exprEnd) = exprEnd AndAlso Ts(a).IsName AndAlso Not (exprEnd > a + 1 AndAlso Ts(a + 1).Kind = TK.LP) AndAlso
               Not Ts(a).IsWord("NULL", "CURRENT_TIMESTAMP") Then
                info.IsColumn = True
            End If
            info.Hint = HintOf(a, exprEnd)
            If exprEnd - a = 1 AndAlso Ts(a).Kind = TK.Str Then info.LiteralLength = Math.Max(1, Ts(a).Text.Length)
            Dim body = Emit(a, exprEnd)
            If info.AliasName IsNot Nothing Then Return body & " AS " & Q(info.AliasName)
            Return body
        End Function

        ''' <summary>The type an expression has on SQL Server, where it can be told from its form.</summary>
        Public Function HintOf(a As Integer, b As Integer) As ColType
            If b <= a Then Return Nothing
            If b - a = 1 Then
                Select Case Ts(a).Kind
                    Case TK.Str : Return ColType.Make("nvarchar")
                    Case TK.Num
                        If Ts(a).Text.Contains("."c) Then
                            Dim parts = Ts(a).Text.Split("."c)
                            ' Precision counts every digit, leading zeros included, so 0.5 becomes
                            ' decimal(2,1), where SQL Server types it decimal(1,1). A literal such
                            ' as 1.5e3 becomes decimal with scale 3 (from "5e3"), where SQL Server
                            ' types any e-notation literal as float.
                            Return ColType.Make("decimal", Math.Min(38, Math.Max(1, parts(0).Length + parts(1).Length)), parts(1).Length)
                        End If
                        Return Nothing
                End Select
            End If
            If Ts(a).Kind = TK.LP AndAlso pair(a) = b - 1 Then Return HintOf(a + 1, b - 1)
            If b - a = 1 AndAlso Ts(a).Kind = TK.Var AndAlso Not Ts(a).Text.StartsWith("@@") Then Return E.ParamType(Ts(a).Text)
            If Ts(a).IsWord("CASE") AndAlso pair(a) = b - 1 Then
                ' The type of the first THEN (or ELSE) branch.
                Dim th = FindTop(a + 1, b - 1, "THEN", "ELSE")
                If th < b - 1 Then Return HintOf(th + 1, FindTop(th + 1, b - 1, "WHEN", "ELSE"))
                Return Nothing
            End If
            If Ts(a).IsName AndAlso OperandEnd(a, b) = b AndAlso Not (b > a + 1 AndAlso Ts(a + 1).Kind = TK.LP) Then
                Dim j = b - 1
                Return ColumnType(Ts(j).Text)
            End If
            If Ts(a).Kind = TK.Word AndAlso a + 1 < b AndAlso Ts(a + 1).Kind = TK.LP AndAlso pair(a + 1) = b - 1 Then
                Dim lp = a + 1, rp = b - 1
                Select Case Ts(a).U
                    Case "CONVERT", "TRY_CONVERT" : Return ColType.FromDeclared(TypeText(lp + 1, FindComma(lp + 1, rp)))
                    Case "CAST", "TRY_CAST" : Return ColType.FromDeclared(TypeText(FindTop(lp + 1, rp, "AS") + 1, rp))
                    Case "COUNT", "LEN", "DATEDIFF", "DATEPART", "CHARINDEX", "YEAR", "MONTH", "DAY", "DATALENGTH", "ROW_NUMBER", "RANK", "ISNUMERIC" : Return ColType.Make("int")
                    Case "COUNT_BIG" : Return ColType.Make("bigint")
                    ' SYSDATETIME is typed datetime here, but SQL Server returns datetime2(7).
                    Case "GETDATE", "DATEADD", "SYSDATETIME", "GETUTCDATE" : Return ColType.Make("datetime")
                    Case "DATENAME", "LEFT", "RIGHT", "SUBSTRING", "REPLACE", "LTRIM", "RTRIM", "TRIM", "UPPER", "LOWER", "STR", "FORMAT", "REPLICATE", "SPACE", "CONCAT"
                        Return ColType.Make("nvarchar")
                    Case "SUM", "AVG"
                        Dim h = HintOf(lp + 1, rp)
                        If h Is Nothing Then Return Nothing
                        If h.Kind = "decimal" Then Return ColType.Make("decimal", 38, If(Ts(a).U = "AVG", Math.Max(6, h.Scale), h.Scale))
                        If h.Kind = "int" OrElse h.Kind = "smallint" OrElse h.Kind = "tinyint" Then Return ColType.Make("int")
                        If h.Kind = "real" Then Return ColType.Make("float")
                        If h.Kind = "bit" Then Return Nothing
                        Return h
                    Case "MIN", "MAX", "ISNULL", "COALESCE", "ROUND", "ABS"
                        Dim first = SplitCommas(lp + 1, rp)(0)
                        If Ts(first(0)).IsWord("DISTINCT", "ALL") Then first(0) += 1
                        Return HintOf(first(0), first(1))
                    Case "IIF"
                        Dim parts = SplitCommas(lp + 1, rp)
                        If parts.Count = 3 Then Return If(HintOf(parts(1)(0), parts(1)(1)), HintOf(parts(2)(0), parts(2)(1)))
                End Select
                Return Nothing
            End If
            ' Arithmetic over columns: float wins, then decimal.
            Dim best As ColType = Nothing
            Dim i = a
            Dim hasArith = False
            While i < b
                If Ts(i).Kind = TK.Op AndAlso ArithOps.Contains(Ts(i).Text) Then hasArith = True
                If Ts(i).IsName AndAlso Not (Ts(i).Kind = TK.Word AndAlso Keywords.Contains(Ts(i).U)) AndAlso Not (i + 1 < b AndAlso (Ts(i + 1).Kind = TK.Dot OrElse Ts(i + 1).Kind = TK.LP)) Then
                    Dim c = ColumnType(Ts(i).Text)
                    If c IsNot Nothing Then
                        If c.Kind = "float" OrElse c.Kind = "real" Then Return ColType.Make("float")
                        If c.Kind = "decimal" AndAlso (best Is Nothing OrElse best.Kind <> "decimal" OrElse c.Scale > best.Scale) Then best = ColType.Make("decimal", 38, c.Scale)
                        If c.Kind = "nvarchar" AndAlso best Is Nothing Then best = c
                    End If
                End If
                If Ts(i).Kind = TK.LP Then
                    Dim inner = HintOf(i + 1, pair(i))
                    If inner IsNot Nothing AndAlso inner.Kind = "float" Then Return inner
                    If inner IsNot Nothing AndAlso inner.Kind = "decimal" AndAlso best Is Nothing Then best = inner
                    i = pair(i) + 1 : Continue While
                End If
                i += 1
            End While
            If Not hasArith Then Return Nothing
            If best IsNot Nothing AndAlso best.Kind = "nvarchar" Then Return Nothing
            Return best
        End Function
    End Class

End Namespace
