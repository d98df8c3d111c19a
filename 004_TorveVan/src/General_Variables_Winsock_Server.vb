Imports System.Net
Imports System.Net.Sockets
''' <summary>
''' The Server station's side of the TAB link (the client is General_Variables_Winsock_Client). A
''' station whose POS.ini sets LISTINING PORT and which is not a TAB listens on that port
''' (gTCPListner) from the main screen's Load until the main screen closes. Requests are served on
''' the UI thread, one a connection, because GetDataSet and ExecuteSQL share one command: a request
''' is read up to gSocketEnd, runs what the non-TAB branch at its call site runs, and is answered
''' framed by gSocketStart and gSocketEnd. A request that fails is logged and gets no data back.
''' </summary>
Module General_Variables_Winsock_Server
    Private WithEvents M_Socket_Timer As Timer

    ''' <summary>Starts listening on this station's LISTINING PORT (M_FI_StationMaster.Port_No).</summary>
    Public Sub M_Proc_Start_Listening()
        If M_FI_StationMaster.Port_No <= 0 Or M_FI_StationMaster.StationType = "TAB" Or gListening Then Exit Sub
        Try
            gTCPListner = New TcpListener(IPAddress.Any, M_FI_StationMaster.Port_No)
            gTCPListner.Start()
            gListening = True
            M_Socket_Timer = New Timer With {.Interval = 100}
            M_Socket_Timer.Start()
        Catch ex As Exception
            Logevent("Listening Port : " & M_FI_StationMaster.Port_No & " : " & ex.Message)
        End Try
    End Sub

    Public Sub M_Proc_Stop_Listening()
        If Not gListening Then Exit Sub
        gListening = False
        M_Socket_Timer.Dispose()
        gTCPListner.Stop()
    End Sub

    ''' <summary>Serves the connections waiting; the timer rests meanwhile, so a request that
    ''' shows a message does not let the next one in before it ends.</summary>
    Private Sub M_Socket_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles M_Socket_Timer.Tick
        M_Socket_Timer.Stop()
        Do While gListening AndAlso gTCPListner.Pending
            M_Proc_Serve_Request(gTCPListner.AcceptTcpClient)
        Loop
        If gListening Then M_Socket_Timer.Start()
    End Sub

    Private Sub M_Proc_Serve_Request(ByVal X_Client As TcpClient)
        gRequestID += 1
        Dim X_Request As String = ""
        Try
            Dim X_Stream As NetworkStream = X_Client.GetStream
            X_Stream.ReadTimeout = gSocketTimeOutInSeconds * 1000
            Dim X_Received As New IO.MemoryStream
            Dim X_Buffer(8191) As Byte
            Do
                Dim X_Read As Integer = X_Stream.Read(X_Buffer, 0, X_Buffer.Length)
                If X_Read = 0 Then Exit Do
                X_Received.Write(X_Buffer, 0, X_Read)
                If Array.IndexOf(X_Buffer, CByte(AscW(gSocketEnd)), 0, X_Read) >= 0 Then Exit Do
            Loop
            Dim X_Xml As String = Text.Encoding.UTF8.GetString(X_Received.ToArray).Replace(gSocketStart, "").Replace(gSocketEnd, "")
            Dim X_Package As DataSet = M_Proc_XML_TO_DataSet(X_Xml)
            X_Request = X_Package.Tables("SOCK_DATA").Rows(0)("REQUEST").ToString.Trim
            Dim X_Bytes() As Byte = Text.Encoding.UTF8.GetBytes(gSocketStart & M_Proc_Answer_Request(X_Request, X_Package, X_Xml) & gSocketEnd)
            X_Stream.Write(X_Bytes, 0, X_Bytes.Length)
        Catch ex As Exception
            Logevent("Socket Request " & gRequestID & " " & X_Request & " : " & ex.Message)
        Finally
            X_Client.Close()
        End Try
    End Sub

    ''' <summary>Column X_Column of the package's SOCK_DATA row ("" when the TAB sent none).</summary>
    Private Function M_Proc_Sock_Value(ByVal X_Package As DataSet, ByVal X_Column As String) As String
        Dim X_Row As DataRow = X_Package.Tables("SOCK_DATA").Rows(0)
        If X_Row.Table.Columns.Contains(X_Column) Then Return X_Row(X_Column).ToString.Trim
        Return ""
    End Function

    ''' <summary>A DataSet as a reply, with its schema, so that columns holding only NULLs and the
    ''' column types reach the TAB.</summary>
    Private Function M_Proc_DataSet_Reply(ByVal X_DS As DataSet) As String
        Dim X_Writer As New IO.StringWriter
        X_DS.WriteXml(X_Writer, XmlWriteMode.WriteSchema)
        Return X_Writer.ToString
    End Function

    ''' <summary>The reply to request X_Request with package X_Package (X_Xml as received); an
    ''' error is thrown for a request that fails.</summary>
    Private Function M_Proc_Answer_Request(ByVal X_Request As String, ByVal X_Package As DataSet, ByVal X_Xml As String) As String
        Dim X_Error As String = ""
        Dim X_DS As DataSet
        Select Case X_Request
            Case "#PING#"
                Return "#REPLY#"
            Case "RQ_EXECUTE_QUERY"
                X_DS = GetDataSet(M_Proc_Sock_Value(X_Package, "SQL_COMMAND"), X_Error, "", False)
                If X_Error <> "" Then Throw New Exception(X_Error)
                Return M_Proc_DataSet_Reply(X_DS)
            Case "RQ_EXECUTE_COMMAND"
                ExecuteSQL(M_Proc_Sock_Value(X_Package, "SQL_COMMAND"), X_Error)
                If X_Error <> "" Then Throw New Exception(X_Error)
                Return "1"
            Case "RQ_GET_ITEMS_AGAINST_GROUP"
                X_DS = GetDataSet_NEW(M_Proc_Get_Item_Against_Group_Query(M_Proc_Sock_Value(X_Package, "GRP_CD")), X_Error, "", False)
                If X_Error <> "" Then Throw New Exception(X_Error)
                For Each X_Row As DataRow In X_DS.Tables(0).Select("ItemCount = 0")
                    X_DS.Tables(0).Rows.Remove(X_Row)
                Next
                Return M_Proc_DataSet_Reply(X_DS)
            Case "RQ_FI_SAVE_RECEIPT"
                Dim X_Pay As New DataSet("FI_Payment")
                X_Pay.Tables.Add(X_Package.Tables("FI_Payment").Copy)
                Dim X_Result As String = ""
                Dim X_Ref_No As Integer = 0
                Dim X_Trans As New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
                Dim X_Saved As Boolean = X_Trans.M_Proc_Save_FI_Payment("ADD", M_Proc_Sock_Value(X_Package, "LOC_CODE"), X_Pay.GetXml, M_Proc_Sock_Value(X_Package, "STATION_NAME"),
                                                                        M_Proc_Sock_Value(X_Package, "LOCAL_IP"), "", M_Proc_Sock_Value(X_Package, "USER_NAME"), X_Result, X_Ref_No)
                X_DS = New DataSet("DS")
                X_DS.Tables.Add("RS")
                For Each X_Col As String In {"Result", "ResultString", "Ref_No"}
                    X_DS.Tables(0).Columns.Add(X_Col, GetType(String))
                Next
                X_DS.Tables(0).Rows.Add(If(X_Saved, "1", "0"), X_Result, X_Ref_No)
                Return X_DS.GetXml
            Case "RQ_FI_RECEIPT_PRINT"
                M_Proc_Print_Receipt(M_Proc_Sock_Value(X_Package, "RECEIPT_NO"))
                Return "1"
            Case Else
                Dim X_Result As String = ""
                Dim X_Trans As New VelriTia.Transactions("SAPOSRetailOffice", "NR", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
                X_Trans.M_Proc_WinSocket_Action(X_Request, M_Proc_Sock_Value(X_Package, "USER_NAME"), M_Proc_Sock_Value(X_Package, "DEVICE_TYPE"), M_Proc_Sock_Value(X_Package, "DEVICE_ID"), X_Result, Nothing, X_Xml)
                Return X_Result
        End Select
    End Function
End Module
