' Stand-in for System.Data.OleDb (Mono's throws NotImplementedException on every type). These
' source files are compiled into each part that uses OleDb, so their types take the place of
' System.Data's. They hold only the members the parts call. A "Provider=SQLOLEDB" connection is
' handed on to System.Data.SqlClient (its keywords mapped, "?" parameters sent as @p1, @p2 ...);
' any other provider (Microsoft.Jet.OLEDB.4.0) fails to open, as on a machine without it.
Imports System.Data.Common
Imports System.Data.SqlClient

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Unlike the real OleDbConnectionStringBuilder, this one has no typed properties such as
    ''' Provider, DataSource or FileName, so keywords can be read and set only through the indexer
    ''' it inherits.
    ''' </summary>
    Public Class OleDbConnectionStringBuilder
        Inherits DbConnectionStringBuilder
    End Class

    ''' <summary>
    ''' Carries only a message, while the real OleDbException also fills an Errors collection from
    ''' the provider.
    ''' </summary>
    Public Class OleDbException
        Inherits DbException

        Friend Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly SqlConnection As New SqlConnection()
        Private mConnectionString As String = ""
        Private mProvider As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return mConnectionString
            End Get
            Set(ByVal value As String)
                Dim oleDb As New DbConnectionStringBuilder()
                oleDb.ConnectionString = value
                mProvider = If(oleDb.ContainsKey("Provider"), CStr(oleDb("Provider")), "")
                Dim sql As New SqlConnectionStringBuilder()
                If IsSqlOleDb() Then CopyKeywords(oleDb, sql)
                SqlConnection.ConnectionString = sql.ConnectionString
                mConnectionString = value
            End Set
        End Property

        ''' <summary>Every keyword SqlClient knows (Server, Database, User ID, Password, Connect
        ''' Timeout, Packet Size, the pool keys ...) is kept; Provider and OLE DB-only keywords are
        ''' dropped; Extended Properties are read as keywords of their own.</summary>
        Private Shared Sub CopyKeywords(ByVal oleDb As DbConnectionStringBuilder, ByVal sql As SqlConnectionStringBuilder)
            For Each key As String In oleDb.Keys
                If String.Equals(key, "Extended Properties", StringComparison.OrdinalIgnoreCase) Then
                    Dim extended As New DbConnectionStringBuilder()
                    extended.ConnectionString = CStr(oleDb(key))
                    CopyKeywords(extended, sql)
                ElseIf sql.ContainsKey(key) Then
                    sql(key) = oleDb(key)
                End If
            Next
        End Sub

        Private Function IsSqlOleDb() As Boolean
            Return mProvider.StartsWith("SQLOLEDB", StringComparison.OrdinalIgnoreCase)
        End Function

        Public ReadOnly Property State As ConnectionState
            Get
                Return SqlConnection.State
            End Get
        End Property

        Public Sub Open()
            If Not IsSqlOleDb() Then
                If mProvider = "" Then Throw New OleDbException("An OLE DB Provider was not specified in the ConnectionString.")
                Throw New OleDbException("The '" & mProvider & "' provider is not registered on the local machine.")
            End If
            SqlConnection.Open()
        End Sub

        Public Sub Close()
            SqlConnection.Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(SqlConnection.BeginTransaction())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            SqlConnection.Dispose()
        End Sub
    End Class

    Public Class OleDbTransaction
        Friend ReadOnly SqlTransaction As SqlTransaction

        Friend Sub New(ByVal transaction As SqlTransaction)
            SqlTransaction = transaction
        End Sub

        Public Sub Commit()
            SqlTransaction.Commit()
        End Sub

        Public Sub Rollback()
            SqlTransaction.Rollback()
        End Sub
    End Class

    ''' <summary>OLE DB binds parameters by position; their names are not used.</summary>
    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ''' <summary>
        ''' The real AddWithValue returns the OleDbParameter it adds, but this one returns nothing
        ''' and keeps only the value, so no parameter type, size or direction can be set.
        ''' </summary>
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub

        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly mSqlCommand As New SqlCommand()
        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Property CommandTimeout As Integer
            Get
                Return mSqlCommand.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                mSqlCommand.CommandTimeout = value
            End Set
        End Property

        ''' <summary>The SqlCommand as this command stands now, each "?" outside quotes and
        ''' brackets becoming @p1, @p2 ... in order.</summary>
        Friend Function ToSqlCommand() As SqlCommand
            mSqlCommand.Connection = If(Connection Is Nothing, Nothing, Connection.SqlConnection)
            mSqlCommand.Transaction = If(Transaction Is Nothing, Nothing, Transaction.SqlTransaction)
            mSqlCommand.Parameters.Clear()
            If Parameters.Values.Count = 0 Then
                mSqlCommand.CommandText = CommandText
                Return mSqlCommand
            End If
            Dim text As New Text.StringBuilder()
            Dim closing As Char = Nothing
            For Each c As Char In CommandText
                If closing <> Nothing Then
                    If c = closing Then closing = Nothing
                ElseIf c = "'"c Then
                    closing = "'"c
                ElseIf c = "["c Then
                    closing = "]"c
                ElseIf c = "?"c Then
                    mSqlCommand.Parameters.AddWithValue("@p" & (mSqlCommand.Parameters.Count + 1), Parameters.Values(mSqlCommand.Parameters.Count))
                    text.Append("@p" & mSqlCommand.Parameters.Count)
                    Continue For
                End If
                text.Append(c)
            Next
            mSqlCommand.CommandText = text.ToString()
            Return mSqlCommand
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return ToSqlCommand().ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlCommand().ExecuteReader())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mSqlCommand.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Offers only Read and the ordinal indexer, while the real reader also has Close, Dispose,
    ''' FieldCount, GetName and typed getters.
    ''' </summary>
    Public Class OleDbDataReader
        Private ReadOnly mReader As SqlDataReader

        Friend Sub New(ByVal reader As SqlDataReader)
            mReader = reader
        End Sub

        Public Function Read() As Boolean
            Return mReader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return mReader(ordinal)
            End Get
        End Property
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        ''' <summary>Opens a closed connection for the fill and closes it again; an open one
        ''' stays open.</summary>
        Public Function Fill(ByVal dataSet As DataSet, Optional ByVal srcTable As String = "Table") As Integer
            ' If SelectCommand has no connection, this fails with a NullReferenceException,
            ' whereas the real adapter throws InvalidOperationException.
            Dim connection As OleDbConnection = SelectCommand.Connection
            Dim opened As Boolean = connection.State = ConnectionState.Closed
            If opened Then connection.Open()
            Try
                Return New SqlDataAdapter(SelectCommand.ToSqlCommand()).Fill(dataSet, srcTable)
            Finally
                If opened Then connection.Close()
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
