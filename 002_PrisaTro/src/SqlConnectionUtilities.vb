' Abstract base that keeps SQL Server login details given to the constructor and runs SQL text
' against that server. Each call builds a fresh connection string from the stored fields.
' ExecuteSQL_FromThis runs a non-query and returns the affected-row count, while
' GetDataSet_FromThis fills a DataSet table named "RS". Failures are not thrown but reported as
' text through the ByRef error argument.
Imports System

Imports System.Data.SqlClient

Public MustInherit Class SqlConnectionUtilities

    Dim XX_SQLSeverNm As String
    Dim XX_SQLDBName As String
    Dim XX_SQLUserName As String
    Dim XX_SQlUserPwd As String
    Dim XX_SQL_User_PWD_POLICY As String

    Public Sub New(ByVal X_SQLSeverNm As String, ByVal X_SQLUserName As String, ByVal X_SQlUserPwd As String,
                   ByVal X_SQLDBName As String, ByVal X_SQL_User_PWD_POLICY As String)

        XX_SQLSeverNm = X_SQLSeverNm
        XX_SQLUserName = X_SQLUserName
        XX_SQlUserPwd = X_SQlUserPwd
        XX_SQLDBName = X_SQLDBName
        XX_SQL_User_PWD_POLICY = X_SQL_User_PWD_POLICY

    End Sub

    Public Function ExecuteSQL_FromThis(ByVal pSQl As String, ByRef X_Error As String) As Integer

        ' The error text is cleared first so callers can test it for emptiness; on failure XResult
        ' stays 0.
        X_Error = ""
        Dim XResult As Integer
        Dim CONN = New SqlClient.SqlConnection(_BuildSQLConnectionString())

        Try
            CONN.Open()
            Dim DAL = New SqlClient.SqlCommand(pSQl, CONN)
            XResult = DAL.ExecuteNonQuery()
            DAL.Dispose()
        Catch ex As Exception
            X_Error = ex.Message
        End Try
        ' Close and Dispose sit after the Try, so they run whether or not the command failed.
        CONN.Close()
        CONN.Dispose()

        Return XResult

    End Function


    Public Function GetDataSet_FromThis(ByVal pSQLCommand As String, ByRef X_Error_Message As String,
                                        Optional ByVal X_NameSpace As String = "") As DataSet

        Dim XSQl As String = ""
        ' Every double-quote character is stripped from the query, so text like "x" inside it runs
        ' as x.
        XSQl = Replace(pSQLCommand, """", "")

        X_Error_Message = ""
        ' A blank or whitespace-only name falls back to "DS".
        If X_NameSpace.Trim = "" Then X_NameSpace = "DS"

        Dim pDS As DataSet = New DataSet(X_NameSpace)

        Dim XSQLString = _BuildSQLConnectionString()
        Dim pDA As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(XSQl, XSQLString)
        pDA.SelectCommand.CommandTimeout = _XConnection_Time_Out

        If IsNothing(pDA) Then
        Else
            Try
                pDA.Fill(pDS, "RS")

            Catch ex As Exception
                X_Error_Message = ex.Message.Trim
                ' On failure the caller gets Nothing rather than a partly filled set.
                Return Nothing
            Finally

            End Try
        End If

        pDA.Dispose()

        Return pDS
    End Function

    ''' <summary>
    ''' Command timeout in seconds applied to the fill, so 600 allows ten minutes.
    ''' </summary>
    Private _XConnection_Time_Out As Int16 = 600

    Private Function _BuildSQLConnectionString() As String
        Dim SQLConnection As New SqlClient.SqlConnectionStringBuilder()

        ' Under "POLICY002" the stored password field itself is overwritten, so it stays replaced
        ' for later calls too.
        If XX_SQL_User_PWD_POLICY = "POLICY002" Then
            XX_SQlUserPwd = "YOUR_PASSWORD_HERE"
        End If

        ' Fields that are Nothing are passed to the builder as empty strings.
        SQLConnection.DataSource = If(XX_SQLSeverNm, "")
        SQLConnection.InitialCatalog = If(XX_SQLDBName, "")
        SQLConnection.UserID = If(XX_SQLUserName, "")
        SQLConnection.Password = If(XX_SQlUserPwd, "")
        Return SQLConnection.ConnectionString
    End Function


End Class
