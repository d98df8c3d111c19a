' Runs SQL statements and queries for PrisaTroTrans against either a Microsoft Access database
' through OLE DB or SQL Server, with M_MS_Access_Database choosing the provider. The non-query
' helpers and the CURRENT_SESSION readers reuse the class's shared command objects, mOleDBCommand
' and mSqlCommand, so they run on whatever connection and transaction those commands already
' carry. GetDataSet and GetDataSet_Without_Show_ErrorMessage instead build a separate adapter from
' BuildSQLConnectionString. Every method clears its ByRef error string first and puts an exception
' message there on failure, so an empty string means success; the readers also return Nothing on
' failure.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Puts pSQl on the shared OLE DB command and runs it without reading rows; an exception is not
    ''' rethrown but its message is left in X_Error for the caller to check.
    ''' </summary>
    Private Function ExecuteSQL_Current_Session(ByVal pSQl As String, ByRef X_Error As String) As Integer
        X_Error = ""
        If M_MS_Access_Database = True Then
            Try
                mOleDBCommand.CommandText = pSQl
                mOleDBCommand.ExecuteNonQuery()
            Catch ex As Exception
                X_Error = ex.Message
            End Try
        Else
            Try
                mOleDBCommand.CommandText = pSQl
                mOleDBCommand.ExecuteNonQuery()
            Catch ex As Exception
                X_Error = ex.Message
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same as the method above, except that the SQL Server path runs through mSqlCommand, so the
    ''' statement joins whatever connection and transaction that shared command holds.
    ''' </summary>
    Private Function ExecuteSQL_Current_Session_NEW(ByVal pSQl As String, ByRef X_Error As String) As Integer
        X_Error = ""
        If M_MS_Access_Database = True Then
            Try
                mOleDBCommand.CommandText = pSQl
                mOleDBCommand.ExecuteNonQuery()
            Catch ex As Exception
                X_Error = ex.Message
            End Try
        Else
            Try
                mSqlCommand.CommandText = pSQl
                mSqlCommand.ExecuteNonQuery()
            Catch ex As Exception
                X_Error = ex.Message
            End Try
        End If
    End Function

    ''' <summary>
    ''' Runs a query on its own adapter and connection string, rather than the shared command, and
    ''' shows failures to the user in a dialog.
    ''' </summary>
    Public Function GetDataSet(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional X_NameSpace As String = "") As DataSet
        Dim L_SQL_String As String = ""

        ' Every double-quote character is stripped before the query runs, so SELECT "Name" FROM T
        ' is sent as SELECT Name FROM T.
        L_SQL_String = Replace(pSQLCommand, Chr(34), "")

        X_Error_Message = ""

        'Check XNamespace
        If X_NameSpace.Trim = "" Then
            ' A blank or all-space name falls back to DS, which becomes the DataSet's name.
            X_NameSpace = "DS"
        Else
            'No Action
        End If

        Dim DSX As DataSet = New DataSet(X_NameSpace)
        Dim MyDataSourcepath As String = BuildSQLConnectionString()
        Dim MyDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(L_SQL_String, MyDataSourcepath)
        ' The timeout comes from M_Connection_Time_Out, not the fixed 600 used by the session
        ' readers.
        MyDataAdapter.SelectCommand.CommandTimeout = M_Connection_Time_Out
        If IsNothing(MyDataAdapter) Then
        Else
            Try
                ' Rows land in a table named RS, so callers read DSX.Tables("RS").
                MyDataAdapter.Fill(DSX, "RS")
            Catch ex As Exception
                X_Error_Message = ex.Message.Trim
                ' The dialog is shown modally before Nothing is returned, so the caller resumes
                ' only after the user closes it.
                Dim L_MsgBox1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                L_MsgBox1.ShowDialog()
                L_MsgBox1.Dispose()
                MyDataAdapter.Dispose()
                Return Nothing
            Finally
            End Try
        End If
        MyDataAdapter.Dispose()
        Return DSX
    End Function

    ''' <summary>
    ''' Identical to GetDataSet except that no dialog is shown; callers must inspect X_Error_Message
    ''' or the Nothing result themselves.
    ''' </summary>
    Public Function GetDataSet_Without_Show_ErrorMessage(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional X_NameSpace As String = "") As DataSet
        Dim L_SQL_String As String = ""
        L_SQL_String = Replace(pSQLCommand, Chr(34), "")
        X_Error_Message = ""
        'Check XNamespace
        If X_NameSpace.Trim = "" Then
            X_NameSpace = "DS"
        Else
            'No Action
        End If

        Dim DSX As DataSet = New DataSet(X_NameSpace)
        Dim MyDataSourcepath As String = BuildSQLConnectionString()
        Dim MyDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(L_SQL_String, MyDataSourcepath)
        MyDataAdapter.SelectCommand.CommandTimeout = M_Connection_Time_Out
        If IsNothing(MyDataAdapter) Then
        Else
            Try
                MyDataAdapter.Fill(DSX, "RS")
            Catch ex As Exception
                X_Error_Message = ex.Message.Trim
                MyDataAdapter.Dispose()
                Return Nothing
            Finally
            End Try
        End If
        MyDataAdapter.Dispose()
        Return DSX

    End Function

    Private Function GetDataSet_FROM_CURRENT_SESSION(ByVal pSQLCommand As String, ByRef X_Error_Message As String) As DataSet
        Dim L_SQL_String As String = ""
        L_SQL_String = Replace(pSQLCommand, Chr(34), "")
        Dim DSX As DataSet = New DataSet("DS")
        X_Error_Message = ""
        Dim MyDataAdapter As OleDbDataAdapter = New OleDbDataAdapter()
        ' The shared command gets the original text, quotes included, and its CommandTimeout is
        ' overwritten to 600 for every later use of that command.
        mOleDBCommand.CommandText = pSQLCommand
        MyDataAdapter.SelectCommand = mOleDBCommand
        MyDataAdapter.SelectCommand.CommandTimeout = 600
        If IsNothing(MyDataAdapter) Then
        Else
            Try
                ' Fill with no table name creates a table named Table, unlike the RS table of
                ' GetDataSet.
                MyDataAdapter.Fill(DSX)
            Catch ex As Exception
                X_Error_Message = ex.Message.Trim
                MyDataAdapter.Dispose()
                Return Nothing
            End Try
        End If
        MyDataAdapter.Dispose()
        Return DSX
    End Function
    ''' <summary>
    ''' Reads through the shared command of whichever provider is active; XMessage_Required set to
    ''' False suppresses the error dialog so only X_Error_Message reports the failure.
    ''' </summary>
    Private Function GetDataSet_FROM_CURRENT_SESSION_NEW(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional XMessage_Required As Boolean = True) As DataSet
        Dim L_SQL_String As String = ""
        L_SQL_String = Replace(pSQLCommand, Chr(34), "")
        Dim DSX As DataSet = New DataSet("DS")
        X_Error_Message = ""

        If M_MS_Access_Database = True Then
            Dim MyDataAdapter As OleDbDataAdapter = New OleDbDataAdapter()
            mOleDBCommand.CommandText = pSQLCommand
            MyDataAdapter.SelectCommand = mOleDBCommand
            MyDataAdapter.SelectCommand.CommandTimeout = 600
            If IsNothing(MyDataAdapter) Then
            Else
                Try
                    MyDataAdapter.Fill(DSX)
                Catch ex As Exception
                    X_Error_Message = ex.Message.Trim
                    If XMessage_Required = True Then
                        Dim L_MsgBox1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                        L_MsgBox1.ShowDialog()
                        L_MsgBox1.Dispose()
                    Else

                    End If
                    MyDataAdapter.Dispose()
                    Return Nothing
                End Try
            End If
            MyDataAdapter.Dispose()
        Else
            Dim MyDataAdapter As SqlDataAdapter = New SqlDataAdapter()
            mSqlCommand.CommandText = pSQLCommand
            ' A SqlCommand on a connection that has a pending local transaction must be given that
            ' transaction, or execution fails; this lets the query also see rows written earlier
            ' in the same transaction.
            mSqlCommand.Transaction = mSqlBeginTrans
            MyDataAdapter.SelectCommand = mSqlCommand
            MyDataAdapter.SelectCommand.CommandTimeout = 600
            If IsNothing(MyDataAdapter) Then
            Else
                Try
                    MyDataAdapter.Fill(DSX)
                Catch ex As Exception
                    X_Error_Message = ex.Message.Trim
                    If XMessage_Required = True Then
                        Dim L_MsgBox1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                        L_MsgBox1.ShowDialog()
                        L_MsgBox1.Dispose()
                    Else

                    End If
                    MyDataAdapter.Dispose()
                    Return Nothing
                End Try
            End If
            MyDataAdapter.Dispose()
        End If
        ' Reached only when Fill succeeded on either path; every failure has already returned
        ' Nothing.
        Return DSX
    End Function

End Class
