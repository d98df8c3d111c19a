' Stand-in for the ADODB COM library (Microsoft ActiveX Data Objects). There is no COM on this
' machine, so this library holds only the members the program calls (Connection, Recordset,
' Field and the enums they name) and hands every statement on to System.Data.SqlClient; the
' SQLOLEDB connection-string keywords are mapped to SqlClient's.
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient

Namespace ADODB

    Public Enum CursorLocationEnum
        adUseNone = 1
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Class Connection
        Public Property ConnectionString As String = ""
        Public Property ConnectionTimeout As Integer = 15
        Friend SqlConnection As SqlConnection

        ''' <summary>1 (adStateOpen) while open, else 0 (adStateClosed).</summary>
        Public ReadOnly Property State As Integer
            Get
                If SqlConnection IsNot Nothing AndAlso SqlConnection.State = ConnectionState.Open Then Return ObjectStateEnum.adStateOpen
                Return ObjectStateEnum.adStateClosed
            End Get
        End Property

        Public Sub Open()
            Dim oleDb As New DbConnectionStringBuilder()
            oleDb.ConnectionString = ConnectionString
            Dim provider As String = If(oleDb.ContainsKey("Provider"), CStr(oleDb("Provider")), "")
            ' Only SQLOLEDB providers are accepted in this stub, whereas real ADODB opens any
            ' installed OLE DB provider named in the connection string.
            If Not provider.StartsWith("SQLOLEDB", StringComparison.OrdinalIgnoreCase) Then
                Throw New InvalidOperationException("Provider cannot be found: " & provider)
            End If
            Dim sql As New SqlConnectionStringBuilder()
            sql.ConnectTimeout = ConnectionTimeout
            CopyKeywords(oleDb, sql)
            SqlConnection = New SqlConnection(sql.ConnectionString)
            SqlConnection.Open()
        End Sub

        ''' <summary>Keeps the keywords SqlClient knows; Extended Properties are read as keywords of
        ''' their own; Provider and OLE DB-only keywords are dropped.</summary>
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

        ''' <summary>
        ''' Closing a connection that is already closed passes silently in this stub, whereas ADODB
        ''' raises an error.
        ''' </summary>
        Public Sub Close()
            If SqlConnection IsNot Nothing Then SqlConnection.Close()
        End Sub
    End Class

    Public Class Field
        Private ReadOnly mValue As Object

        Friend Sub New(ByVal value As Object)
            mValue = value
        End Sub

        Public ReadOnly Property Value As Object
            Get
                Return mValue
            End Get
        End Property

        Public ReadOnly Property OriginalValue As Object
            Get
                Return mValue
            End Get
        End Property

        ''' <summary>Length of the value in bytes (binary) or characters (text); 0 for Null.</summary>
        Public ReadOnly Property ActualSize As Integer
            Get
                If mValue Is Nothing OrElse IsDBNull(mValue) Then Return 0
                If TypeOf mValue Is Byte() Then Return CType(mValue, Byte()).Length
                Return mValue.ToString().Length
            End Get
        End Property

        ''' <summary>
        ''' Each call reads from the start of the value, whereas in ADODB successive GetChunk calls
        ''' return the following pieces.
        ''' </summary>
        Public Function GetChunk(ByVal length As Integer) As Object
            If TypeOf mValue Is Byte() Then
                Dim data = CType(mValue, Byte())
                Dim part(Math.Min(length, data.Length) - 1) As Byte
                Array.Copy(data, part, part.Length)
                Return part
            End If
            Return Left(mValue.ToString(), length)
        End Function
    End Class

    Public Class Fields
        Private ReadOnly mRecordset As Recordset

        Friend Sub New(ByVal recordset As Recordset)
            mRecordset = recordset
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                Dim table = mRecordset.Table
                If table Is Nothing OrElse mRecordset.EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
                Dim column As DataColumn
                If TypeOf index Is String Then
                    column = table.Columns(CStr(index))
                    If column Is Nothing Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(index))
                Else
                    column = table.Columns(CInt(index))
                End If
                Return New Field(table.Rows(mRecordset.Position)(column))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Runs its source on Open: a statement that returns rows gives a client-side copy of them,
    ''' positioned on the first row; any other statement is run and leaves the recordset closed.
    ''' </summary>
    Public Class Recordset
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly
        Public Property LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly
        Friend Table As DataTable
        Friend Position As Integer

        ''' <summary>
        ''' CursorLocation, cursor type and lock type are stored but ignored, and every open loads a
        ''' full client-side copy of the rows, whereas in ADODB they decide how rows are fetched and
        ''' whether they can be changed.
        ''' </summary>
        Public Sub Open(ByVal source As Object, ByVal activeConnection As Connection, Optional ByVal cursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal lockType As LockTypeEnum = LockTypeEnum.adLockUnspecified)
            If cursorType <> CursorTypeEnum.adOpenUnspecified Then Me.CursorType = cursorType
            If lockType <> LockTypeEnum.adLockUnspecified Then Me.LockType = lockType
            Using command As New SqlCommand(CStr(source), activeConnection.SqlConnection)
                Using reader = command.ExecuteReader()
                    If reader.FieldCount > 0 Then
                        Table = New DataTable()
                        Table.Load(reader)
                    Else
                        Table = Nothing
                    End If
                End Using
            End Using
            Position = 0
        End Sub

        Public ReadOnly Property RecordCount As Integer
            Get
                ' With a forward-only cursor this still gives the real row count, whereas ADODB
                ' returns -1.
                If Table Is Nothing Then Return -1
                Return Table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return Table Is Nothing OrElse Position >= Table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        ''' <summary>adStateOpen while it holds rows, else adStateClosed (as after a statement that returns none).</summary>
        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(Table Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public Sub Close()
            Table = Nothing
        End Sub
    End Class

End Namespace
