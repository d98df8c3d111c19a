Imports System.Net.Sockets
''' <summary>
''' The TAB-station client. A TAB station keeps no database connection of its own: it sends each
''' request over TCP to the Server station named in POS.ini (SERVER IP, SERVER PORT). A request is
''' the XML of a DataSet whose SOCK_DATA row carries the request name (REQUEST), this station's
''' details (DEVICE_ID, DEVICE_TYPE, USER_NAME, ...) and the request's argument (SQL_COMMAND), as the
''' server side reads them, plus the tables the request carries. Request and reply are both framed
''' by gSocketStart and gSocketEnd.
''' </summary>
Module General_Variables_Winsock_Client
    ''' <summary>The query, receipt number and item group of the current request; each is sent in
    ''' its own SOCK_DATA column (QUERY, RECEIPT_NO, GRP_CD).</summary>
    Public M_TCP_IP_PASS_QUERY As String = ""
    Public M_TCP_IP_PASS_RECEIPT_NO As Long = 0
    Public M_TCP_IP_PASS_GRP_CD As String = ""
    ''' <summary>Whole seconds the last request has waited for its reply.</summary>
    Public gSocketWaitSeconds As Integer = 0

    ''' <summary>
    ''' This station's details as one SOCK_DATA row: device, station, user, location, its own IP and
    ''' the server it sends to.
    ''' </summary>
    Public Function GetTabInformation() As DataSet
        Dim X_DS As New DataSet("SocketDetail")
        Dim X_DT As New DataTable("SOCK_DATA")
        For Each X_Col As String In {"DEVICE_ID", "DEVICE_TYPE", "STATION_ID", "STATION_NAME", "USER_ID", "USER_NAME", "LOC_CODE", "LOCAL_IP", "SERVER_IP", "SERVER_PORT"}
            X_DT.Columns.Add(X_Col, GetType(String))
        Next
        X_DT.Rows.Add(gsDeviceID, M_FI_StationMaster.StationType, M_FI_StationMaster.StationID, M_FI_StationMaster.StationName, M_User_ID, M_User_Name,
                      M_Company_Data.LOC_CODE, M_Proc_Get_Local_IP(), M_FI_StationMaster.SERVER_IP, M_FI_StationMaster.SERVER_PORT)
        X_DS.Tables.Add(X_DT)
        Return X_DS
    End Function

    ''' <summary>
    ''' Sends request X_Request with the SOCK_DATA row of X_Socket_Detail and the tables of X_Data
    ''' (Nothing for none) to the server, and returns the reply with its start and end markers, or ""
    ''' when no complete reply came within X_TimeOut_Seconds. The connection is tried X_Connect_Tries
    ''' times; when every try fails the last error is thrown, prefixed with X_Caption.
    ''' </summary>
    Public Function GetDataFromSocket_NEW(ByVal X_Request As String, ByVal X_Socket_Detail As DataSet, ByVal X_Data As DataSet, ByVal X_TimeOut_Seconds As Integer,
                                          ByVal X_Connect_Tries As Integer, ByVal X_Parameter As String, ByVal X_Caption As String, Optional ByVal X_Called_Form As Form = Nothing) As String
        Dim X_Package As DataSet = If(X_Socket_Detail Is Nothing, New DataSet, X_Socket_Detail.Copy)
        X_Package.DataSetName = "SOCK_PACKAGE"
        If Not X_Package.Tables.Contains("SOCK_DATA") Then X_Package.Tables.Add("SOCK_DATA")
        Dim X_Sock_Data As DataTable = X_Package.Tables("SOCK_DATA")
        For Each X_Col As String In {"REQUEST", "SQL_COMMAND", "QUERY", "RECEIPT_NO", "GRP_CD", "SERVER_IP", "SERVER_PORT"}
            If Not X_Sock_Data.Columns.Contains(X_Col) Then X_Sock_Data.Columns.Add(X_Col, GetType(String))
        Next
        If X_Sock_Data.Rows.Count = 0 Then X_Sock_Data.Rows.Add(X_Sock_Data.NewRow)
        Dim X_Row As DataRow = X_Sock_Data.Rows(0)
        X_Row("REQUEST") = X_Request
        X_Row("SQL_COMMAND") = X_Parameter
        X_Row("QUERY") = M_TCP_IP_PASS_QUERY
        X_Row("RECEIPT_NO") = M_TCP_IP_PASS_RECEIPT_NO
        X_Row("GRP_CD") = M_TCP_IP_PASS_GRP_CD
        If X_Data IsNot Nothing Then
            For Each X_Table As DataTable In X_Data.Tables
                If Not X_Package.Tables.Contains(X_Table.TableName) Then X_Package.Tables.Add(X_Table.Copy)
            Next
        End If
        ' A package without a server of its own (the PING package) goes to this station's server.
        Dim X_Server_IP As String = X_Row("SERVER_IP").ToString.Trim
        If X_Server_IP = "" Then X_Server_IP = M_FI_StationMaster.SERVER_IP
        Dim X_Server_Port As Integer = Val(X_Row("SERVER_PORT").ToString)
        If X_Server_Port = 0 Then X_Server_Port = M_FI_StationMaster.SERVER_PORT

        Dim X_Client As TcpClient = Nothing
        Dim X_Last_Error As Exception = Nothing
        For X_Try As Integer = 1 To Math.Max(1, X_Connect_Tries)
            Try
                X_Client = New TcpClient
                If X_Client.ConnectAsync(X_Server_IP, X_Server_Port).Wait(TimeSpan.FromSeconds(Math.Max(1, X_TimeOut_Seconds))) Then Exit For
                X_Last_Error = New TimeoutException("No answer from " & X_Server_IP & ":" & X_Server_Port)
            Catch ex As Exception
                X_Last_Error = If(ex.InnerException, ex)
            End Try
            X_Client.Close()
            X_Client = Nothing
        Next
        If X_Client Is Nothing Then Throw New Exception(X_Caption & " : " & X_Last_Error.Message, X_Last_Error)

        Dim X_Reply As New IO.MemoryStream
        Dim X_Cursor As Cursor = Nothing
        If X_Called_Form IsNot Nothing Then X_Cursor = X_Called_Form.Cursor : X_Called_Form.Cursor = Cursors.WaitCursor
        Try
            Dim X_Stream As NetworkStream = X_Client.GetStream
            Dim X_Bytes() As Byte = Text.Encoding.UTF8.GetBytes(gSocketStart & X_Package.GetXml & gSocketEnd)
            X_Stream.Write(X_Bytes, 0, X_Bytes.Length)
            ' The reply is read until its end marker. The wait keeps the screen painted and counts
            ' the seconds in gSocketWaitSeconds; a reply still incomplete at the time-out counts as
            ' none.
            Dim X_Watch As Stopwatch = Stopwatch.StartNew
            Dim X_Buffer(8191) As Byte
            gSocketWaitSeconds = 0
            Do While gSocketWaitSeconds < X_TimeOut_Seconds
                If X_Stream.DataAvailable Then
                    Dim X_Read As Integer = X_Stream.Read(X_Buffer, 0, X_Buffer.Length)
                    X_Reply.Write(X_Buffer, 0, X_Read)
                    If Array.IndexOf(X_Buffer, CByte(AscW(gSocketEnd)), 0, X_Read) >= 0 Then
                        Return Text.Encoding.UTF8.GetString(X_Reply.ToArray)
                    End If
                Else
                    ' A closed connection with nothing left to read ends the wait.
                    If X_Client.Client.Poll(0, SelectMode.SelectRead) AndAlso X_Client.Available = 0 Then Exit Do
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                End If
                gSocketWaitSeconds = CInt(Math.Floor(X_Watch.Elapsed.TotalSeconds))
            Loop
            Return ""
        Finally
            X_Client.Close()
            If X_Called_Form IsNot Nothing Then X_Called_Form.Cursor = X_Cursor
        End Try
    End Function
End Module
