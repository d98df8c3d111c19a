' Keeps item location prices in step with XML input, reads company and mail settings from the
' database, sends mail over SMTP, and offers small string and grid helpers. The price sync turns
' the XML into a DataSet and then, for each row, looks up the item and location pair to choose
' between an insert and an update. M_Proc_Get_SMPT_Address_From_db returns settings that suit
' M_Proc_Email_CHECK_SMPT_ADDRESS, and the stored reference value passes through Decryption_Xml
' before it is returned. Every query goes through the shared GetDataSet and ExecuteSQL, and errors
' come back as text in a ByRef string.
Imports ThinkSoftLib001.ThinkSoft_Library001
Imports VelriTia

Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.IO

Partial Module PrisaTro_General_Variables

    ''' <summary>
    ''' Returns True only if every row is saved; X_Result holds the message either way. Rows are
    ''' written one at a time, so a failure stops the loop but leaves earlier rows in the database.
    ''' </summary>
    Public Function M_Proc_Transaction_FI_Itmmast_Location_ONLY(ByVal P_XML As String, ByRef X_Result As String) As Boolean
        Dim Dteds As New DataSet
        Dim Dteds1 As New DataSet
        Dim X_Err_Str As String = ""
        Dim X_SQL As String = ""
        Dteds = M_Proc_XML_TO_DataSet(P_XML)
        ' An XML payload with no rows in its first table is rejected before any query runs.
        If Dteds.Tables(0).Rows.Count = 0 Then
            X_Result = "Record not found to update.........!"
            Return False
        End If

        ' CShort caps the loop at 32,768 rows; a larger count throws OverflowException.
        For n As Int16 = 0 To CShort(Dteds.Tables(0).Rows.Count - 1)

            ' Quotes are doubled so that a code containing an apostrophe stays inside its SQL
            ' literal; the row's presence decides between insert and update.
            Dteds1 = GetDataSet("select item_cd from FI_Itmmast_location where item_cd='" & Dteds.Tables(0).Rows(n)("ITEM_CD").ToString.Trim.Replace("'", "''") & "' AND LOC_CODE ='" & Dteds.Tables(0).Rows(n)("LOC_CODE").ToString.Trim.Replace("'", "''") & "' ", X_Err_Str, "", True)
            If Dteds1.Tables(0).Rows.Count = 0 Then
                X_SQL = "insert into FI_Itmmast_location(ITEM_CD"
                X_SQL &= ",LOC_CODE,SALE_PRICE"
                X_SQL &= ",ACTIVE_INACTIVE"
                X_SQL &= ",Dine_IN_Price"
                X_SQL &= ",Counter_Price"
                X_SQL &= ",Delivery_Price"
                X_SQL &= ",Corporate_Price"
                X_SQL &= ",Drive_Through_Price"
                X_SQL &= ",Staff_Price"
                X_SQL &= ")"
                X_SQL &= " values("
                X_SQL &= "'" & Dteds.Tables(0).Rows(n)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                X_SQL &= ",'" & Dteds.Tables(0).Rows(n)("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                ' Val reads the leading number and ignores what follows, so "12.5 Rs" gives 12.5
                ' and an empty cell gives 0.
                X_SQL &= "," & Val(Dteds.Tables(0).Rows(n)("SALE_PRICE").ToString.Trim)
                ' Only the exact text False stores '0'; any other value, including an empty cell,
                ' stores '1'.
                If Dteds.Tables(0).Rows(n)("ACTIVE_INACTIVE").ToString.Trim = "False" Then
                    X_SQL &= ",'0'"
                Else
                    X_SQL &= ",'1'"
                End If
                X_SQL &= "," & Val(Dteds.Tables(0).Rows(n)("Dine_IN_Price").ToString.Trim)
                X_SQL &= "," & Val(Dteds.Tables(0).Rows(n)("Counter_Price").ToString.Trim)
                X_SQL &= "," & Val(Dteds.Tables(0).Rows(n)("Delivery_Price").ToString.Trim)
                X_SQL &= "," & Val(Dteds.Tables(0).Rows(n)("Corporate_Price").ToString.Trim)
                X_SQL &= "," & Val(Dteds.Tables(0).Rows(n)("Drive_Through_Price").ToString.Trim)
                X_SQL &= "," & Val(Dteds.Tables(0).Rows(n)("Staff_Price").ToString.Trim)
                X_SQL &= ")"
                ExecuteSQL(X_SQL, X_Err_Str)
            Else
                X_SQL = " UPDATE FI_Itmmast_location SET "
                ' Unlike the insert, the update passes the cell straight to Val without trimming.
                X_SQL &= " SALE_PRICE =" & Val(Dteds.Tables(0).Rows(n)("SALE_PRICE"))
                X_SQL &= ",Dine_IN_Price =" & Val(Dteds.Tables(0).Rows(n)("Dine_IN_Price"))
                X_SQL &= ",Counter_Price =" & Val(Dteds.Tables(0).Rows(n)("Counter_Price"))
                X_SQL &= ",Delivery_Price =" & Val(Dteds.Tables(0).Rows(n)("Delivery_Price"))
                X_SQL &= ",Corporate_Price =" & Val(Dteds.Tables(0).Rows(n)("Corporate_Price"))
                X_SQL &= ",Drive_Through_Price =" & Val(Dteds.Tables(0).Rows(n)("Drive_Through_Price"))
                X_SQL &= ",Staff_Price =" & Val(Dteds.Tables(0).Rows(n)("Staff_Price"))
                If Dteds.Tables(0).Rows(n)("ACTIVE_INACTIVE").ToString.Trim = "False" Then
                    X_SQL &= ",ACTIVE_INACTIVE ='0'"
                Else
                    X_SQL &= ",ACTIVE_INACTIVE ='1'"
                End If
                X_SQL &= " WHERE ITEM_cD  = '" & Dteds.Tables(0).Rows(n)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                X_SQL &= " AND   LOC_CODE = '" & Dteds.Tables(0).Rows(n)("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                ExecuteSQL(X_SQL, X_Err_Str)
            End If
            ' ExecuteSQL reports failure through X_Err_Str rather than an exception, so this check
            ' decides whether to stop.
            If X_Err_Str.Trim <> "" Then
                X_Result = X_Err_Str
                Return False
            End If
        Next

        ' This is reached once every row has been saved without an error.
        X_Result = "SuccessFully Updated...........!"
        Return True


    End Function


    ''' <summary>
    ''' Returns the trimmed comp_tag of the first company row. It returns "" when no DataSet comes
    ''' back, when there are no rows, or when the value is null.
    ''' </summary>
    Public Function M_Proc_Get_Company_Tag_Think() As String
        Dim Dteds As New DataSet
        Dim X_SQL As String = ""
        Dim X_Err_Str As String = ""
        Dteds = GetDataSet("select comp_tag from FI_Company_MASTER", X_Err_Str, "", True)
        If Not Dteds Is Nothing Then
            If Dteds.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(Dteds.Tables(0).Rows(0)(0)) Then
                    Return Dteds.Tables(0).Rows(0)(0).ToString.Trim
                End If
            End If
        End If
        Return ""

    End Function

    ''' <summary>
    ''' Fills the ByRef outputs from the first row of the email settings table and returns True. On
    ''' a query error, an empty table or an exception, it leaves the message in X_Result_String,
    ''' returns False, and may leave some outputs already set.
    ''' </summary>
    Public Function M_Proc_Get_SMPT_Address_From_db(ByRef X_Email_ID As String, ByRef X_To_Email_ID As String, ByRef X_Email_ID_Ref As String, ByRef X_CC_Email_ID As String, ByRef X_BCC_Email_ID As String, ByRef X_SMPT_Address As String, ByRef X_Port_No As String, ByRef X_SSL As String, ByRef X_Result_String As String) As Boolean
        Dim X_SQL As String = ""
        Dim X_ERR_String As String = ""
        Dim Dteds As New DataSet
        Try

            X_SQL = "select * from FI_SmartReports_Email_Detail "
            Dteds = GetDataSet(X_SQL, X_ERR_String, "", True)
            If X_ERR_String.Trim <> "" Then
                X_Result_String = X_ERR_String
                Return False
            End If
            If Dteds.Tables(0).Rows.Count = 0 Then
                X_Result_String = "Please configure the email settings........!"
                Return False
            End If

            X_Email_ID = Dteds.Tables(0).Rows(0)("Email_ID").ToString.Trim
            X_Email_ID_Ref = Dteds.Tables(0).Rows(0)("Email_ID_Ref").ToString.Trim
            ' The stored reference value is kept encoded and is turned back into text by
            ' Decryption_Xml.
            X_Email_ID_Ref = Decryption_Xml(X_Email_ID_Ref)

            X_To_Email_ID = Dteds.Tables(0).Rows(0)("To_Email_ID").ToString.Trim
            X_CC_Email_ID = Dteds.Tables(0).Rows(0)("CC_Email_ID").ToString.Trim
            X_BCC_Email_ID = Dteds.Tables(0).Rows(0)("BCC_Email_ID").ToString.Trim
            X_SMPT_Address = Dteds.Tables(0).Rows(0)("SMPT_Address").ToString.Trim

            X_Port_No = Dteds.Tables(0).Rows(0)("Port_No").ToString.Trim
            ' SSL is returned untrimmed, unlike the other fields.
            X_SSL = Dteds.Tables(0).Rows(0)("SSL").ToString

        Catch Ex As Exception
            X_Result_String = Ex.Message.Trim
            Return False
        End Try

        ' The DataSet is disposed only on the success path.
        Dteds.Dispose()
        Return True

    End Function

    ''' <summary>
    ''' Reads the input as three-character groups and turns each group's number into one character
    ''' with Chr. For example, "065066" gives 65 and 66, so it returns "AB".
    ''' </summary>
    Public Function Decryption_Xml(ByVal X_Xml As String) As String
        Dim Loc_String As String = ""
        Dim Max_Length As Long = 0
        Max_Length = X_Xml.Trim.Length
        For n As Long = 1 To Max_Length Step 3
            ' Mid is 1-based, and a final group shorter than three characters is still converted
            ' as a number.
            Loc_String &= Chr(CInt(Mid(X_Xml, n, 3)))
        Next
        Return Loc_String
    End Function

    ''' <summary>
    ''' Checks connectivity and required fields, then builds and sends one HTML message with
    ''' optional CC, BCC and attachments. It returns True when sent; otherwise X_Result holds the
    ''' first validation message or the exception text.
    ''' </summary>
    Public Function M_Proc_Email_CHECK_SMPT_ADDRESS(ByVal SMTPServer As String, strSMTPPWD As String, ByVal strFrom As String, ByVal strTo As String, ByVal X_Port As String, ByVal X_SSL As Boolean, ByRef X_Str_CC As String, ByVal X_Str_BCC As String, ByVal X_SubjectX As String, ByVal X_Body_Message As String, ByVal X_File_With_Full_Path As String, ByRef X_Result As String) As Boolean
        Dim X_SQL As String = ""
        Dim X_Str_TO As String = ""
        ' Connectivity is checked first, so the other checks run only when the probe site can be
        ' reached.
        If M_Proc_CheckForInternetConnection() = False Then
            X_Result = "Please Check Internet Connection..........!"
            Return False
        End If

        Dim X_ARR_TO As Array

        Dim X_Body_Msg As String = String.Empty

        X_Body_Msg = ("Report Generated as on " + (Date.Now.ToString("dd-MMM-yyyy hh:mm:ss") + ".<br>Please refer system for details</p>")) & (X_Body_Msg & "")

        If SMTPServer.Trim = "" Then
            X_Result = "Please provide SMTP Address.......!"
            Return False
        End If
        If strSMTPPWD.Trim = "" Then
            X_Result = "Please provide SMTP Password.......!"
            Return False
        End If
        If strFrom.Trim = "" Then
            X_Result = "Please Provide From Email ID.......!"
            Return False
        End If
        If strTo.Trim = "" Then
            X_Result = "Please Provide TO Email ID.......!"
            Return False
        End If
        If X_Port.Trim = "" Then
            X_Result = "Please Provide PORT No .......!"
            Return False
        End If
        Dim objMessage As System.Net.Mail.MailMessage
        objMessage = New System.Net.Mail.MailMessage()
        objMessage.From = New System.Net.Mail.MailAddress(strFrom)

        ' Recipients are separated by semicolons, and each entry is trimmed before it is added;
        ' CC, BCC and attachment paths follow the same rule.
        X_ARR_TO = strTo.Split(";")

        Dim n As Short

        For n = 0 To UBound(X_ARR_TO)
            objMessage.[To].Add(X_ARR_TO(n).ToString.Trim)
        Next

        If X_Str_CC.Trim <> "" Then
            X_ARR_TO = X_Str_CC.Split(";")
            For n = 0 To UBound(X_ARR_TO)
                objMessage.CC.Add(X_ARR_TO(n).ToString.Trim)
            Next
        End If

        If X_Str_BCC.Trim <> "" Then
            X_ARR_TO = X_Str_BCC.Split(";")
            For n = 0 To UBound(X_ARR_TO)
                objMessage.Bcc.Add(X_ARR_TO(n).ToString.Trim)
            Next
        End If

        objMessage.From = New System.Net.Mail.MailAddress(strFrom)

        objMessage.[Subject] = ""
        ' Carriage returns and line feeds become spaces, which keeps a multi-line subject on one
        ' line.
        X_SubjectX = X_SubjectX.Replace(vbCr, " ").Replace(vbLf, " ")
        objMessage.[Subject] = X_SubjectX.ToString.Trim
        objMessage.IsBodyHtml = True
        ' The body is the caller's text as given, and it is shown as HTML.
        objMessage.Body = X_Body_Message

        If X_File_With_Full_Path.Trim <> "" Then
            X_ARR_TO = X_File_With_Full_Path.Split(";")
            For n = 0 To UBound(X_ARR_TO)
                Dim attachment As System.Net.Mail.Attachment
                ' Each path must point to a readable file when the Attachment is created.
                attachment = New System.Net.Mail.Attachment(X_ARR_TO(n).ToString.Trim)
                objMessage.Attachments.Add(attachment)
            Next
        End If


        Dim SMTPMail As System.Net.Mail.SmtpClient = Nothing

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            SMTPMail = New System.Net.Mail.SmtpClient(SMTPServer)
            ' CInt throws InvalidCastException on a non-numeric port, which the general handler
            ' reports through X_Result.
            SMTPMail.Port = CInt(X_Port)
            SMTPMail.EnableSsl = X_SSL
            ' The sender address doubles as the SMTP user name, with the given password.
            SMTPMail.Credentials = New System.Net.NetworkCredential(strFrom, strSMTPPWD)
            ' The timeout is in milliseconds, so the send may wait up to 50 seconds.
            SMTPMail.Timeout = 50000
            SMTPMail.Send(objMessage)

            X_SQL = X_SQL & vbCrLf & "@" & Now.ToString & "-->" & Chr(9) & "email Sent to {" & strTo & "}"

        Catch ex As System.Net.Mail.SmtpException
            ' SMTP failures are caught apart from other errors but are reported the same way
            ' through X_Result.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            M_Proc_Email_CHECK_SMPT_ADDRESS = False
            X_Result = ex.Message
            Return False
        Catch ex As Exception
            X_Result = ex.Message
            Return False
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' Finally runs on success and on every failure, so the client is always disposed.
            ' Disposing the message also releases its attachment file handles.
            If SMTPMail IsNot Nothing Then SMTPMail.Dispose()
            objMessage.Dispose()
        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default

        Return True

    End Function


    ''' <summary>
    ''' Treats the network as available when a read stream to a public site opens; any exception,
    ''' such as DNS or timeout, gives False.
    ''' </summary>
    Public Function M_Proc_CheckForInternetConnection() As Boolean
        Try
            Using client = New System.Net.WebClient()
                Using stream = client.OpenRead("http://www.google.com")

                    ' Returning inside the Using blocks still disposes the stream and the client.
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends the names of active food departments in name order and selects the first item. It
    ''' does not clear existing items, so calling it twice lists the names twice.
    ''' </summary>
    Public Sub Fill_Food_Dept(ByVal xCbo As ComboBox)
        Dim X_SQL As String = ""
        Dim X_ERR As String = ""
        Dim Dteds As New DataSet

        X_SQL = "select Food_Dept_Name from FI_Food_Dept where Status='Active' order by Food_Dept_Name "

        Dteds = GetDataSet(X_SQL, X_ERR, "", True)

        ' On a query error it shows the message in a dialog and leaves the combo box unchanged.
        If X_ERR.Trim <> "" Then
            Dim MsgBoxObj As New MsgBoxThinkSoft(M_MsgBox_Title, X_ERR, "", True)
            MsgBoxObj.ShowDialog()
            MsgBoxObj.Dispose()
            Exit Sub
        End If

        If Dteds.Tables(0).Rows.Count > 0 Then
            For n As Int16 = 0 To CShort(Dteds.Tables(0).Rows.Count - 1)
                xCbo.Items.Add(Dteds.Tables(0).Rows(n)(0).ToString.Trim)
            Next
        End If

        If xCbo.Items.Count > 0 Then
            xCbo.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Keeps only characters that IsNumeric accepts one at a time, so "AB12C3" becomes "123"; an
    ''' empty input returns "".
    ''' </summary>
    Public Function M_Proc_Remove_Non_Numeric_Charactor(ByVal X_Input_String As String) As String
        Dim X_String As String = ""

        For n As Integer = 1 To X_Input_String.Length
            If IsNumeric(Mid(X_Input_String, n, 1)) = True Then
                X_String &= Mid(X_Input_String, n, 1)
            End If
        Next
        Return X_String
    End Function

    ''' <summary>
    ''' Keeps Unicode letters and digits and drops spaces and punctuation, so "a-b 9" becomes "ab9".
    ''' </summary>
    Public Function M_Proc_Remove_Special_Charactor(ByVal X_Input_String As String) As String
        Dim X_String As String = ""

        For n As Integer = 1 To X_Input_String.Length
            If Char.IsLetterOrDigit(CChar(Mid(X_Input_String, n, 1))) = True Then
                X_String &= Mid(X_Input_String, n, 1)
            End If
        Next
        Return X_String
    End Function

    ''' <summary>
    ''' Turns word wrap on or off for every grid style and then resizes rows to fit. Redraw is
    ''' suspended during the change, and the prior Redraw state is restored in Finally even if
    ''' styling fails; exceptions are swallowed.
    ''' </summary>
    Public Sub UpdateWrapStatus(ByVal fg1 As C1.Win.C1FlexGrid.C1FlexGrid, ByVal PenableWrap As Boolean)

        Dim oOldState As Boolean = fg1.Redraw
        Try
            fg1.Redraw = False
            For Each cs As C1.Win.C1FlexGrid.CellStyle In fg1.Styles
                cs.WordWrap = PenableWrap
            Next

            fg1.AutoSizeRows()
        Catch ex As System.Exception
        Finally
            fg1.Redraw = oOldState
        End Try

    End Sub

    ''' <summary>
    ''' Returns the trimmed TAX_Country of the first company row. If there are no rows or an
    ''' exception occurs, it shows a dialog and returns "".
    ''' </summary>
    Public Function M_Get_TAX_Country_Think() As String

        Dim X_SQL As String = ""
        Dim X_Err As String = ""
        Dim X_Country As String = ""
        Dim Dteds As DataSet = New DataSet
        Try

            X_SQL = "select TAX_Country from FI_Company_MASTER"
            Dteds = GetDataSet(X_SQL, X_Err, "", True)
            If Dteds.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Record not found")
            End If

        Catch ex As Exception
            Dim MsgBoxObj As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            MsgBoxObj.ShowDialog()
            MsgBoxObj.Dispose()
            Return ""
        End Try

        X_Country = Dteds.Tables(0).Rows(0)(0).ToString.Trim
        Dteds.Dispose()
        Dteds = Nothing
        Return X_Country
    End Function

End Module
