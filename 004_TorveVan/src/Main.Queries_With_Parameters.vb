Imports System.Data.OleDb

Partial Module Main

    ''' <summary>
    ''' GetDataSet with values: each "?" in pSQLCommand takes the next of X_Values, in order, as a
    ''' parameter on the module's connection. Same contract as GetDataSet: Nothing and
    ''' X_Error_Message on failure, after a message box.
    ''' </summary>
    Public Function GetDataSet_With_Parameters(ByVal pSQLCommand As String, ByRef X_Error_Message As String, ByVal ParamArray X_Values() As Object) As DataSet
        Dim pDs As New DataSet("DS")
        X_Error_Message = ""
        Dim pCmd As New OleDbCommand(pSQLCommand, gOleDBCnn)
        For Each X_Value As Object In X_Values
            pCmd.Parameters.AddWithValue("?", X_Value)
        Next
        Dim pDbDataAdapter As New OleDbDataAdapter
        pDbDataAdapter.SelectCommand = pCmd
        Try
            pDbDataAdapter.Fill(pDs)
        Catch ex As Exception
            X_Error_Message = ex.Message.Trim
            Dim X00 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
            X00.ShowDialog()
            X00.Dispose()
            Return Nothing
        Finally
            pDbDataAdapter.Dispose()
            pCmd.Dispose()
        End Try
        Return pDs
    End Function

    ''' <summary>
    ''' ExecuteSQL with values bound to the "?" marks in order; the error comes back in X_Error.
    ''' </summary>
    Public Function ExecuteSQL_With_Parameters(ByVal pSQl As String, ByRef X_Error As String, ByVal ParamArray X_Values() As Object) As Integer
        X_Error = ""
        Try
            Dim pCmd As New OleDbCommand(pSQl, gOleDBCnn)
            For Each X_Value As Object In X_Values
                pCmd.Parameters.AddWithValue("?", X_Value)
            Next
            ExecuteSQL_With_Parameters = pCmd.ExecuteNonQuery()
            pCmd.Dispose()
        Catch ex As Exception
            X_Error = ex.Message()
        End Try
    End Function
End Module
