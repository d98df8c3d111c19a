Imports System.Data.SqlClient
''' <summary>
''' The report-entry (EVVOTIA) database layer: one SqlConnection, gSQLCnn_EVVOTIA, on the database
''' M_Evvotia_Server_DBName at M_Evvotia_Server_Name (POS.ini EVVOTIA SERVER, this machine by default).
''' </summary>
Partial Module Main

    ''' <summary>
    ''' Opens gSQLCnn_EVVOTIA (closing it first when open) and points gSQLCommand_EVVOTIA at it. A
    ''' failed open shows the message and leaves the connection closed.
    ''' </summary>
    Public Sub M_Proc_Open_Connection_EVVOTIA()
        If M_Proc_Open_Connection_Gloablly_EVVOTIA(gSQLCnn_EVVOTIA) Then gSQLCommand_EVVOTIA.Connection = gSQLCnn_EVVOTIA
    End Sub

    Public Sub M_Proc_Close_Connection_EVVOTIA()
        gSQLCnn_EVVOTIA.Close()
    End Sub

    ''' <summary>
    ''' Runs pSQl on the open report-entry connection. Any failure, a closed connection included,
    ''' comes back in X_Error, which is cleared first.
    ''' </summary>
    Public Function ExecuteSQL_EVVOTIA(ByVal pSQl As String, ByRef X_Error As String) As Integer
        X_Error = ""
        Try
            gSQLCommand_EVVOTIA.CommandText = pSQl
            gSQLCommand_EVVOTIA.CommandTimeout = 600
            ExecuteSQL_EVVOTIA = gSQLCommand_EVVOTIA.ExecuteNonQuery()
        Catch ex As Exception
            X_Error = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' GetDataSet on the open report-entry connection: Nothing and X_Error_Message on failure, the
    ''' message shown when X_DisplayErrorMessage is True. A non-blank X_NameSpace names the DataSet.
    ''' </summary>
    Public Function GetDataSet_EVVOTIA(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal X_NameSpace As String = "", Optional ByVal X_DisplayErrorMessage As Boolean = True) As DataSet
        GetDataSet_EVVOTIA = GetDataSet_EVVOTIA(pSQLCommand, gSQLCnn_EVVOTIA, X_Error_Message)
        If X_Error_Message.Trim <> "" Then
            If X_DisplayErrorMessage Then
                Dim X00 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
                X00.ShowDialog()
                X00.Dispose()
            End If
        ElseIf X_NameSpace.Trim <> "" Then
            GetDataSet_EVVOTIA.DataSetName = X_NameSpace.Trim
        End If
    End Function

    ''' <summary>
    ''' Reads the mail API credentials and validity dates that Gmail_Link_To_Pos_Rest holds for
    ''' X_Gmail_ID. Returns False with X_Error set when the row is missing or the read fails; the
    ''' report-entry connection is closed again either way.
    ''' </summary>
    Public Function Get_Gmail_ID_Credentials(ByVal X_Gmail_ID As String, ByRef X_Client_ID As String, ByRef X_Client_Secret As String, ByRef X_Refresh_Token As String,
                                             ByRef X_Valid_From_DT As DateTime, ByRef X_Valid_To_DT As DateTime, ByRef X_Error As String) As Boolean
        X_Error = ""
        Dim X_DS As New DataSet
        M_Proc_Open_Connection_EVVOTIA()
        Try
            Dim X_Cmd As New SqlCommand("select client_id,client_secret,refresh_token,valid_From_dt,Valid_To_Dt from Gmail_Link_To_Pos_Rest where Gmail_Id=@Gmail_Id", gSQLCnn_EVVOTIA)
            X_Cmd.Parameters.AddWithValue("@Gmail_Id", X_Gmail_ID.Trim)
            Dim X_Adapter As New SqlDataAdapter(X_Cmd)
            X_Adapter.Fill(X_DS)
            If X_DS.Tables(0).Rows.Count = 0 Then
                X_Error = "Gmail ID : " & X_Gmail_ID & " not linked.......!"
                Return False
            End If
            Dim X_Row As DataRow = X_DS.Tables(0).Rows(0)
            X_Client_ID = X_Row("client_id").ToString.Trim
            X_Client_Secret = X_Row("client_secret").ToString.Trim
            X_Refresh_Token = X_Row("refresh_token").ToString.Trim
            If Not IsDBNull(X_Row("valid_From_dt")) Then X_Valid_From_DT = X_Row("valid_From_dt")
            If Not IsDBNull(X_Row("Valid_To_Dt")) Then X_Valid_To_DT = X_Row("Valid_To_Dt")
            Return True
        Catch ex As Exception
            X_Error = ex.Message
            Return False
        Finally
            M_Proc_Close_Connection_EVVOTIA()
        End Try
    End Function

End Module
