Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

''' <summary>
''' A fresh database on the SQL Server stand-in that the test run starts (TEST_SQL_SERVER), made
''' from the schema script the program ships (004_TorveVan/src/Database/Schema.sql, batches split
''' on GO lines). Each call to Create gives a database of its own; hand Server and Name to the
''' program's constructors. Rows a test needs go in through Execute, with @p0, @p1 … parameters.
''' CreateFirstStarted also runs the update routines the program runs at its first start, which
''' add the tables and columns the script leaves to them.
''' </summary>
Public NotInheritable Class TestDatabase

    Public Const User As String = "sa"
    Public Const Password As String = "x"

    Public ReadOnly Server As String
    Public ReadOnly Name As String

    Private Sub New(ByVal server As String, ByVal name As String)
        Me.Server = server
        Me.Name = name
    End Sub

    Public Shared Function Create() As TestDatabase
        Dim server = Environment.GetEnvironmentVariable("TEST_SQL_SERVER")
        If String.IsNullOrEmpty(server) Then Throw New InvalidOperationException("TEST_SQL_SERVER is not set: run the tests with tests/run")
        ' The program's pooled connections to earlier tests' databases stay open on the stand-in,
        ' one file each, until the run runs out of open files; they are closed here.
        SqlConnection.ClearAllPools()
        Dim db As New TestDatabase(server, "T" & Guid.NewGuid().ToString("N").Substring(0, 16))
        Dim script = File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(TestDatabase).Assembly.Location), "Schema.sql"))
        For Each batch In Regex.Split(script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            If batch.Trim() <> "" Then db.Execute(batch)
        Next
        Return db
    End Function

    ''' <summary>A fresh database as the program leaves it after its first start: the script, then
    ''' 002's update routines in the order 004's start calls them. On a new database those routines
    ''' probe tables that a later routine makes and show each error in a dialog; the dialogs are
    ''' closed as they open, as a user would close them.</summary>
    Public Shared Function CreateFirstStarted() As TestDatabase
        Dim db = Create()
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                        f.DialogResult = DialogResult.Cancel
                                    Next
                                End Sub
        closer.Start()
        Try
            Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, User, "")
            p.Startup_Update()
            p.M_Proc_Update_Database_001()
            p.Update_Database()
            p.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)
        Finally
            closer.Dispose()
        End Try
        Return db
    End Function

    Private ReadOnly Property ConnectionString As String
        Get
            Return "Data Source=" & Server & ";Initial Catalog=" & Name & ";User ID=" & User & ";Password=" & Password & ";Pooling=false"
        End Get
    End Property

    Public Function Execute(ByVal sql As String, ParamArray values() As Object) As Integer
        Using cnn As New SqlConnection(ConnectionString), cmd = Command(cnn, sql, values)
            cnn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Function Query(ByVal sql As String, ParamArray values() As Object) As DataTable
        Using cnn As New SqlConnection(ConnectionString), cmd = Command(cnn, sql, values), da As New SqlDataAdapter(cmd)
            Dim dt As New DataTable()
            da.Fill(dt)
            Return dt
        End Using
    End Function

    Public Function Scalar(ByVal sql As String, ParamArray values() As Object) As Object
        Using cnn As New SqlConnection(ConnectionString), cmd = Command(cnn, sql, values)
            cnn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Shared Function Command(ByVal cnn As SqlConnection, ByVal sql As String, ByVal values() As Object) As SqlCommand
        Dim cmd As New SqlCommand(sql, cnn)
        For i = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
        Next
        Return cmd
    End Function

End Class
