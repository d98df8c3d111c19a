' Checks, through reflection into Transactions, how values are quoted and turned into SQL number
' text under different thread cultures, and how sale XML becomes a DataSet and then JSON. Private
' members are reached through Invoke, which picks an overload by its single parameter type. Tests
' that change the culture save it first and restore it in Finally.
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports Newtonsoft.Json.Linq
Imports VelriTia
Imports Xunit

''' <summary>
''' The quoting and number rules of 003's Transactions that every saved statement rests on, and
''' the XML / JSON conversions of its web jobs. None of them needs the database: a session made
''' with no database type stops before it connects.
''' </summary>
Public Class VelriTiaRulesTests

    Private Shared Function NoDatabaseSession() As Transactions
        Return New Transactions("u", "p", "NONE", "db", "srv", "sa")
    End Function

    Private Shared Function Invoke(ByVal target As Object, ByVal name As String, ByVal argType As Type, ByVal value As Object) As Object
        ' Binding by the argument type tells the Object and String overloads of SqlNumber apart.
        Dim method = GetType(Transactions).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance, Nothing, {argType}, Nothing)
        Try
            Return method.Invoke(target, {value})
        Catch ex As TargetInvocationException
            ' Rethrowing the inner exception lets Assert.Throws see the method's own exception
            ' type, not the reflection wrapper.
            Throw ex.InnerException
        End Try
    End Function

    <Fact>
    Public Sub SqlText_DoublesQuotes_AndNothingGivesEmpty()
        Assert.Equal("O''Brien''s", Invoke(Nothing, "SqlText", GetType(String), "O'Brien's"))
        Assert.Equal("", Invoke(Nothing, "SqlText", GetType(String), Nothing))
    End Sub

    <Fact>
    Public Sub SqlNumber_ReadsTheRunningCulture_AndWritesInvariant()
        Dim saved = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
            ' In de-DE the period groups thousands and the comma marks decimals, so "1.234,5"
            ' reads as 1234.5 and comes back with an invariant period.
            Assert.Equal("1234.5", Invoke(Nothing, "SqlNumber", GetType(Object), "1.234,5"))
            Assert.Throws(Of FormatException)(Sub() Invoke(Nothing, "SqlNumber", GetType(Object), "abc"))
        Finally
            Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

    <Fact>
    Public Sub SqlNumber_OfText_KeepsTheTextAndRefusesThousandsSeparators()
        Dim session = NoDatabaseSession()
        ' The text overload returns the text as given, keeping the trailing zero.
        Assert.Equal("1234.50", Invoke(session, "SqlNumber", GetType(String), "1234.50"))
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() Invoke(session, "SqlNumber", GetType(String), "1,234.50"))
        Assert.Contains("Invalid numeric value", ex.Message)
    End Sub

    <Fact>
    Public Sub M_Proc_SQL_Number_WritesInvariantText_AndRaisesOnBadText()
        Dim session = NoDatabaseSession()
        Dim saved = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("fr-FR")
            ' fr-FR uses a comma for decimals, yet the padded text is trimmed to "12.50" and the
            ' decimal 7.25 is written with a period.
            Assert.Equal("12.50", Invoke(session, "M_Proc_SQL_Number", GetType(Object), " 12.50 "))
            Assert.Equal("7.25", Invoke(session, "M_Proc_SQL_Number", GetType(Object), 7.25D))
            ' The comma text is refused even though fr-FR would read it as 12.5.
            Assert.ThrowsAny(Of Exception)(Sub() Invoke(session, "M_Proc_SQL_Number", GetType(Object), "12,5"))
        Finally
            Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

    <Fact>
    Public Sub XmlToDataSet_ThenJson_KeepsEveryRowAndNoMore()
        Dim session = NoDatabaseSession()
        Dim ds = session.M_Proc_XML_TO_DataSet("<Sale><Item><Code>A1</Code><Qty>2</Qty></Item><Item><Code>B2</Code><Qty>3</Qty></Item></Sale>")
        Assert.Equal(2, ds.Tables("Item").Rows.Count)

        Dim json = JObject.Parse(CStr(session.DataSetToJSON(ds)))
        Dim rows = CType(json("Item"), JArray)
        Assert.Equal(2, rows.Count)
        ' Each JSON row is indexed by column position: Code at 0, Qty at 1.
        Assert.Equal("A1", CStr(rows(0)(0)))
        Assert.Equal("3", CStr(rows(1)(1)))
    End Sub

End Class
