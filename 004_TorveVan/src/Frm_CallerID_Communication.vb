' Runs a tray-based caller ID monitor that drives up to five serial modems. On load it reads this
' station's port settings and connects each configured line. For each line it sends a reset
' command and then a caller ID command, and waits for an OK or ERROR reply. Replies arrive on the
' serial event thread, are split into text lines and set per-line flags that the waiting UI thread
' polls. A line starting with NMBR is logged to the database and opens the customer entry screen
' on the UI thread.
Imports System.IO.Ports
Public Class Frm_CallerID_Communication

    Dim X_Str As String = ""
    Dim x_Error As String = ""
    Dim X_Ds As New DataSet
    Dim bOK(5) As Boolean
    Dim bError(5) As Boolean
    Dim mIsConnected(5) As Boolean
    Dim mCIDEnabled(5) As Boolean
    Dim mTotalCalls(5) As Long

    ''' <summary>
    ''' Time of the latest RING on each line, stored as formatted text.
    ''' </summary>
    Dim mLastCallAt(5) As String
    ''' <summary>
    ''' Digits of the most recent caller number.
    ''' </summary>
    Dim mPassCall As String
    Dim mLineID As Short = 1
    Dim mTotalIncommingCalls As Long = 0
    Dim mClient_Request As Boolean
    Dim xTotalLine As Short = 5

    Private xIcon_Disconnected As Icon = New Icon(Application.StartupPath & "\disconnected.ico")
    Private xIcon_Connected As Icon = New Icon(Application.StartupPath & "\connected.ico")
    Private xIcon_OFFLINE As Icon = New Icon(Application.StartupPath & "\OFFLINE.ico")
    Private xIcon_ONLINE As Icon = New Icon(Application.StartupPath & "\ONLINE.ico")

    Public gTCPListner As System.Net.Sockets.TcpListener
    Dim gListening As Boolean = False
    Dim xSerialPort() As SerialPort

    ' #########################################################
    '    Serial Connection functionality 
    ' #########################################################
    Private Function InitConnection(ByVal sender As Object, ByVal pPortNo As String, ByVal pCIDCommand As String, ByVal pBaudRate As String, ByVal pLineID As Short) As String
        ' initialize specified line connection 
        If pLineID = 1 Then
            NotifyIcon1.Icon = xIcon_OFFLINE
            NotifyIcon1.Text = "Caller Track Controller (COM PORT Not Connected) "

        End If
        Try
            ' Closing first lets the same port be re-initialised with new settings.
            sender.Close() ' close port if opened 
            sender.PortName = pPortNo.ToString.Trim

            Dim strings As String() = pBaudRate.Split(","c)
            ' The baud rate is taken only when the setting has at least four comma-separated
            ' fields, e.g. "9600,N,8,1" gives 9600. A setting like "9600" keeps the port's current
            ' rate.
            If Not UBound(strings) < 3 Then
                sender.BaudRate = strings(0).ToString.Trim
            End If
            sender.Open()
            sender.DtrEnable = True
            sender.RtsEnable = True

            'send AT command and receive an answer
            bOK(pLineID - 1) = False
            bError(pLineID - 1) = False
            sender.Write(Chr(13) & "ATZ" & Chr(13))
            ' Returns on the first OK or ERROR from this line, or after about two seconds.
            Wait(pLineID)

            Dim xStatus As DisplayStatus
            ' If neither flag was set within the wait, this is false and the line is treated as
            ' not connected.
            If bOK(pLineID - 1) Then
                xStatus = New DisplayStatus(AddressOf AddStatus)
                Invoke(xStatus, New Object() {"Connected (Line-" & pLineID & ")"})
                ' test for Caller ID 
                bOK(pLineID - 1) = False
                bError(pLineID - 1) = False
                sender.Write(pCIDCommand & Chr(13))
                Wait(pLineID)
                If bOK(pLineID - 1) Then
                    NotifyIcon1.Icon = xIcon_ONLINE
                    NotifyIcon1.Text = "Caller Track Controller (COM PORT Connected with CID)"
                    Invoke(xStatus, New Object() {"CID Enabled (Line-" & pLineID & ")"})
                    ' The manual test menu is hidden once any line reports caller ID enabled.
                    Mnu_Test_Caller_POPUP.Visible = False
                    ' Load checks these return texts by their "Connected " prefix, so that wording
                    ' matters.
                    Return "Connected with CallerID"
                Else
                    ' Caller ID not enabled 
                    NotifyIcon1.Text = "Caller Track Controller (COM PORT Connected without CID)"
                    Invoke(xStatus, New Object() {"CID Not Enabled (Line-" & pLineID & ")"})
                    Return "Connected without CallerID"
                End If

            Else ' AT command Error 
                Dim xStatusError As New DisplayStatus(AddressOf AddStatus)
                Invoke(xStatusError, New Object() {"Not Connected (Line-" & pLineID & ")"})
                sender.DtrEnable = False
                sender.RtsEnable = False
                sender.Close()
                Return "Not Connected"
            End If
        Catch ex As Exception
            If pLineID = 1 Then
                NotifyIcon1.Icon = xIcon_OFFLINE
                NotifyIcon1.Text = "Caller Track Controller (COM PORT Not Connected) "
            End If
            ' A failure to open or write returns the exception text instead of a status phrase.
            Return ex.Message
        End Try

    End Function
    ''' <summary>
    ''' Spins on the UI thread for up to two seconds. DoEvents is what lets the serial thread's
    ''' Invoke calls to AddStatus complete. ProcessEvent calls Invoke before setting bOK, so without
    ''' pumping messages the reply could not arrive until the wait ended.
    ''' </summary>
    Private Sub Wait(ByVal pLineID As Short)
        ' don't block the user interface while waiting for response 
        Dim w = Now

        Do While Now.Subtract(w).TotalSeconds <= 2
            Application.DoEvents()
            If bOK(pLineID - 1) Then Exit Do
            If bError(pLineID - 1) Then Exit Do
        Loop

    End Sub
    ''' <summary>
    ''' Appends a timestamped, tab-separated entry to the shared logger list. It scrolls to the
    ''' newest entry only while the list has focus, so a user browsing elsewhere is not moved.
    ''' </summary>
    Private Sub AddStatus(ByVal text As String)
        ' add status text to log
        gLogger.ListBox1.Items.Add("@" & Now.ToString & Chr(9) & text)
        If gLogger.ListBox1.Focused Then
            If gLogger.ListBox1.Items.Count > 0 Then gLogger.ListBox1.SelectedIndex = gLogger.ListBox1.Items.Count - 1
        End If


    End Sub

    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Frm_CallerID_Communication_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

        ' Hiding the tray icon on dispose and on close stops it lingering in the notification area
        ' after the form is gone.
        Try
            NotifyIcon1.Visible = False
        Catch ex As Exception


        End Try


    End Sub

    Private Sub Frm_CallerID_Communication_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        NotifyIcon1.Visible = False
    End Sub

    Private Sub Frm_CallerID_Communication_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The form stays hidden; the user works with it through the tray icon and its menu.
        Me.Hide()

        ' Keeps the per-line arrays at upper bound xTotalLine, so five lines use indexes 0 to 4.
        ReDim Preserve bOK(xTotalLine)
        ReDim Preserve bError(xTotalLine)
        ReDim Preserve mIsConnected(xTotalLine)
        ReDim Preserve mCIDEnabled(xTotalLine)
        ReDim Preserve mTotalCalls(xTotalLine)
        ReDim Preserve mLastCallAt(xTotalLine)

        mIsConnected(mLineID - 1) = False
        mCIDEnabled(mLineID - 1) = False
        NotifyIcon1.Icon = xIcon_OFFLINE
        NotifyIcon1.Text = "Caller Track Controller (COM PORT Not Connected) "
        Dim X_Message As String = ""

        X_Str = "select StationID,Com_Port_No,Com_Port_Setting,CallerID_Command,LineID"
        ' Rows with port 'NA' are skipped and the rest are taken in LineID order, so lines connect
        ' one after another.
        X_Str = X_Str + " from FI_CallerID_Settings where StationID=" & M_FI_StationMaster.StationID
        X_Str = X_Str + " and Com_Port_No <> 'NA' order by LineID"
        X_Ds = GetDataSet(X_Str, x_Error, "", True)
        If x_Error <> "" Then
            Dim MsgD As New MsgBoxThinkSoft(M_MsgBox_Title, x_Error, "", True, 0, True)
            MsgD.ShowDialog()
            MsgD.Dispose()
            ' A query error is shown to the user, and no line is connected.
            Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count > 0 Then
            For i As Int16 = 0 To X_Ds.Tables(0).Rows.Count - 1
                X_Message = Connect(X_Ds.Tables(0).Rows.Item(i).Item("Com_Port_No").ToString.Trim,
                    X_Ds.Tables(0).Rows.Item(i).Item("CallerID_Command").ToString.Trim,
                    X_Ds.Tables(0).Rows.Item(i).Item("Com_Port_Setting").ToString.Trim,
                    X_Ds.Tables(0).Rows.Item(i).Item("LineID"))
                If Microsoft.VisualBasic.Left(X_Message, Len("Connected ")) = "Connected " Then

                End If
            Next
        End If

    End Sub

    Public Function Connect(ByVal pPortNo As String, ByVal pCIDCommand As String, ByVal pBaudRate As String, ByVal pLineID As Short) As String
        Try
            Select Case pLineID
                Case 1
                    Connect = InitConnection(SerialPort1, pPortNo, pCIDCommand, pBaudRate, pLineID)
                Case 2
                    Connect = InitConnection(SerialPort2, pPortNo, pCIDCommand, pBaudRate, pLineID)
                Case 3
                    Connect = InitConnection(SerialPort3, pPortNo, pCIDCommand, pBaudRate, pLineID)
                Case 4
                    Connect = InitConnection(SerialPort4, pPortNo, pCIDCommand, pBaudRate, pLineID)
                Case Else
                    Connect = InitConnection(SerialPort5, pPortNo, pCIDCommand, pBaudRate, pLineID)
            End Select

        Catch ex As Exception
            Connect = ex.Message
        End Try

    End Function
    ''' <summary>
    ''' Called from each port's DataReceived handler on a background thread. It reads every waiting
    ''' character into a per-line buffer.
    ''' </summary>
    Private Sub ProcessIncommingData(ByVal Sender As Object, ByVal pLineID As Short)

        ' Static, so text split across several DataReceived events is joined before it ends a
        ' line; each line has its own slot.
        Static stData(5) As String
        Dim stChar As String

        Do
            ' ReadChar returns a character code that lands here as decimal text, e.g. 65 becomes
            ' "65". The cases below therefore compare numerically, and Chr turns "65" back into
            ' "A".
            stChar = Sender.ReadChar()

            Select Case stChar
                Case 10
                    ProcessEvent("Line Feed received received", pLineID)
                ' A carriage return ends a reply line such as OK or RING and empties the buffer;
                ' line feeds are only reported.
                Case 13
                    If Len(stData(pLineID - 1)) > 0 Then
                        ProcessEvent(stData(pLineID - 1), pLineID)
                        stData(pLineID - 1) = ""
                    Else
                        ProcessEvent("Blank Line received", pLineID)
                    End If
                Case Else
                    stData(pLineID - 1) = stData(pLineID - 1) & Chr(stChar)
            End Select
        Loop While Sender.BytesToRead > 0

    End Sub
    ''' <summary>
    ''' Handles one complete line from a modem. Every line is logged first, then replies and call
    ''' events update the per-line state.
    ''' </summary>
    Private Sub ProcessEvent(ByVal stEvent As String, ByVal pLineID As Short)
        ' invoke instruction because the serial port is on a different thread
        Dim i As New DisplayStatus(AddressOf AddStatus)
        Dim stData As String = ""

        ' Invoke blocks this serial thread until the UI thread runs AddStatus, which is why Wait
        ' pumps messages.
        Invoke(i, New Object() {stEvent & "(Line-" & pLineID & ")"})

        Select Case stEvent
            Case "OK"
                ' OK and ERROR end the current Wait in InitConnection for this line.
                bOK(pLineID - 1) = True
                Exit Sub
            Case "ERROR"
                bError(pLineID - 1) = True
                Exit Sub
            Case "RING"
                mLastCallAt(pLineID - 1) = Format(Now, "dd-MMM-yyyy HH:mm:ss tt")
                Exit Sub
        End Select

        ' test for other events 
        Select Case Microsoft.VisualBasic.Left(stEvent, 4)
            Case "TIME"
            Case "DATE"
            Case "NMBR"
                mTotalCalls(pLineID - 1) += 1
                mTotalIncommingCalls += 1

                ' Keeps only the digits, e.g. "NMBR = 98-7654" gives "987654".
                For Each xChar As Char In stEvent
                    If Char.IsNumber(xChar) Then
                        stData &= xChar
                    End If
                Next
                mPassCall = stData
                ' Logging and the pop-up both run from the serial thread, so the next incoming
                ' data on this port waits until they return.
                Write_Log_Event(stData, pLineID)
                RecordCall(stData, pLineID)
                Try

                Catch ex As Exception

                End Try

            Case "NAME"
        End Select

    End Sub
    Private Sub SerialPort1_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        ProcessIncommingData(sender, 1)
    End Sub
    Private Sub SerialPort2_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles SerialPort2.DataReceived
        ProcessIncommingData(sender, 2)
    End Sub
    Private Sub SerialPort3_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles SerialPort3.DataReceived
        ProcessIncommingData(sender, 3)
    End Sub
    Private Sub SerialPort4_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles SerialPort4.DataReceived
        ProcessIncommingData(sender, 4)
    End Sub
    Private Sub SerialPort5_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles SerialPort5.DataReceived
        ProcessIncommingData(sender, 5)
    End Sub

    Private Sub CustomersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomersToolStripMenuItem.Click
        Dim X As New Frm_Help("Customer List", X_Str_Caller_LOCAL_And_Corporate_List, Nothing, Nothing, Me, Nothing, "")
        X.ShowDialog()
        X.Dispose()

    End Sub

    Private Sub ViewLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewLogToolStripMenuItem.Click
        Try
            gLogger.Show()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub
    ''' <summary>
    ''' Looks up the caller's CallerIDNumber, using 0 when no row matches, then inserts a log row
    ''' stamped with the current time. Returns False on any database error; a lookup error stops it
    ''' before the insert. Apostrophes are doubled so names and numbers keep their quotes inside the
    ''' SQL literals.
    ''' </summary>
    Private Function Write_Log_Event(ByVal X_CallerId As String, ByVal X_LineId As Int16)

        Dim X_CallerIDNumber As Long = 0
        Dim X_Str As String = ""
        Dim x_Error As String = ""
        Dim X_Ds As DataSet
        X_Str = "select CallerIDNumber from FI_Caller_Master where CallerID ='" & X_CallerId.Trim.Replace("'", "''") & "'"
        X_Ds = GetDataSet(X_Str, x_Error, "", True)
        If x_Error <> "" Then
            Invoke(New DisplayStatus(AddressOf AddStatus), New Object() {x_Error})
            Return False
        End If
        If X_Ds.Tables(0).Rows.Count > 0 Then
            X_CallerIDNumber = X_Ds.Tables(0).Rows.Item(0).Item(0)
        End If

        X_Str = "insert into FI_CallerLog(CallerID,LineId,Rec_dateTime,CallerIDNumber)"
        X_Str = X_Str + " values("
        X_Str = X_Str + "'" & X_CallerId.Trim.Replace("'", "''") & "'"
        X_Str = X_Str + "," & X_LineId
        X_Str = X_Str + ",'" & Now & "'"
        X_Str = X_Str + "," & X_CallerIDNumber
        X_Str = X_Str + ")"
        ExecuteSQL(X_Str, x_Error)
        If x_Error <> "" Then Invoke(New DisplayStatus(AddressOf AddStatus), New Object() {x_Error})
        Write_Log_Event = (x_Error = "")
    End Function
    ' OnIncommingCall 
    Private Sub RecordCall(ByVal pPhoneNumber As String, ByVal pLineID As Short)

        Dim xSuccess As Boolean = False
        Try

            Dim xRet As String = ""
            Dim xCallLogID As Integer = 0
            Dim xCustID As Integer = 0

            System.Threading.Thread.Sleep(50)
            Dim inv As New InvokeUI(AddressOf LoadUI)
            Invoke(inv, New Object() {pPhoneNumber, xCustID.ToString})


        Catch ex As Exception

        End Try

    End Sub
    Public Delegate Sub DisplayStatus(ByVal text As String)
    Public Delegate Sub InvokeUI(ByVal PhoneNumber As String, ByVal CallLogID As String)

    ''' <summary>
    ''' Opens the customer master in add mode, pre-filled with the calling number, as a modeless
    ''' window so several calls can be open at once.
    ''' </summary>
    Private Sub LoadUI(ByVal PhoneNumber As String, ByVal CallLogID As String)
        Dim X As Frm_Customer_Master
        Try
            X = New Frm_Customer_Master(PhoneNumber, True, True, "Local", "Add", True, "Customer")
            X.Show()
        Catch ex As Exception
            AddStatus(ex.Message)
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub Register_License_Click(sender As Object, e As EventArgs) Handles Register_License.Click
        Dim MsgD As New MsgBoxThinkSoft(M_MsgBox_Title, "As of now not required", "", True, 0, True)
        MsgD.ShowDialog()
        MsgD.Dispose()

    End Sub
    ''' <summary>
    ''' Lets other code raise the same pop-up as a real NMBR event, without logging the call.
    ''' </summary>
    Public Sub Check_Call_Coming(ByVal X_phno As String, ByVal x_lineid As Short)
        RecordCall(X_phno, x_lineid)
    End Sub

    Private Sub CallHistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CallHistoryToolStripMenuItem.Click
        ' The correlated subquery adds the caller's first name when the log's CallerIDNumber
        ' matches a master row; unmatched rows show an empty name. Newest calls come first.
        X_Str = "select (select FName from FI_Caller_Master "
        X_Str = X_Str + " where CallerIDNumber=a.CallerIDNumber) as [Name] "
        X_Str = X_Str + " ,CallerID,LineId,Rec_dateTime as [DateTime],CallerIDNumber "
        X_Str = X_Str + "  from FI_CallerLog a "
        X_Str = X_Str + "  order by Rec_dateTime desc"
        Dim X As New Frm_Help("Call History", X_Str, Nothing, Nothing, Me, Nothing, "")
        X.ShowDialog()
        X.Dispose()

    End Sub

    Private Sub TestCallerPOPUPScreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Mnu_Test_Caller_POPUP.Click
        Dim xPhone As String = InputBox("Please Enter Phone Number.....")
        Dim xLine As Integer = 0
        Write_Log_Event(xPhone, xLine)
        RecordCall(xPhone, xLine)
    End Sub
End Class
