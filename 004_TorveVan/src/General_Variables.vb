' Holds the point-of-sale program's shared state and a few helper routines. The state includes the
' station settings structure, OLE DB and SQL Server connection, command and transaction objects,
' and session, colour, font and second-screen values. The helpers run queries through
' Main.GetDataSet and Main.ExecuteSQL, and look up codes by name in the location and food
' department tables. They report failure in different ways: a message box, a ByRef result string,
' or a sentinel return value. Every field is Public in a Module, so any form can read or replace
' it, and a value set at login stays in force until something overwrites it.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports C1.Win.C1FlexGrid

Module General_Variables
    ''' <summary>
    ''' Combo source with two columns, code then short name, listing only non-group locations and
    ''' sorted by the full name.
    ''' </summary>
    Public Const M_Combo_String_Loc_master As String = "select loc_code,loc_sname from  loc_master where  GROUP_YN='N' order by loc_name"
    ''' <summary>
    ''' UNION ALL appends the rows of tbl_Combo_Parameter, renamed to the location column names so
    ''' both halves line up. The final ORDER BY sorts the combined result, so those rows are mixed
    ''' in by short name rather than kept at the top or bottom.
    ''' </summary>
    Public Const M_Combo_String_Loc_master_WITH_NA As String = "select loc_code,loc_sname from  loc_master where  GROUP_YN='N' UNION ALL SELECT para_code as [loc_code],para_name as [loc_sname] from tbl_Combo_Parameter order by loc_sname"

    Public XX_Change_Mode As String = ""
    Public XX_Item_Display_Required As Boolean = False
    Public MM_Authorize_Code_Take_From_Cashier_User As Boolean = True
    ''' <summary>
    ''' One station's settings, kept in M_FI_StationMaster. As a Structure it is a value type, so
    ''' assigning it to another variable copies every field, and changing the copy leaves the shared
    ''' value untouched.
    ''' </summary>
    Public Structure FI_StationMaster
        Public StationID As Short
        Public StationName As String
        Public ComputerName As String
        Public ReceiptPrinterType As String
        Public ReceiptPrinterName As String
        Public CashDrawerAttached As String
        Public ReportPrinterName As String
        Public BarPrinterName As String
        Public PoleDisplayCommPort As String
        Public PoleDisplayCommPort_Setting As String
        Public PoleDisplayWelcomeMessage1 As String
        Public PoleDisplayWelcomeMessage2 As String
        Public CallerIDCommPort As String
        Public BillPrinterName As String
        Public Counter_PrintCopy As Short
        Public Delivery_PrintCopy As Short
        Public Counter_PrintCopy_RECEIPT As Short
        Public Delivery_PrintCopy_RECEIPT As Short
        Public Dine_IN_PrintCopy_RECEIPT As Short
        Public Numbers_Of_Counter As Short
        Public BillPrintFormat As String
        Public ReceiptPrintFormat As String
        Public Port_No As Integer
        Public SERVER_IP As String
        Public SERVER_PORT As Integer
        Public StationType As String
        Public Send_Cashier_Closing As String
        Public Send_Item_Summary As String
        Public Send_Deleted_Items As String
        Public Send_Service_Summary As String
        Public Send_Consolidated_Summary As String
        Public PLU_ITEM_CD_START As Short
        Public PLU_ITEM_CD_LENGTH As Short
        Public PLU_AMOUNT_START As Short
        Public PLU_AMOUNT_LENGTH As Short
        Public PLU_WEIGHT_START As Short
        Public PLU_WEIGHT_LENGTH As Short
        Public PLU_RATE_START As Short
        Public PLU_RATE_LENGTH As Short
        Public Default_PassWord_Screen As String
        Public DineIN_LogOff As String
        Public KOT_DISPLAY_REQUIRED As String
        Public KOT_DISPLAY_REQUIRED_AT As String
        Public KOT_FOOD_ACCEPTANCE_REQUIRED As String
        Public MESS_MBR As Short
        Public MESS_RPB As Short
        Public StockDisplay_BO As String
        Public Additional_Billing_Printer_COUNTER As String
        Public Additional_Billing_Printer_DELIVERY As String
        Public ISRemote_User_CashierInOut_Required As Boolean
        Public Code_Req_With_Name As String
        Public WS_Auto_Com_Port As String
        Public WS_Auto_Received_String As String
        Public WS_Auto_Com_String As String
        Public WS_Brand_Name As String
        Public KOT_Monitor_Print_Req As String
        Public Tax_Option_Required As String
        Public Allow_1 As String
        Public Allow_2 As String
        Public Allow_3 As String
        Public Allow_4 As String
        Public Allow_5 As String
        Public Allow_6 As String
        Public Allow_7 As String
        Public Allow_8 As String
        Public Allow_9 As String
        Public Image_Email_1 As String
        Public Image_Email_2 As String
        Public Image_Email_3 As String
        Public Image_Email_4 As String
        Public Image_Email_5 As String
        Public Image_Email_6 As String
        Public Table_Group_Selection As String
        Public Bill_Details_Position As String
        Public KOT_Printing_Pending_Alert_Required As String
        Public Customer_Default_Blank_Screen As String
    End Structure

    ''' <summary>
    ''' Three action strings, held as a whole in M_Window_Action.
    ''' </summary>
    Public Structure Window_Actions
        Public ShutDown As String
        Public Restart As String
        Public LogOff As String
    End Structure
    ''' <summary>
    ''' Numbering starts at 1, so a Mode_Type that was never assigned, such as a fresh M_Mode_Type,
    ''' holds 0 and matches none of the named members.
    ''' </summary>
    Public Enum Mode_Type
        Dine_IN = 1
        Counter = 2
        Delivery = 3
        Corporate = 4
        Drive_Through = 5
        Staff = 6
    End Enum
    Public M_Proc_Print_KOT_01_Record_no As Integer
    ''' <summary>
    ''' Returns the trimmed text of one cell of a C1FlexGrid row, or an empty string when the cell
    ''' holds Nothing. Callers can therefore compare the result with "" without testing for null
    ''' first.
    ''' </summary>
    Public Function M_Proc_C1_Get_data_From_Cell(ByVal fg1 As Row, ByVal T_Col As Integer) As String

        If Not fg1.Item(T_Col) Is Nothing Then
            Return fg1.Item(T_Col).ToString.Trim
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Declared without a return type, so it returns Object holding True or False. It returns True
    ''' only when the bill header's IS_ReOpen value reads as exactly "1", and in that case it first
    ''' shows a blocking message. A query error shows the error text and returns False, as does a
    ''' missing header row, so callers continue as though the bill was not reopened.
    ''' </summary>
    Function IS_ReOpen_Bill(ByVal X_Ref_No As Long)

        Dim X_Sql_String As String = ""
        Dim X_Error_Message As String = ""
        Dim M_DataSet As New DataSet

        ' The reference number is a Long and is concatenated without quotes, so the WHERE clause
        ' compares numerically.
        X_Sql_String = "select IS_ReOpen from FI_GIISHEAD where ref_no = " & X_Ref_No
        M_DataSet = Main.GetDataSet(X_Sql_String, X_Error_Message, "", True)

        If X_Error_Message.Trim <> "" Then
            Dim MsgBox01 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
            MsgBox01.ShowDialog()
            MsgBox01.Dispose()
            Return False
        Else
            If M_DataSet.Tables(0).Rows.Count = 0 Then
                Return False
            Else
                ' The test is against the text "1". The column's value must therefore render as
                ' exactly that string through ToString to count as reopened.
                If M_DataSet.Tables(0).Rows(0).Item(0).ToString = "1" Then
                    Dim MsgBox01 As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry, One can not add/delete/return item after Re-open Bill", "", True, 0, True)
                    MsgBox01.ShowDialog()
                    MsgBox01.Dispose()
                    Return True
                Else
                    Return False
                End If
            End If
        End If


    End Function


    ''' <summary>
    ''' Checks an address by hand in stages. Each stage that fails jumps to ExitValidEmail with
    ''' bIsItValid still False, its default, so the result is False. Any ArgumentException raised by
    ''' the string functions also ends in False.
    ''' </summary>
    Public Function ValidEmail(ByVal strCheck As String) As Boolean

        Try
            Dim bIsItValid As Boolean

            ' Any double quote anywhere rejects the address.
            If InStr(1, strCheck, Chr(34), vbBinaryCompare) > 0 Then
                Return False
            End If

            If InStr(1, strCheck, "..") > 0 Then
                Return False
            End If

            Dim intChrCount As Integer
            Dim intFirstChrLoc As Integer

            If Len(strCheck) > Len("!#$%^&*()=+{}[]|\;:'/?>,< ") Then
                For intChrCount = 1 To Len("!#$%^&*()=+{}[]|\;:'/?>,< ")
                    If InStr(strCheck, Mid("!#$%^&*()=+{}[]|\;:'/?>,< ", intChrCount, 1)) > 0 Then
                        bIsItValid = False
                        GoTo ExitValidEmail
                    End If
                Next
            Else
                For intChrCount = 1 To Len(strCheck)
                    If InStr("!#$%^&*()=+{}[]|\;:'/?>,< ", Mid(strCheck, intChrCount, 1)) > 0 Then
                        bIsItValid = False
                        GoTo ExitValidEmail
                    End If
                Next
            End If

            'Does IT HAVE AN @ SYMBOL 

            If InStr(1, strCheck, "@") > 1 Then
                ' Reached only when the first "@" is at position 2 or later, so the local part
                ' before it has at least one character. "@c.d" fails here.
                If Len(Left(strCheck, InStr(1, strCheck, "@") - 1)) > 0 Then
                    bIsItValid = True
                Else
                    bIsItValid = False
                End If
            Else
                bIsItValid = False
            End If

            If bIsItValid = False Then GoTo ExitValidEmail

            strCheck = Right(strCheck, Len(strCheck) - (InStr(1, strCheck, "@")))
            If InStr(1, strCheck, "@") > 0 Then
                bIsItValid = False
                GoTo ExitValidEmail
            End If

            ' strTemp is the domain text after its first dot. For "mail.co.uk" the first dot is at
            ' 5 and strTemp is "co.uk". The test then requires that text to be non-empty and the
            ' dot not to be last, so "a@com." fails.
            Dim strTemp As String = Right(strCheck, Len(strCheck) - (InStr(1, strCheck, ".")))
            If Len(strTemp) > 0 And InStr(1, strCheck, ".") < Len(strCheck) Then
                ' Cuts the domain down to the part before its first dot. With "mail.co.uk" the
                ' length is 10-(5+1)=4, leaving "mail". For a domain with no dot, such as "com",
                ' InStr gives 0 and the length is 3-4, which is negative. Left then throws an
                ' ArgumentException, which the Catch turns into False.
                strCheck = Left(strCheck, Len(strCheck) - (Len(strTemp) + 1))
                'Does it have any more dots????
                Do Until InStr(1, strCheck, ".") <= 1
                    If Len(strCheck) >= InStr(1, strCheck, ".") Then
                        strCheck = Left(strCheck, Len(strCheck) - (InStr(1, strCheck, ".") - 1))
                    Else
                        bIsItValid = False
                        GoTo ExitValidEmail
                    End If
                Loop

                ' A domain starting with a dot, such as ".com", leaves an empty first part here
                ' and is rejected.
                If strCheck = "." Or Len(strCheck) = 0 Then
                    bIsItValid = False
                End If
            Else
                bIsItValid = False
            End If
ExitValidEmail:
            Return bIsItValid
        Catch ex As ArgumentException
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds every item's Image_Path from the files on disk. It first blanks the column for all
    ''' items, then sets it only for item codes that have a picture. Declared without a return type,
    ''' it returns True whenever it reaches the end, whatever the individual updates reported.
    ''' </summary>
    Public Function Update_Image_Path()

        Dim X_Sql_String As String = ""
        Dim X_Error_Message As String = ""
        Dim M_DataSet As New DataSet
        Dim M_Jpg_Image_File_Name As String = ""
        Dim M_jpeg_Image_File_Name As String = ""

        '------------Delete All image path
        X_Sql_String = "update fi_itmmast set Image_Path='' "
        ' The blanking must run first, so that items whose picture file was removed end up with an
        ' empty path instead of a stale one.
        Main.ExecuteSQL(X_Sql_String, X_Error_Message)
        '------------------------------------------

        X_Sql_String = "select item_cd from fi_itmmast "
        M_DataSet = Main.GetDataSet(X_Sql_String, X_Error_Message, "", True)
        If X_Error_Message.Trim = "" Then
            '-----------------start
            If M_DataSet.Tables(0).Rows.Count > 0 Then
                For i As Int16 = 0 To M_DataSet.Tables(0).Rows.Count - 1
                    ' Looks for <item code>.jpg and <item code>.jpeg under Pictures\Items in the
                    ' program folder. Both checks run, so when both files exist the .jpeg update
                    ' runs second and its path is the one kept.
                    M_Jpg_Image_File_Name = My.Application.Info.DirectoryPath & "\Pictures\Items\" & M_DataSet.Tables(0).Rows(i).Item("item_cd").ToString.Trim & ".jpg"
                    M_jpeg_Image_File_Name = My.Application.Info.DirectoryPath & "\Pictures\Items\" & M_DataSet.Tables(0).Rows(i).Item("item_cd").ToString.Trim & ".jpeg"
                    If System.IO.File.Exists(M_Jpg_Image_File_Name) Then
                        ' Removing the program folder prefix stores a path relative to it, such as
                        ' "\Pictures\Items\A01.jpg", so the value still works if the program is
                        ' installed elsewhere. Single quotes are doubled to keep the SQL literal
                        ' intact.
                        M_Jpg_Image_File_Name = M_Jpg_Image_File_Name.Replace(My.Application.Info.DirectoryPath, "")
                        X_Sql_String = "UPDATE FI_ITMMAST SET Image_Path ='" & Replace(M_Jpg_Image_File_Name, "'", "''") & "' WHERE ITEM_CD ='" & Replace(M_DataSet.Tables(0).Rows(i).Item("ITEM_CD").ToString.Trim, "'", "''") & "'"
                        Main.ExecuteSQL(X_Sql_String, X_Error_Message)
                    End If
                    If System.IO.File.Exists(M_jpeg_Image_File_Name) Then
                        M_jpeg_Image_File_Name = M_jpeg_Image_File_Name.Replace(My.Application.Info.DirectoryPath, "")
                        X_Sql_String = "UPDATE FI_ITMMAST SET Image_Path ='" & Replace(M_jpeg_Image_File_Name, "'", "''") & "' WHERE ITEM_CD ='" & Replace(M_DataSet.Tables(0).Rows(i).Item("ITEM_CD").ToString.Trim, "'", "''") & "'"
                        Main.ExecuteSQL(X_Sql_String, X_Error_Message)
                    End If
                Next
            End If
            '------------------------end
        End If
        Return True
    End Function
    ''' <summary>
    ''' Compares the given instance with the open forms by reference, not by type. A different
    ''' instance of the same form class that is open still gives False.
    ''' </summary>
    Public Function IsFormOpen(ByVal frm As Form) As Boolean
        If Application.OpenForms.OfType(Of Form).Contains(frm) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Looks up the code for a short name in LOC_MASTER. The first matching row wins, and "Not
    ''' Available" comes back when nothing matches, so callers must test for that text rather than
    ''' for an empty string. Quotes in the name are doubled before it goes into the query.
    ''' </summary>
    Public Function M_Proc_loc_master_loc_name_to_loc_code(ByVal Locationnm As String) As String

        Dim X_Sql_String As String = ""
        Dim X_Error_Message As String = ""
        Dim M_DataSet As DataSet
        Dim T_Item_cd As String = ""
        X_Sql_String = "select LOC_CODE from LOC_MASTER where LOC_SNAME = '" & Replace(Locationnm, "'", "''") & "'"
        M_DataSet = Main.GetDataSet(X_Sql_String, X_Error_Message, "", True)
        If M_DataSet.Tables(0).Rows.Count = 0 Then
            Return "Not Available"
        Else
            T_Item_cd = M_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim
            M_DataSet.Dispose()
            Return T_Item_cd
        End If


    End Function
    ''' <summary>
    ''' Returns -1 when no department has this name. Otherwise it returns the first match's code,
    ''' converted from its trimmed text to the Int16 result.
    ''' </summary>
    Public Function M_Proc_Fi_Food_Dept_Food_Dept_Name_TO_Food_dept_code(ByVal Food_Dept_Name As String) As Int16

        Dim X_Sql_String As String = ""
        Dim X_Error_Message As String = ""
        Dim M_DataSet As DataSet
        Dim T_Code As Integer = -1
        X_Sql_String = "select Food_dept_code from Fi_Food_Dept where Food_Dept_Name = '" & Replace(Food_Dept_Name, "'", "''") & "'"
        M_DataSet = Main.GetDataSet(X_Sql_String, X_Error_Message, "", True)
        If M_DataSet.Tables(0).Rows.Count = 0 Then
            Return T_Code
        Else
            T_Code = M_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim
            M_DataSet.Dispose()
            Return T_Code
        End If


    End Function
    ''' <summary>
    ''' Reads FI_LOC_MASTER rather than LOC_MASTER. Unlike the lookup above, it returns an empty
    ''' string when the short name is not found.
    ''' </summary>
    Public Function M_Proc_FI_LOC_MASTER_loc_sname_TO_loc_code(ByVal loc_sname As String) As String

        Dim X_Sql_String As String = ""
        Dim X_Error_Message As String = ""
        Dim M_DataSet As DataSet
        Dim T_Item_cd As String = ""
        X_Sql_String = "select loc_code from FI_LOC_MASTER where loc_sname = '" & Replace(loc_sname, "'", "''") & "'"
        M_DataSet = Main.GetDataSet(X_Sql_String, X_Error_Message, "", True)
        If M_DataSet.Tables(0).Rows.Count = 0 Then
            Return T_Item_cd
        Else
            T_Item_cd = M_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim
            M_DataSet.Dispose()
            Return T_Item_cd
        End If


    End Function

    ''' <summary>
    ''' Sends an HTML mail using a host, sender and port fixed in the code, with the password taken
    ''' from M_SMTP_Password. Checks run in order, and the first one that fails puts its message in
    ''' X_Result and returns False. A send failure puts the exception message in X_Result and
    ''' returns False. On success it returns True and leaves X_Result as it was, so callers should
    ''' only read X_Result after a False result.
    ''' </summary>
    Public Function M_Proc_Send_Email(ByVal strTo As String, ByVal X_Str_CC As String, ByVal X_Str_BCC As String, ByVal X_Subject As String, ByVal X_Body_Message As String, ByRef X_Result As String) As Boolean
        Dim X_ErrorMessage As String = ""
        Dim ToIDs As Array

        Dim myMessage As String = String.Empty
        myMessage = "Report Generated as on " + DateTime.Now.ToString("dd-MMM-yyyy hh:mm:ss") + ".<br>Please refer system for details</p>" + myMessage + ""

        Dim Str_Host As String = "mail.example"
        Dim str_Password As String = M_SMTP_Password
        Dim Str_Email As String = "reports@mail.example"
        ' The port is written as a number but held as a String so the blank check below can use
        ' Trim. It is converted back to an Integer when assigned to smtp.Port.
        Dim Str_PortNo As String = 587
        Dim X_SSL As Boolean = True


        If Str_Host.Trim = "" Then
            X_Result = "Please provide SMTP Address.......!"
            Return False
        End If
        ' With the host and sender fixed in the code, this password check and the recipient check
        ' are the ones that can actually fail, for example when POS.ini gave no SMTP password.
        If str_Password.Trim = "" Then
            X_Result = "Please provide SMTP Password.......!"
            Return False
        End If
        If Str_Email.Trim = "" Then
            X_Result = "Please Provide From Email ID.......!"
            Return False
        End If
        If strTo.Trim = "" Then
            X_Result = "Please Provide TO Email ID.......!"
            Return False
        End If
        If Str_PortNo.Trim = "" Then
            X_Result = "Please Provide PORT No .......!"
            Return False
        End If
        Try

            Using mailMessage As New MailMessage()
            mailMessage.From = New MailAddress(Str_Email)
            ToIDs = strTo.Split(";")
            For i As Int16 = 0 To UBound(ToIDs)
                mailMessage.To.Add(ToIDs(i).ToString.Trim)
            Next

            If X_Str_CC.Trim <> "" Then
                ToIDs = X_Str_CC.Split(";")
                For i As Int16 = 0 To UBound(ToIDs)
                    mailMessage.CC.Add(ToIDs(i).ToString.Trim)
                Next
            End If
            If X_Str_BCC.Trim <> "" Then
                ToIDs = X_Str_BCC.Split(";")
                For i As Int16 = 0 To UBound(ToIDs)
                    mailMessage.Bcc.Add(ToIDs(i).ToString.Trim)
                Next
            End If

            ' A fixed archive address is added to BCC on every send, on top of any BCC the caller
            ' passed.
            mailMessage.Bcc.Add("archive@mail.example")

            Dim D_name As String = ""
            ' The display name is filled in only when the sender address contains the fixed host's
            ' domain. The From address is then rebuilt so the name goes with it.
            If InStr(mailMessage.From.ToString.ToUpper, "MAIL.EXAMPLE") > 0 Then
                D_name = "Example Reports Email Utility"
            End If
            mailMessage.From = New MailAddress(Str_Email, D_name)

            mailMessage.Subject = X_Subject.Trim
            mailMessage.IsBodyHtml = True
            myMessage = "Testing Your Email ID And Password @ " & Format(Now, "dd-MMM-yyyy HH:mm:ss") & "    ...........!"
            ' The body is the caller's X_Body_Message, sent as HTML because IsBodyHtml is set.
            mailMessage.Body = X_Body_Message
            Using smtp As SmtpClient = New SmtpClient(Str_Host)
            smtp.Port = Str_PortNo
            smtp.EnableSsl = X_SSL
            smtp.Credentials = New System.Net.NetworkCredential(Str_Email, str_Password)
            ' SmtpClient.Timeout is in milliseconds, so a send may wait 50 seconds before
            ' throwing.
            smtp.Timeout = 50000
            smtp.Send(mailMessage)
            End Using

            X_ErrorMessage = X_ErrorMessage & vbCrLf & "@" & Now.ToString & "-->" & vbTab & "email Sent to {" & strTo & "}"

            mailMessage.Dispose()
            End Using

        Catch ex As SmtpException
            X_Result = ex.Message
            Return False
        Catch ex2 As Exception
            X_Result = ex2.Message
            Return False
        End Try
        Return True
    End Function
    '==============================Login=================================
    Public gOleDBDataReader As OleDbDataReader
    ''' <summary>
    ''' A single module-wide connection and command per provider, created when the module is first
    ''' used. Every caller shares them along with their reader and transaction, so overlapping use
    ''' from two places shares one open connection.
    ''' </summary>
    Public gOleDBCnn As New OleDbConnection
    Public gOleDBCommand As New OleDbCommand
    Public gOleDBDataAdapter As OleDbDataAdapter
    Public gOleDBTransaction As OleDbTransaction
    Public gSQLDataReader As SqlDataReader
    Public gSQLCnn As New SqlConnection
    Public gSQLCommand As New SqlCommand
    Public gSQLDataAdapter As SqlDataAdapter
    Public gSQLTransaction As SqlTransaction
    Public gKotOleDBDataReader As OleDbDataReader
    ''' <summary>
    ''' A separate OLE DB connection, command, reader and transaction set, independent of the main
    ''' gOleDB objects, so work on it does not disturb the main connection.
    ''' </summary>
    Public gKotOleDBCnn As New OleDbConnection
    Public gKotOleDBCommand As New OleDbCommand
    Public gKotOleDBDataAdapter As OleDbDataAdapter
    Public gKotOleDBTransaction As OleDbTransaction

    Public gTCPListner As System.Net.Sockets.TcpListener
    Public gRequestID As Long
    ''' <summary>
    ''' ASCII control characters STX (hex 02) and ETX (hex 03).
    ''' </summary>
    Public gSocketStart As String = Chr(&H2)
    Public gSocketEnd As String = Chr(&H3)
    Public gListening As Boolean = False
    ''' <summary>
    ''' Time limit in seconds, held as a Short.
    ''' </summary>
    Public gSocketTimeOutInSeconds As Short = 30
    Public gShouldLogEvent As Boolean = True
    Public M_Port As Long
    Public M_Cashier_Name As String
    Public M_User_Name As String
    Public M_Cashier_ID As Int16
    Public M_Record_ID_FI_Cashier_IN_OUT_Log As Int16
    Public M_Cashier_IN_Datetime As DateTime
    Public M_Cashier_IN_DateOnly As Date
    Public M_User_ID As Int16
    Public M_User_Rate_Display As Boolean
    Public M_User_First_Name As String
    Public M_User_Job_Tile_Name As String
    Public M_ComputerName As String
    Public M_Computer_User_Name As String
    Public M_Computer_IP As String
    Public M_MAC_ADDRESS As String
    Public M_Pass_Crystal_Parameter_Name() As String
    Public M_Pass_Crystal_Parameter_Value() As String

    '=========================Function=================================

    Public M_MS_Access_Database As Boolean
    Public M_MS_Sql_Database As Boolean
    Public M_DB_TYPE As String
    Public M_IMEI_REQUIRED As Boolean = False
    Public M_Oracal_Database As Boolean
    Public M_Dt_S As String
    Public M_Product_Serial_Number As String
    Public M_Product_Serial_Number_ALL() As String

    Public M_Product_Serial_Max_Limit As Int16 = 750
    Public M_Product_Serial_Counting_Login As Int16
    Public M_POS_CLIENT_SERVER As String
    Public M_License_Numeric As Integer
    Public M_License_Hex As String
    Public M_POS_ONLINE_WITH_IXBEVO As Boolean = False
    Public M_IXBEVO_Main_DB_Path_For_access As String
    Public M_IXBEVO_DB_Path_For_access As String
    Public M_IXBEVO_DB_Path_For_access_IXBEVO_PAID As String
    Public M_IXBEVO_SQL_SERVER_NAME As String
    Public M_IXBEVO_SQL_DB_NAME As String
    Public M_IXBEVO_SQL_USER As String
    Public M_IXBEVO_SQL_PASSWORD As String
    Public M_IXBEVO_SQL_ENTRY_SERVER_NAME_EVVOTIA As String
    Public M_IXBEVO_SQL_ENTRY_SERVER_EVVOTIA_USER As String = "reportuser"
    Public M_IXBEVO_SQL_ENTRY_SERVER_EVVOTIA_PWD As String
    Public M_IXBEVO_SQL_MAIN_DB_NAME As String
    Public M_User_PassWord As String
    Public M_User_Login_Date_Time As DateTime
    Public M_Sql_String As String
    Public M_Frm_CrViewer_SQl As String
    Public M_Frm_CrViewer_Report_Name As String
    Public M_Report_Path As String
    Public M_Screen_Height As Double
    Public M_Screen_Width As Double
    Public m_Company_Starting_Date_MMDDYYYY As DateTimePicker
    Public M_Comp_From_Dt As Date
    Public M_Selected_Company_Code As String
    Public M_Selected_Company_Year As String

    Private xx As String
    Public M_FirstItem_Desc_Help As Boolean
    Public M_Item_Help_Parameter_Stk_In_Packing_Unit As String
    Public M_Pass_String As String
    Public M_Pass_String_CallerIDNumber As String
    Public M_Pass_Created_New_x_CallerIDNumber As Long


    Public M_Color_For_DataGridView_Header_Fore As Color
    Public M_Color_For_DataGridView_Header_Back As Color
    Public M_Color_For_DataGridView_Header_Selection_Fore As Color
    Public M_Color_For_DataGridView_Header_Selection_Back As Color
    Public M_Color_For_DataGridView_Fore As Color
    Public M_Color_For_DataGridView_Back As Color
    Public M_Color_For_DataGridView_DefaultCellStyle_SelectionBackColor As Color
    Public M_Color_For_DataGridView_DefaultCellStyle_SelectionForeColor As Color

    Public gSQLDataReader_EVVOTIA As SqlDataReader
    ''' <summary>
    ''' A third SQL Server set, separate from gSQLCnn, so queries against another server do not
    ''' disturb the main connection.
    ''' </summary>
    Public gSQLCnn_EVVOTIA As New SqlConnection
    Public gSQLCommand_EVVOTIA As New SqlCommand
    Public gSQLDataAdapter_EVVOTIA As SqlDataAdapter
    Public gSQLTransaction_EVVOTIA As SqlTransaction


    '================== PUBLIC VARIABLES/STRUCTURES/ENUMS ==========================

    Public M_FI_StationMaster As FI_StationMaster
    Public M_Email_ID As String
    Public M_Email_ID_Ref As String

    Public M_To_Email_ID As String
    Public M_To_CC_Email_ID As String
    Public M_To_BCC_Email_ID As String
    Public M_SMPT_Address As String
    Public M_Email_Port_No As String
    Public M_Email_SSL As Boolean
    Public M_IXBEVO_User_Name As String
    Public M_IXBEVO_User_Password As String

    Public M_Mode_Type As Mode_Type
    Public M_Mode_Code_Link As Short
    Public M_Mode_Code_Link_Status As Boolean = False 'if false no mode, true mode
    Public M_Mode_Name_Link As String

    Public M_Table_Empty_Color As System.Drawing.Color
    Public M_Table_Occupied_Color As System.Drawing.Color
    Public M_Table_About_to_Empty_Color As System.Drawing.Color
    Public M_Receipt_Printing_Item_Code_Required As Boolean = False
    Public M_KOT_Printer_Available_Message As Short = 0
    '=============================================================================  

    '------------------------ Default Required Values ----------------------------

    Public M_Log2File As String = "Y"
    Public M_Cashier_IN_Return_Amount_Screen As Boolean = False
    Public M_Color_Form_Back As System.Drawing.Color = Color.Black
    Public M_Authorise_Code As String = ""
    Public M_Application_Number As String = "App001"
    Public M_Connection_Time_Out As Int16 = 600 '10 MIN
    Public M_Type_Of_DataBase As String = ""
    Public M_ACCESS_Password As String = "<ACCESS_DB_PASSWORD>"
    Public M_SQL_User As String = "sa"
    ''' <summary>
    ''' These Font objects are created once when the module loads and handed out as shared
    ''' instances. A form that disposes one leaves every other user of it with a disposed font.
    ''' </summary>
    Public M_IXBEVO_FONT_COMBO_001 As Font = New Font("Arial", 9, FontStyle.Bold)
    Public M_IXBEVO_FONT_LABEL_001 As Font = New Font("Arial", 9, FontStyle.Bold)
    Public M_IXBEVO_FONT_BUTTON_001 As Font = New Font("Arial", 9, FontStyle.Bold)
    Public M_IXBEVO_FONT_BUTTON_002 As Font = New Font("Arial", 8, FontStyle.Regular)
    Public M_IXBEVO_FONT_CHECK_BOX_001 As Font = New Font("Arial", 9, FontStyle.Bold)

    Public M_IXBEVO_FONT_LABEL_FORM_TITLE As Font = New Font("Arial", 9, FontStyle.Bold)
    Public M_IXBEVO_COLOR_BACK_LABEL_FORM_TITLE As System.Drawing.Color = Color.Black
    Public M_IXBEVO_COLOR_FORE_LABEL_FORM_TITLE As System.Drawing.Color = Color.Yellow
    Public M_IXBEVO_COLOR_COMBO_BACK As System.Drawing.Color = Color.LightCyan

    Public M_IXBEVO_FONT_Gridview_Cell_001 As Font = New Font("Arial", 9, FontStyle.Bold)
    ''' <summary>
    ''' A single ToolTip instance shared by every form that uses it.
    ''' </summary>
    Public M_IXBEVO_TOOLTIP As ToolTip = New ToolTip
    Public M_IXBEVO_IS_REGISTERED As Boolean = False
    '=============================================================================

    ' The SQL login password, from POS.ini's SQL Default Password; a policy named by SQL Password replaces it.
    Public M_SQL_Password As String = ""
    ' Codes that guard the back office's changes, read from POS.ini by SystemCfg.
    Public M_Location_Code_Password As String
    Public M_Delete_Transactions_And_Masters_Code As String
    Public M_Delete_Masters_Code As String
    Public M_Delete_Transactions_Code As String
    ' The password of the reports mail account of M_Proc_Send_Email, from POS.ini.
    Public M_SMTP_Password As String = ""
    Public M_Format_Style_Group_Digit As String = ""
    ''' <summary>
    ''' Caption for message boxes, used for example by IS_ReOpen_Bill's dialogs.
    ''' </summary>
    Public M_MsgBox_Title As String = "IXBEVO-POS-Hospitality"


    ''' <summary>
    ''' A .NET custom format string with the day first, then month, then the four-digit year.
    ''' </summary>
    Public M_Date_Format As String = "dd/MM/yyyy"
    '-----------------------Resolution Width*Height
    Public M_Form_Ratio_Height As Double = 1
    Public M_Form_Ratio_Width As Double = 1
    Public M_Form_Ratio_Font_Size As Single = 1


    Public M_Window_Action As Window_Actions
    Public M_Font_For_DataGridView_Header As Font = New Font("Arial", 11, FontStyle.Bold)

    Public M_Company_Data As Company_Data

    Public M_Second_Monitor_Available As Boolean = False
    Public M_Second_Screen_Number As Integer = 0
    Public M_SLIDEELAPSETIME As Integer = 10
    Public M_RESTARTTIME As Integer = 10
    Public M_Qty_Screen_Required As Boolean = False
    ''' <summary>
    ''' A grid created when the module loads and kept for the program's lifetime, together with the
    ''' label texts and totals that follow.
    ''' </summary>
    Public M_Frm_Second_Screen_F1 As New C1.Win.C1FlexGrid.C1FlexGrid
    Public M_Frm_Second_Screen_lbl_bill_no As String = ""
    Public M_Frm_Second_Screen_lbl_Bill_Date As String = ""
    Public M_Frm_Second_Screen_lbl_pax As String = ""
    Public M_Frm_Second_Screen_lbl_tables As String = ""
    Public M_Frm_Second_Screen_lbl_Gross_Value As Double = 0
    Public M_Frm_Second_Screen_lbl_Discount_Value As Double = 0
    Public M_Frm_Second_Screen_lbl_Net_Value As Double = 0
    Public M_Counter_Logut As Boolean = False
    Public M_Dine_Logut As Boolean = False
    Public M_Delivery_Logut As Boolean = False
    Public M_Staff_Logut As Boolean = False
    Public M_DriveThrough_Logout As Boolean = False
    Public M_Second_Screen_Timer_Advertiemsemt As Integer = 30
    ''' <summary>
    ''' Held as text with three decimals rather than as a number.
    ''' </summary>
    Public M_Pass_Weighing_Scale_Weight As String = "0.000"
    Public M_Weighing_Scale_Communication As Boolean = False
    Public M_Font_For_DataGridView_Cell As Font = New Font("Arial", 8, FontStyle.Bold)


    Public M_Settle_By_Cash_Button As Boolean = False
    Public M_Settle_By_Cash_Button_NEW_TABLE_SELECTED As String = ""
    Public XXX_SqlServer_ServerName As String = ""
    Public XXX_SqlServer_ServerInstanceName As String = ""
    Public XXX_SqlServer_Instance As String = ""
    Public XXX_SqlServer_Edition As String = ""
    Public XXX_SqlServer_ProductVersion As String = ""
    Public XXX_SqlServer_net_transport As String = ""
    Public XXX_SqlServer_protocol_type As String = ""
    Public XXX_SqlServer_auth_type_window_or_SqlLogIn As String = ""
    Public XXX_SqlServer_net_address As String = ""
    Public XXX_SqlServer_tcp_port As String = ""
    Public XXX_client_public_net_ip As String = ""
    Public XXX_Is_Cloud_Restaurant_Sofware As Boolean = False
    Public XXX_Cloud_EmailID As String = ""
    Public XXX_Cloud_ExpiryDate As String = ""
    Public XXX_Cloud_Is_Report_Required As Boolean = False
    Public XXX_Cloud_Is_Inventory_Required As Boolean = False
    ''' <summary>
    ''' The form instance is constructed during module initialization, which runs on first access to
    ''' any member of this module and on whichever thread makes that access.
    ''' </summary>
    Public M_Frm_Key_Board_INPUT As Frm_Key_Board_INPUT = New Frm_Key_Board_INPUT("", "", Nothing, False, "")
    Public M_POS_Updated_Version_DateTime As DateTime = CDate("07-February-2024 01:00 PM")
    Public MM_Cash_Settle_Request As Boolean = False
    Public M_IXBEVO_SQL_SERVER_NAME_CLOUD As String = ""
    Public M_IXBEVO_SQL_DB_NAME_CLOUD As String = ""
    Public M_IXBEVO_SQL_USER_CLOUD As String = ""
    Public M_IXBEVO_SQL_PASSWORD_CLOUD As String = ""
    Public FRM_FI_KOT_MONITOR_LOG_Screen_Location_No As Short = 0
    Public M_Print_Open_CashDrawer_String_To_Print As String = ""
    Public MM_Mobile_No As String = ""
    Public MM_Mobile_Message As String = ""


End Module
