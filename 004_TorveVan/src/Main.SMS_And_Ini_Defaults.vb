' Sends customer text messages through an HTTP gateway whose URL template is stored in the
' database, writes POS.ini defaults, and records station login and logout.
' M_PROC_SEND_SMS_FROM_MOBILE collects customer, driver and amount data for an invoice and fills a
' stored message template. It passes the text to M_Proc_Send_SMS, which puts the recipient and
' message into the stored URL, calls M_Proc_Send_SMS_SUB_01 for the web request and inserts a
' history row. The ini routine either appends missing keys to an existing file or creates a new
' one that points at the first local database file it finds. The log routine runs its SQL
' directly, or for TAB stations through the TCP server path after setting M_TCP_IP_PASS_QUERY.
Imports System.IO

Partial Module Main

    ''' <summary>
    ''' Builds and sends one templated SMS for a customer, optionally driven by an invoice, then
    ''' sends any pending MM_Mobile_No message when the customer id ends up 0. Returns True on every
    ''' path, so callers cannot tell from the result whether anything was sent.
    ''' </summary>
    Public Function M_PROC_SEND_SMS_FROM_MOBILE(ByVal XcustomerID As Long, ByVal X_MessagePurposeID As Integer, ByVal X_MessagePurposeName As String, ByVal xInvoiceID As Long, ByVal XInvoiceMode As String) As Boolean
        Dim Ssql As String = ""
        Dim Mmsg As String = ""
        Dim MDataset1 As New DataSet
        Dim MDriverCode As Int16 = 0
        Dim MdriverName As String = ""
        Dim MDriverMobile As String = ""
        Dim Return_Msg As String = ""
        Dim MNet_Amount As Double = 0
        If xInvoiceID > 0 Then
            ' When an invoice id is given, its header supplies the customer, the driver and the
            ' net amount used to fill the template.
            Ssql = "select CustomerID,Driver_ID,Driver_Name,Net_Amount,Gross_Amount from FI_GIISHEAD where REF_NO = " & xInvoiceID
            If XInvoiceMode = "Receipt" Then
                ' Only the table name changes, so receipts read the same column list from the
                ' settled table.
                Ssql = Ssql.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            End If
            MDataset1 = GetDataSet(Ssql, Mmsg, "", True)
            If MDataset1 IsNot Nothing Then
                If MDataset1.Tables(0).Rows.Count > 0 Then
                    ' The invoice's customer replaces the value passed in, so the mobile lookup
                    ' and the later XcustomerID = 0 test both use the invoice customer.
                    XcustomerID = MDataset1.Tables(0).Rows(0)("CustomerID").ToString.Trim
                    If Not IsDBNull(MDataset1.Tables(0).Rows(0)("Driver_ID")) Then
                        ' MDriverCode stays 0 when Driver_ID is null, and that later skips the
                        ' driver mobile lookup.
                        MDriverCode = MDataset1.Tables(0).Rows(0)("Driver_ID").ToString.Trim
                    End If
                    If Not IsDBNull(MDataset1.Tables(0).Rows(0)("Driver_Name")) Then
                        MdriverName = MDataset1.Tables(0).Rows(0)("Driver_Name").ToString.Trim
                    End If
                    MNet_Amount = MDataset1.Tables(0).Rows(0)("Net_Amount").ToString.Trim
                End If
            End If
        End If


        ' The customer id is matched against CallerIDNumber and CallerID is read as the mobile
        ' number. With no row or a null mobile, no customer SMS is sent.
        Ssql = "select CallerIDNumber,CallerID as [MobileNo],FName from FI_Caller_Master where CallerIDNumber=" & XcustomerID
        MDataset1 = GetDataSet(Ssql, Mmsg, "", True)
        If MDataset1 IsNot Nothing Then
            If MDataset1.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(MDataset1.Tables(0).Rows(0)("MobileNo")) Then
                    Dim XMobileNo As String = MDataset1.Tables(0).Rows(0)("MobileNo").ToString.Trim
                    Dim XCustomerName As String = MDataset1.Tables(0).Rows(0)("FName").ToString.Trim
                    Dim XMessage As String = ""


                    ' The template row for this purpose code is used only when its Parameter text
                    ' contains "1" anywhere. For example, "0,1" sends and "0" does not.
                    Ssql = "select Parameter,Std_Message from FI_SMS_PARAMETER where Code=" & X_MessagePurposeID
                    MDataset1 = GetDataSet(Ssql, Mmsg, "", True)
                    If MDataset1 IsNot Nothing Then
                        If MDataset1.Tables(0).Rows.Count > 0 Then
                            If Not IsDBNull(MDataset1.Tables(0).Rows(0)("Parameter")) Then
                                If InStr(MDataset1.Tables(0).Rows(0)("Parameter").ToString.Trim, "1") > 0 Then
                                    XMessage = MDataset1.Tables(0).Rows(0)("Std_Message").ToString.Trim
                                    ' Each placeholder token is replaced wherever it appears in
                                    ' the template. Tokens the template lacks are ignored, and
                                    ' driver values stay empty when the invoice had no driver.
                                    XMessage = XMessage.Replace("XcustomerX", XCustomerName)
                                    XMessage = XMessage.Replace("XDriverNameX", MdriverName)
                                    ' The amount is formatted with the company's Rate_Decimal
                                    ' digits and with digit grouping switched on. For example,
                                    ' 1234.5 with 2 decimals becomes "1,234.50" under a culture
                                    ' that groups with commas.
                                    XMessage = XMessage.Replace("XamountX", FormatNumber((MNet_Amount), M_Company_Data.Rate_Decimal, TriState.True).ToString)
                                    XMessage = XMessage.Replace("XinvoicenoX", xInvoiceID.ToString.Trim)
                                    If MDriverCode > 0 Then
                                        ' The driver's mobile number is looked up within the
                                        ' company's location code as well as the driver code.
                                        Ssql = "select Mobile_No from FI_Driver_Master where Loc_code ='" & M_Company_Data.LOC_CODE.Replace("'", "''") & "' and  Code = " & MDriverCode
                                        MDataset1 = GetDataSet(Ssql, Mmsg, "", True)
                                        If MDataset1.Tables(0).Rows.Count > 0 Then
                                            If Not IsDBNull(MDataset1.Tables(0).Rows(0)(0)) Then
                                                MDriverMobile = MDataset1.Tables(0).Rows(0)(0).ToString.Trim
                                            End If
                                        End If
                                    End If
                                    ' This replacement runs after the optional lookup, so
                                    ' XDriverMobileX becomes empty when there is no driver or no
                                    ' stored mobile.
                                    XMessage = XMessage.Replace("XDriverMobileX", MDriverMobile)
                                    M_Proc_Send_SMS(XMobileNo, XMessage, X_MessagePurposeID, X_MessagePurposeName, Return_Msg)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' A customer id of 0 sends the module-level MM_Mobile_No and MM_Mobile_Message pair with
        ' purpose 0 and label "Testing". Both values are then cleared so the same message is not
        ' sent again on a later call.
        If XcustomerID = 0 Then
            M_Proc_Send_SMS(MM_Mobile_No, MM_Mobile_Message, 0, "Testing", Return_Msg)
            MM_Mobile_No = ""
            MM_Mobile_Message = ""
        End If
        MDataset1 = Nothing
        Return True
    End Function
    ''' <summary>
    ''' The gateway command is the first row of FI_SMS_COMMAND. In it, SMS_TO and SMS_MESSAGE hold
    ''' sample text that appears inside the SMS_COMMAND URL, and that sample text is replaced by the
    ''' real recipient and message. Callers read the gateway reply from x_Return_Msg.
    ''' </summary>
    Public Function M_Proc_Send_SMS(ByVal X_SMS_TO_REPLACE As String, ByVal X_SMS_MESSAGE_REPLACE As String, ByVal x_SMS_Sender_ID As Integer, ByVal x_SMS_Sender_From As String, ByRef x_Return_Msg As String) As Boolean
        Dim SSQL_whook As String = ""
        Dim M_SSQL As String = ""
        Dim M_Return_Msg As String = ""
        Dim M_Error As String = ""
        Dim MDataset1 As New DataSet
        M_Return_Msg = ""
        SSQL_whook = "select  SMS_COMMAND,SMS_TO,SMS_MESSAGE from FI_SMS_COMMAND"
        MDataset1 = GetDataSet(SSQL_whook, M_Error, "", True)
        SSQL_whook = ""
        If MDataset1 IsNot Nothing Then
            If MDataset1.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(MDataset1.Tables(0).Rows(0)("SMS_COMMAND")) Then
                    If MDataset1.Tables(0).Rows.Count > 0 Then
                        ' Column index 0 is SMS_COMMAND, the first column in the select list.
                        SSQL_whook = MDataset1.Tables(0).Rows(0)(0).ToString.Trim
                    End If
                End If
            End If
        End If
        ' An empty command means no gateway is set up. Nothing is sent or logged, and x_Return_Msg
        ' keeps its incoming value.
        If SSQL_whook.Trim = "" Then
        Else
            Dim XOldTO As String = ""
            Dim XOldMessage As String = ""
            Dim XOldsenderID As String = ""
            If Not IsDBNull(MDataset1.Tables(0).Rows(0)("SMS_TO")) Then
                XOldTO = MDataset1.Tables(0).Rows(0)("SMS_TO").ToString.Trim
            End If
            If Not IsDBNull(MDataset1.Tables(0).Rows(0)("SMS_MESSAGE")) Then
                XOldMessage = MDataset1.Tables(0).Rows(0)("SMS_MESSAGE").ToString.Trim
            End If
            ' String.Replace swaps every occurrence of the sample text. For example, SMS_TO "9999"
            ' in "...to=9999&msg=hi" becomes the real number. When the sample is empty, that part
            ' of the URL is left as stored.
            If XOldTO <> "" Then SSQL_whook = SSQL_whook.Replace(XOldTO, X_SMS_TO_REPLACE)
            ' The message is escaped with Uri.EscapeDataString, so spaces become %20 and "&"
            ' becomes %26, and the message cannot break the query string.
            If XOldMessage <> "" Then SSQL_whook = SSQL_whook.Replace(XOldMessage, Uri.EscapeDataString(X_SMS_MESSAGE_REPLACE))
            ' The timestamp comes from the server clock before the request, formatted with a month
            ' name and a 12-hour clock with AM/PM.
            Dim M_Date_Now As String = Format(M_Proc_Get_Server_Date_Time, "dd-MMM-yyyy hh:mm:ss tt")
            M_Return_Msg = M_Proc_Send_SMS_SUB_01(SSQL_whook)
            x_Return_Msg = M_Return_Msg
            ' Success is judged only by "OK" appearing somewhere in the reply. Empty and "Error :"
            ' replies show a modal dialog, and the history row is still written afterwards.
            If Val(InStr(M_Return_Msg, "OK")) = 0 Then
                Dim MsgForm As New MsgBoxThinkSoft(M_MsgBox_Title, "Error while Sending SMS--> " & M_Return_Msg, "", True, 0, True)
                MsgForm.ShowDialog()
                MsgForm.Dispose()
            End If

            ' A history row is inserted for every attempt, successful or not. It is tagged with
            ' the location code and a fresh GUID in "N" format, which is 32 hex digits with no
            ' hyphens.
            SSQL_whook = "insert into FI_SMS_SENT_HISTORY("
            SSQL_whook = SSQL_whook & " SMS_Sender_ID"
            SSQL_whook = SSQL_whook & ",SMS_Sender_From"
            SSQL_whook = SSQL_whook & ",SMS_TO"
            SSQL_whook = SSQL_whook & ",SMS_MESSAGE"
            SSQL_whook = SSQL_whook & ",SMS_Return_Msg"
            SSQL_whook = SSQL_whook & ",Sent_DateTime"
            SSQL_whook = SSQL_whook & ",loc_code"
            SSQL_whook = SSQL_whook & ",unique_guid"
            SSQL_whook = SSQL_whook & ") values ("
            SSQL_whook = SSQL_whook & x_SMS_Sender_ID
            SSQL_whook = SSQL_whook & ",'" & x_SMS_Sender_From.Replace("'", "''") & "'"
            SSQL_whook = SSQL_whook & ",'" & X_SMS_TO_REPLACE.Replace("'", "''") & "'"
            ' Apostrophes are removed from the message and the reply rather than doubled, so the
            ' stored text can differ from what was sent.
            SSQL_whook = SSQL_whook & ",'" & X_SMS_MESSAGE_REPLACE.Replace("'", "") & "'"
            SSQL_whook = SSQL_whook & ",'" & M_Return_Msg.Replace("'", "") & "'"
            SSQL_whook = SSQL_whook & ",'" & M_Date_Now & "'"

            SSQL_whook = SSQL_whook & ",'" & M_Company_Data.LOC_CODE.Replace("'", "''") & "'"
            SSQL_whook = SSQL_whook & ",'" & Guid.NewGuid.ToString("N") & "'"
            SSQL_whook = SSQL_whook & ")"
            ExecuteSQL(SSQL_whook, M_Error)
        End If
    End Function
    ''' <summary>
    ''' Performs a GET on the complete URL through the system proxy with default network credentials
    ''' and returns the whole response body as text. If the connection fails, it returns text
    ''' beginning "Error :", which contains no "OK" so the caller treats it as a failure. Any other
    ''' exception returns an empty string.
    ''' </summary>
    Public Function M_Proc_Send_SMS_SUB_01(ByVal x_string As String) As String
        Try
            Using client As System.Net.WebClient = New System.Net.WebClient
            client.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR1.0.3705;)")
            Dim sURL As String
            sURL = x_string
            Dim ie_proxy As System.Net.IWebProxy = System.Net.WebRequest.GetSystemWebProxy
            ie_proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
            client.Proxy = ie_proxy
            Dim stream As IO.Stream
            Try
                stream = client.OpenRead(sURL)
            Catch ex As Exception
                Return "Error : " & ex.Message & " OR  Internet Might not working"
            End Try
            Using streamReader As New IO.StreamReader(stream)
            Dim webString As String = streamReader.ReadToEnd
            stream.Close()
            streamReader.Close()
            Return webString
            End Using
            End Using
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Makes sure POS.ini exists in the startup folder. An existing file gets missing default keys
    ''' appended, and a missing file is created with the database path, report path and station
    ''' name.
    ''' </summary>
    Public Sub M_Proc_MULTI_Ixbevo_Check_File()
        Dim path1 As String = System.Windows.Forms.Application.StartupPath + "\POS.ini"
        If System.IO.File.Exists(path1) Then
            Dim fsDest As System.IO.FileStream
            Dim XstrREad As String = ""
            fsDest = File.Open(path1, FileMode.Open, FileAccess.Read)
            ' A VB array bound of 1024 gives a 1025-byte buffer. The file is read chunk by chunk
            ' and decoded as UTF-8 into XstrREad.
            Dim toRead(1024) As Byte
            Dim uniEncoding As New System.Text.UTF8Encoding(True)
            Dim nRead As Integer = fsDest.Read(toRead, 0, toRead.Length)
            While nRead > 0
                XstrREad = XstrREad + uniEncoding.GetString(toRead, 0, nRead)
                nRead = fsDest.Read(toRead, 0, toRead.Length)
            End While
            fsDest.Close()


            ' Each key is detected by a plain substring search anywhere in the file, including in
            ' comment lines. Every check uses the text read before any appends, so appending one
            ' key never hides another check within the same call.
            If InStr(XstrREad, "IMEI Required") = 0 Then
                Dim objwriter As New System.IO.StreamWriter(path1, True)
                objwriter.WriteLine("")
                objwriter.WriteLine("")


                objwriter.WriteLine("IMEI Required=No")
                objwriter.WriteLine("'International Mobile Equipment Identity Required for an item code.....")
                objwriter.Close()
            End If
            If InStr(XstrREad, "Second Monitor") = 0 Then
                Dim objwriter As New System.IO.StreamWriter(path1, True)
                objwriter.WriteLine("")
                objwriter.WriteLine("")


                objwriter.WriteLine("Second Monitor=0")
                objwriter.WriteLine("'Second Monitor=1 if required")
                objwriter.Close()
            End If
            If InStr(XstrREad, "SLIDEELAPSETIME") = 0 Then
                Dim objwriter As New System.IO.StreamWriter(path1, True)
                objwriter.WriteLine("")
                objwriter.WriteLine("")


                objwriter.WriteLine("SLIDEELAPSETIME=10")
                objwriter.WriteLine("'Time In Second Between 2 Slides")
                objwriter.WriteLine("'Put File Slide01.jpg/Slide02.jpg in folder SlideShow")
                objwriter.Close()
            End If
            If InStr(XstrREad, "RESTARTTIME") = 0 Then
                Dim objwriter As New System.IO.StreamWriter(path1, True)
                objwriter.WriteLine("")
                objwriter.WriteLine("")


                objwriter.WriteLine("RESTARTTIME=30")
                objwriter.WriteLine("'Start The Advetisement Slide After Billing")
                objwriter.Close()
            End If
            ' Searching for "SERVER IP" below also matches this header. Once the header is in the
            ' file, a later run will not append the SERVER IP sample on its own, although the
            ' first run appends both.
            If InStr(XstrREad, "SERVER IP AND PORT FOR TCP COMMUNICATING FOR STATION MODE = TAB   ONLY") = 0 Then
                Dim objwriter As New System.IO.StreamWriter(path1, True)
                objwriter.WriteLine("")
                objwriter.WriteLine("")

                objwriter.WriteLine("'SERVER IP AND PORT FOR TCP COMMUNICATING FOR STATION MODE = TAB   ONLY")
                objwriter.Close()
            End If
            If InStr(XstrREad, "SERVER IP") = 0 Then
                Dim objwriter As New System.IO.StreamWriter(path1, True)

                ' The line is written with a leading apostrophe, so it is a commented sample
                ' rather than an active setting.
                objwriter.WriteLine("'SERVER IP=192.168.1.254")

                objwriter.Close()
            End If
            If InStr(XstrREad, "SERVER PORT") = 0 Then
                Dim objwriter As New System.IO.StreamWriter(path1, True)

                objwriter.WriteLine("'SERVER PORT=13000")

                objwriter.Close()
            End If
            ' Only this header gets blank separator lines; the SERVER IP and SERVER PORT samples
            ' are appended directly after the preceding text.
            If InStr(XstrREad, "LISTINING PORT") = 0 Then
                Dim objwriter As New System.IO.StreamWriter(path1, True)
                objwriter.WriteLine("")
                objwriter.WriteLine("")

                objwriter.WriteLine("'LISTINING PORT=13000")

                objwriter.Close()
            End If

            If InStr(XstrREad, "ANDROID SCREEN SCALE") = 0 Then
                Dim objwriter As New System.IO.StreamWriter(path1, True)
                objwriter.WriteLine("")
                objwriter.WriteLine("")

                objwriter.WriteLine("'Andriod Screen Heigth As Some Version Has Back Menu In Software")
                objwriter.WriteLine("ANDROID SCREEN SCALE=1")
                objwriter.Close()
            End If

        Else
            ' This branch builds a new file. It needs a local Access database named "0001" plus a
            ' loop value plus ".mdb" in the startup folder.
            Dim M_Server_Data_File As String = ""
            Dim M_Report_Path As String = ""
            Dim M_General_Size As String = ""
            Dim M_Font_Size As String = ""

            Dim M_Station_Name As String = ""
            Dim M_DB_Exists As Boolean = False
            ' Loop values are tried in ascending order, and the first file that exists becomes the
            ' onlinedata entry.
            For Loop1 As Integer = 2014 To 2025
                Dim M_Date_File As String = System.Windows.Forms.Application.StartupPath & "\0001" & Loop1.ToString.Trim & ".mdb"
                If Dir(M_Date_File) <> "" Then
                    M_DB_Exists = True
                    M_Server_Data_File = "onlinedata=" & M_Date_File & ";"
                    Exit For
                End If
            Next
            If M_DB_Exists = False Then
                ' With no matching database, the user is warned and End stops the whole
                ' application at once.
                MsgBox("Please Make Sure The Database  :  00012014.mdb  Should Be Available at : " + System.Windows.Forms.Application.StartupPath, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                End
            End If
            M_Report_Path = "Report=" & System.Windows.Forms.Application.StartupPath & "\Report" & ";"
            M_General_Size = "Width=1.0" + vbNewLine + "Height = 1.0" + vbNewLine + "Font(Size = 1.0)"
            M_Station_Name = "StationName=" & My.Computer.Name.Trim
            ' CreateText creates the file, replacing any existing one. The SQL Server settings are
            ' written with leading apostrophes as commented examples.
            Dim MI_FILE As StreamWriter = File.CreateText(path1)
            MI_FILE.WriteLine("")
            MI_FILE.WriteLine("")
            MI_FILE.WriteLine("")
            MI_FILE.WriteLine(M_Server_Data_File)
            MI_FILE.WriteLine("")
            MI_FILE.WriteLine("")
            MI_FILE.WriteLine("")
            MI_FILE.WriteLine(M_Report_Path)
            MI_FILE.WriteLine("")
            MI_FILE.WriteLine("")
            MI_FILE.WriteLine(M_Station_Name)
            MI_FILE.WriteLine("")
            MI_FILE.WriteLine("Width=1.0")
            MI_FILE.WriteLine("Height= 1.0")
            MI_FILE.WriteLine("Font Size=1.0")

            MI_FILE.WriteLine("")
            MI_FILE.WriteLine("")
            MI_FILE.WriteLine("")

            MI_FILE.WriteLine("'TYPE OF DATABASE=MSSQL")
            MI_FILE.WriteLine("'SERVER NAME = (local);")
            MI_FILE.WriteLine("'SERVER MAIN DB = IXBEVO_MAIN;")
            MI_FILE.WriteLine("'SERVER DB = IXBEVO00012015;")
            MI_FILE.Flush()
            MI_FILE.Close()
        End If

    End Sub
    ''' <summary>
    ''' Inserts a login or logout record for the current station, then stamps the station's entry or
    ''' exit time. TAB stations send each statement through ExecuteSQL_FROM_TCPSERVER after storing
    ''' it in M_TCP_IP_PASS_QUERY, and that call's result is ignored. Always returns an empty
    ''' string.
    ''' </summary>
    Public Function M_Proc_Log_IN_OUT_Record(ByVal X_Log_Str As String)
        Dim Ssql As String
        Dim Mmsg1 As String = ""
        Ssql = ""
        Ssql = "insert into FI_StationLogIN_OutRecord(StationId,StationName,Mode,Loginout) values("
        Ssql = Ssql & M_FI_StationMaster.StationID
        Ssql = Ssql & ",'" & M_FI_StationMaster.StationName.Trim.Replace("'", "''") & "'"
        Ssql = Ssql & ",'" & X_Log_Str.Trim.Replace("'", "''") & "'"
        ' Now is turned into text in the current culture's date format before it goes into the
        ' SQL.
        Ssql = Ssql & ",'" & Now & "'"
        Ssql = Ssql & ")"
        If M_FI_StationMaster.StationType = "TAB" Then
            M_TCP_IP_PASS_QUERY = Ssql
            If ExecuteSQL_FROM_TCPSERVER(Ssql, True, Nothing) = True Then

            End If
        Else
            Call ExecuteSQL(Ssql, Mmsg1)
        End If

        ' Only "LogIN" after trimming updates Entry_Date_Time; every other value, including
        ' "LogOut", updates Exit_Date_Time.
        If X_Log_Str.Trim = "LogIN" Then
            Ssql = "update FI_StationMaster set " & " Entry_Date_Time='" & Now & "' where " & " StationID=" & M_FI_StationMaster.StationID
            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = Ssql
                If ExecuteSQL_FROM_TCPSERVER(Ssql, True, Nothing) = True Then

                End If
            Else
                Call ExecuteSQL(Ssql, Mmsg1)
            End If
        Else
            Ssql = "update FI_StationMaster set " & " Exit_Date_Time='" & Now & "' where " & " StationID=" & M_FI_StationMaster.StationID
            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = Ssql
                If ExecuteSQL_FROM_TCPSERVER(Ssql, True, Nothing) = True Then

                End If
            Else
                Call ExecuteSQL(Ssql, Mmsg1)
            End If
        End If
        Return ""
    End Function


End Module
