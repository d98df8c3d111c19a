' Stand-in for Microsoft SQL Server: the table model. Every table is kept in SQLite in one canonical
' CREATE TABLE form that carries the T-SQL declared types (varchar(50), decimal(18,2), datetime, ...),
' IDENTITY (as INTEGER PRIMARY KEY AUTOINCREMENT), the named PRIMARY KEY / UNIQUE / FOREIGN KEY /
' CHECK / DEFAULT constraints, NOT NULL, SQL Server's text comparison (COLLATE tsql_ci) and the length limit of
' char/varchar columns. ALTER TABLE rebuilds the table from this model.
Imports System.Text

Namespace SqlServer

    Friend Class ColumnDef
        Public Name As String
        Public TypeText As String          ' T-SQL declared type, e.g. varchar(50); varchar(-1) is varchar(max)
        Public NotNull As Boolean
        Public DefaultSql As String         ' SQLite expression, in parentheses
        Public DefaultName As String
        Public Identity As Boolean
        Public IdentityPkName As String     ' set when the identity column is also the primary key
        Public Seed As Long = 1             ' IDENTITY(seed, ...), used when the table is made

        Public Function Clone() As ColumnDef
            Return CType(MemberwiseClone(), ColumnDef)
        End Function

        ''' <summary>Length limit of a char/varchar/nchar/nvarchar/binary/varbinary column; 0 when none.</summary>
        Public Function MaxLength() As Integer
            Dim t = TypeText.ToLowerInvariant()
            Dim p = t.IndexOf("("c)
            If p < 0 Then Return 0
            Dim name = t.Substring(0, p).Trim()
            If Not {"char", "varchar", "nchar", "nvarchar", "binary", "varbinary"}.Contains(name) Then Return 0
            Dim n As Integer
            If Integer.TryParse(t.Substring(p + 1).TrimEnd(")"c).Trim(), n) AndAlso n > 0 Then Return n
            Return 0
        End Function

        Public Function IsText() As Boolean
            Dim c = ColType.FromDeclared(TypeText)
            Return c IsNot Nothing AndAlso c.Kind = "nvarchar"
        End Function

        Public Function ToSql() As String
            Dim sb As New StringBuilder(Translator.Q(Name))
            If Identity Then
                ' An identity column always becomes an SQLite INTEGER rowid alias, so new values
                ' come from SQLite's AUTOINCREMENT counter and no IDENTITY increment is kept,
                ' whereas SQL Server steps by the declared increment.
                sb.Append(" INTEGER")
                If IdentityPkName IsNot Nothing Then sb.Append(" CONSTRAINT ").Append(Translator.Q(IdentityPkName))
                sb.Append(" PRIMARY KEY AUTOINCREMENT NOT NULL")
                Return sb.ToString()
            End If
            sb.Append(" "c).Append(TypeText)
            If IsText() Then sb.Append(" COLLATE tsql_ci")
            If NotNull Then sb.Append(" NOT NULL")
            If DefaultSql IsNot Nothing Then
                If DefaultName IsNot Nothing Then sb.Append(" CONSTRAINT ").Append(Translator.Q(DefaultName))
                sb.Append(" DEFAULT ").Append(DefaultSql)
            End If
            Dim n = MaxLength()
            If n > 0 Then sb.Append(" CHECK (length(").Append(Translator.Q(Name)).Append(") <= ").Append(n).Append(")")
            Return sb.ToString()
        End Function
    End Class

    Friend Class ConstraintDef
        Public Name As String
        Public Kind As String               ' PK, UQ, FK, CK
        Public Columns As New List(Of String)
        Public RefTable As String
        Public RefColumns As New List(Of String)
        Public Extra As String = ""         ' ON DELETE ... for FK, the expression for CK

        Public Function ToSql(asUnique As Boolean) As String
            Dim cols = String.Join(", ", Columns.Select(AddressOf Translator.Q))
            Dim head = "CONSTRAINT " & Translator.Q(Name) & " "
            Select Case Kind
                ' When the table has an identity column, SQLite's single PRIMARY KEY is taken by
                ' the rowid, so a declared primary key is kept as a UNIQUE constraint instead,
                ' where SQL Server would make it the table's primary key.
                Case "PK" : Return head & If(asUnique, "UNIQUE (" & cols & ") ON CONFLICT ABORT", "PRIMARY KEY (" & cols & ")")
                ' SQLite lets a UNIQUE constraint hold any number of NULLs, while SQL Server
                ' allows only one NULL per unique key.
                Case "UQ" : Return head & "UNIQUE (" & cols & ")"
                Case "FK" : Return head & "FOREIGN KEY (" & cols & ") REFERENCES " & Translator.Q(RefTable) & " (" & String.Join(", ", RefColumns.Select(AddressOf Translator.Q)) & ")" & If(Extra <> "", " " & Extra, "")
                Case Else : Return head & "CHECK " & Extra
            End Select
        End Function
    End Class

    Friend Class TableDef
        Public Name As String
        Public Columns As New List(Of ColumnDef)
        Public Constraints As New List(Of ConstraintDef)

        Public Function Column(n As String) As ColumnDef
            Return Columns.FirstOrDefault(Function(c) c.Name.Equals(n, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function PrimaryKey() As ConstraintDef
            Dim pk = Constraints.FirstOrDefault(Function(c) c.Kind = "PK")
            If pk IsNot Nothing Then Return pk
            Dim idc = Columns.FirstOrDefault(Function(c) c.Identity AndAlso c.IdentityPkName IsNot Nothing)
            If idc Is Nothing Then Return Nothing
            Return New ConstraintDef With {.Name = idc.IdentityPkName, .Kind = "PK", .Columns = New List(Of String) From {idc.Name}}
        End Function

        Public Function IdentityColumn() As ColumnDef
            Return Columns.FirstOrDefault(Function(c) c.Identity)
        End Function

        ''' <summary>All constraint names of the table, including those kept on columns.</summary>
        Public Function ConstraintNames() As IEnumerable(Of String)
            Dim l = Constraints.Select(Function(c) c.Name).ToList()
            l.AddRange(Columns.Where(Function(c) c.DefaultName IsNot Nothing).Select(Function(c) c.DefaultName))
            l.AddRange(Columns.Where(Function(c) c.IdentityPkName IsNot Nothing).Select(Function(c) c.IdentityPkName))
            Return l
        End Function

        Public Function Clone() As TableDef
            Dim t As New TableDef With {.Name = Name}
            t.Columns = Columns.Select(Function(c) c.Clone()).ToList()
            t.Constraints = Constraints.Select(Function(c) New ConstraintDef With {.Name = c.Name, .Kind = c.Kind, .Columns = New List(Of String)(c.Columns),
                                                   .RefTable = c.RefTable, .RefColumns = New List(Of String)(c.RefColumns), .Extra = c.Extra}).ToList()
            Return t
        End Function

        Public Function ToSql(Optional asName As String = Nothing) As String
            Dim parts As New List(Of String)
            For Each c In Columns
                parts.Add(c.ToSql())
            Next
            Dim hasIdentity = Columns.Any(Function(c) c.Identity)
            For Each k In Constraints
                parts.Add(k.ToSql(hasIdentity))
            Next
            Return "CREATE TABLE " & Translator.Q(If(asName, Name)) & " (" & String.Join(", ", parts) & ")"
        End Function

        ''' <summary>Reads the canonical CREATE TABLE text back into the model.</summary>
        Public Shared Function Parse(sql As String) As TableDef
            Dim t = Lexer.Lex(sql)
            Dim td As New TableDef()
            Dim i = 2
            td.Name = t(i).Text
            i += 1
            Dim body = t.FindIndex(Function(x) x.Kind = TK.LP)
            ' Split the body at depth-0 commas.
            Dim elems As New List(Of List(Of Tok))
            Dim cur As New List(Of Tok)
            Dim depth = 0
            For j = body + 1 To t.Count - 1
                Dim x = t(j)
                If x.Kind = TK.LP Then depth += 1
                If x.Kind = TK.RP Then
                    If depth = 0 Then Exit For
                    depth -= 1
                End If
                If x.Kind = TK.Comma AndAlso depth = 0 Then elems.Add(cur) : cur = New List(Of Tok) : Continue For
                cur.Add(x)
            Next
            If cur.Count > 0 Then elems.Add(cur)
            For Each e In elems
                If e.Count = 0 Then Continue For
                If e(0).IsWord("CONSTRAINT") OrElse e(0).IsWord("PRIMARY", "UNIQUE", "FOREIGN", "CHECK") Then
                    td.Constraints.Add(ParseConstraint(e, sql))
                Else
                    td.Columns.Add(ParseColumn(e, sql))
                End If
            Next
            ' A UNIQUE ... ON CONFLICT ABORT stands for the primary key of a table with an identity column.
            Return td
        End Function

        Private Shared Function Raw(sql As String, e As List(Of Tok), lp As Integer) As String
            Dim depth = 0
            For j = lp To e.Count - 1
                If e(j).Kind = TK.LP Then depth += 1
                If e(j).Kind = TK.RP Then
                    depth -= 1
                    If depth = 0 Then Return sql.Substring(e(lp).Pos, e(j).Pos - e(lp).Pos + 1)
                End If
            Next
            Return sql.Substring(e(lp).Pos)
        End Function

        Private Shared Function NameList(e As List(Of Tok), ByRef j As Integer) As List(Of String)
            Dim l As New List(Of String)
            If j >= e.Count OrElse e(j).Kind <> TK.LP Then Return l
            j += 1
            While j < e.Count AndAlso e(j).Kind <> TK.RP
                If e(j).IsName AndAlso Not e(j).IsWord("ASC", "DESC") Then l.Add(e(j).Text)
                j += 1
            End While
            j += 1
            Return l
        End Function

        Private Shared Function ParseConstraint(e As List(Of Tok), sql As String) As ConstraintDef
            Dim c As New ConstraintDef()
            Dim j = 0
            If e(0).IsWord("CONSTRAINT") Then c.Name = e(1).Text : j = 2
            Select Case e(j).U
                Case "PRIMARY"
                    c.Kind = "PK" : j += 2
                    c.Columns = NameList(e, j)
                Case "UNIQUE"
                    j += 1
                    c.Columns = NameList(e, j)
                    c.Kind = If(j < e.Count AndAlso e(j).IsWord("ON"), "PK", "UQ")
                Case "FOREIGN"
                    c.Kind = "FK" : j += 2
                    c.Columns = NameList(e, j)
                    j += 1 ' REFERENCES
                    c.RefTable = e(j).Text : j += 1
                    c.RefColumns = NameList(e, j)
                    If j < e.Count Then c.Extra = sql.Substring(e(j).Pos, e(e.Count - 1).Pos + e(e.Count - 1).Text.Length - e(j).Pos)
                Case Else
                    c.Kind = "CK"
                    c.Extra = Raw(sql, e, j + 1)
            End Select
            Return c
        End Function

        Private Shared Function ParseColumn(e As List(Of Tok), sql As String) As ColumnDef
            Dim c As New ColumnDef With {.Name = e(0).Text}
            Dim j = 1
            Dim sb As New StringBuilder()
            While j < e.Count AndAlso Not e(j).IsWord("COLLATE", "PRIMARY", "NOT", "NULL", "DEFAULT", "CHECK", "CONSTRAINT", "UNIQUE", "REFERENCES")
                sb.Append(e(j).Text)
                j += 1
            End While
            c.TypeText = sb.ToString()
            Dim pendingName As String = Nothing
            While j < e.Count
                Dim x = e(j)
                Select Case x.U
                    Case "COLLATE" : j += 2
                    Case "CONSTRAINT" : pendingName = e(j + 1).Text : j += 2
                    Case "PRIMARY"
                        c.Identity = True : c.IdentityPkName = pendingName : pendingName = Nothing
                        j += 2
                        If j < e.Count AndAlso e(j).IsWord("AUTOINCREMENT") Then j += 1
                    Case "NOT" : c.NotNull = True : j += 2
                    Case "NULL" : j += 1
                    Case "DEFAULT"
                        c.DefaultName = pendingName : pendingName = Nothing
                        If j + 1 < e.Count AndAlso e(j + 1).Kind = TK.LP Then
                            c.DefaultSql = Raw(sql, e, j + 1)
                            Dim depth = 0
                            j += 1
                            Do
                                If e(j).Kind = TK.LP Then depth += 1
                                If e(j).Kind = TK.RP Then depth -= 1
                                j += 1
                            Loop While depth > 0 AndAlso j < e.Count
                        Else
                            c.DefaultSql = "(" & If(e(j + 1).Kind = TK.Str, Translator.Lit(e(j + 1).Text), e(j + 1).Text) & ")"
                            j += 2
                        End If
                    Case "CHECK"
                        ' The length check is made from the type again.
                        Dim depth = 0
                        j += 1
                        Do
                            If e(j).Kind = TK.LP Then depth += 1
                            If e(j).Kind = TK.RP Then depth -= 1
                            j += 1
                        Loop While depth > 0 AndAlso j < e.Count
                    Case Else : j += 1
                End Select
            End While
            ' Whatever type was declared for it, an identity column reads back as int, unlike SQL
            ' Server, which keeps the declared type such as bigint or smallint.
            If c.Identity Then c.TypeText = "int"
            Return c
        End Function
    End Class

End Namespace
