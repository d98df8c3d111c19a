' Loads the single company-master row into the shared M_Company_Data fields and sets the current
' user's discount and sale-price flags. It also checks login credentials, writes log lines and
' tests transaction dates against the loaded accounting period. The rest translates location short
' names and codes, checks stock items, and finds allocation references and duplicate sale
' references. Most methods build SQL text with single quotes doubled and run it through GetDataSet
' or one of its current-session variants. Failures come back as return values, the
' M_User_Login_Status fields or Logevent entries, not as thrown exceptions.
' Check_Account_Period_Date relies on CompanyMast_Into_Memory having filled Tran_Fr_Dt and
' Tran_To_Dt first.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.IO

Partial Public Class Transactions


    ''' <summary>
    ''' Returns True only when exactly one company row was read and no exception occurred. Each Exit
    ''' Function path returns the Boolean default, False.
    ''' </summary>
    Public Function CompanyMast_Into_Memory() As Boolean
        Dim X_SqlStr As String = ""
        Dim X_Data_Set As New DataSet
        Dim X_Error_mes As String = ""
        'Company Data
        Try

            X_SqlStr = "SELECT * FROM COMPANY_MASTER_LOCAL  "

            X_Data_Set = Me.GetDataSet(X_SqlStr, X_Error_mes)
            ' When GetDataSet reports an error, login is marked failed and the message is logged
            ' before any row is read.
            If X_Error_mes.Trim <> "" Then
                M_User_Login_Status_Succeed = False
                M_User_Login_Status_Message = X_Error_mes.Trim
                Logevent("CompanyMast_Into_Memory", X_Error_mes)
                Exit Function
            End If

            ' Zero rows and more than one row each show a message box and return False, so every
            ' later line can index the first row directly.
            If X_Data_Set.Tables(0).Rows.Count = 0 Then
                MsgBox("Record for Company detail not found.......!", MsgBoxStyle.Information, M_MsgBox_Title)
                Exit Function

            ElseIf X_Data_Set.Tables(0).Rows.Count > 1 Then

                MsgBox("Two Records found .......!", MsgBoxStyle.Information, M_MsgBox_Title)
                Exit Function

            End If

            ' Each field is taken from the one row and trimmed. ToString turns a DBNull column
            ' into an empty string, so missing values become "" rather than failing.
            M_Company_Data.Add1 = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_ADD1").ToString.Trim
            M_Company_Data.Add2 = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_ADD2").ToString.Trim
            M_Company_Data.Add3 = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_ADD3").ToString.Trim
            M_Company_Data.Country = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("comp_country").ToString.Trim
            M_Company_Data.Curr_Code = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("Curr_Code").ToString.Trim
            M_Company_Data.Tag = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("Company_Tag").ToString.Trim
            M_Company_Data.Curr_Name = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("Curr_Name").ToString.Trim
            M_Company_Data.Email_No = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("comp_email").ToString.Trim
            M_Company_Data.name = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("comp_nAME").ToString.Trim
            M_Company_Data.Fax_No = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_FAXNO").ToString.Trim
            M_Company_Data.ph_no = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_PHONENO").ToString.Trim
            M_Company_Data.POB_No = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_POBOX_NO").ToString.Trim
            ' Tran_To_Dt gets " 23:59" appended, so Check_Account_Period_Date accepts any date
            ' that falls on the period's last day.
            M_Company_Data.Tran_Fr_Dt = Format(X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("From_Dt"), "dd-MMM-yyyy")
            M_Company_Data.Tran_To_Dt = Format(X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("To_Dt"), "dd-MMM-yyyy") & " 23:59"
            ' Formatting to text and converting back with CDate drops the time of day, leaving
            ' midnight on the same date.
            M_Company_Data.Help_Fr_Dt = CDate(Format(X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("HELP_FROM_DT"), "dd-MMM-yyyy"))
            M_Company_Data.Help_To_Dt = CDate(Format(X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("HELP_TO_DT"), "dd-MMM-yyyy"))
            ' COMP_CODE and Accounting_Yr are joined with no separator.
            M_Company_Data.Code_Year = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_CODE").ToString.Trim & X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("Accounting_Yr").ToString.Trim

            ' Without a PO box number, that part is left out so the heading does not start with a
            ' comma.
            If X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_POBOX_NO").ToString.Trim = "" Then
                M_Company_Data.Heading_String1 = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_ADD1").ToString.Trim & "," & X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_ADD2").ToString.Trim & "," & X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("comp_country").ToString.Trim
            Else
                M_Company_Data.Heading_String1 = X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_POBOX_NO").ToString.Trim & "," & X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_ADD1").ToString.Trim & "," & X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_ADD2").ToString.Trim & "," & X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("comp_country").ToString.Trim
            End If

            ' The phone, fax and email labels are always written, even when their values are
            ' empty.
            M_Company_Data.Heading_String2 = "Ph. : " & X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_PHONENO").ToString.Trim & ",Fax No." & X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("COMP_FAXNO").ToString.Trim & ",Email : " & X_Data_Set.Tables(0).AsEnumerable.ElementAtOrDefault(0).Item("comp_email").ToString.Trim
            M_Company_Data.Date_Format = "dd/MM/yyyy"
            ' The rights are looked up by M_IXBEVO_User_Name, which is a different variable from
            ' the M_User_Name used by Check_User_Login.
            X_SqlStr = "select Discount_PassWord_Required,Sale_Price_Right from usermast where user_name ='" & M_IXBEVO_User_Name.Replace("'", "''") & "'"
            X_Data_Set = Me.GetDataSet(X_SqlStr, X_Error_mes)
            ' Only the exact trimmed text "Yes" sets a flag to True. With no matching usermast
            ' row, a discount password is not required and the sale-price right is granted.
            If X_Data_Set.Tables(0).Rows.Count > 0 Then
                If X_Data_Set.Tables(0).Rows(0).Item("Discount_PassWord_Required").ToString.Trim = "Yes" Then
                    M_User_Discount_Password_Required = True
                Else
                    M_User_Discount_Password_Required = False
                End If
                If X_Data_Set.Tables(0).Rows(0).Item("Sale_Price_Right").ToString.Trim = "Yes" Then
                    M_User_Sale_Price_Right = True
                Else
                    M_User_Sale_Price_Right = False
                End If
            Else
                M_User_Discount_Password_Required = False
                M_User_Sale_Price_Right = True

            End If


        Catch ex As Exception
            ' Any exception is reported through the login status fields, and the method returns
            ' False.
            M_User_Login_Status_Message = ex.Message
            M_User_Login_Status_Succeed = False
            Return False
        End Try
        X_Data_Set.Dispose()
        Return True

    End Function


    ''' <summary>
    ''' Compares the supplied password with PASS_WORD from the first matching usermast row. Both
    ''' sides are trimmed and upper-cased, so case and surrounding spaces are ignored. The user name
    ''' SAPOSRetailOffice skips the lookup and returns True.
    ''' </summary>
    Private Function Check_User_Login() As Boolean

        Dim X_SqlStr As String = ""
        Dim X_Error_mes As String = ""
        Dim X_Data_Set As New DataSet

        If M_User_Name = "SAPOSRetailOffice" Then Return True
        X_SqlStr = "select * from usermast where user_name='" & M_User_Name.Trim.Replace("'", "''") & "' "
        Try
            X_Data_Set = Me.GetDataSet(X_SqlStr, X_Error_mes)

            If X_Data_Set.Tables(0).Rows.Count > 0 Then
                If M_User_PassWord.Trim.ToUpper <> X_Data_Set.Tables(0).Rows(0).Item("PASS_WORD").ToString.Trim.ToUpper Then
                    M_User_Login_Status_Message = "Invalid Password......!"
                    Return False
                Else
                    Return True
                End If
            Else
                ' An unknown user name gets a combined message that does not say which of name or
                ' password was wrong.
                M_User_Login_Status_Message = "Invalid User name  / Password......!"
                Return False
            End If
        Catch ex As Exception
            M_User_Login_Status_Message = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Appends one tab-separated line (timestamp, module, event) to log\&lt;AssemblyName&gt;.log
    ''' under the application folder, creating the folder first if it is missing. Returns at once
    ''' while gShouldLogEvent is False.
    ''' </summary>
    Public Sub Logevent(ByVal pModuleName As String, ByVal pEvent As String)
        Dim X_File_Name As String = ""
        If Not gShouldLogEvent Then Return
        X_File_Name = My.Application.Info.DirectoryPath & "\log\" & My.Application.Info.AssemblyName & ".log"
        Try
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath & "\log") Then _
            IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\log")
            Dim file As New System.IO.StreamWriter(My.Application.Info.DirectoryPath & "\log\" & My.Application.Info.AssemblyName & ".log", True)
            file.WriteLine(Now.ToString & vbTab & "Module : " & pModuleName & vbTab & pEvent)
            file.Close()
            file.Dispose()
        Catch ex As System.Exception
            ' After any file failure, file logging stays off for the rest of the run. This event
            ' is written instead as an error entry in the Windows Application event log under the
            ' assembly name.
            gShouldLogEvent = False
            Dim oEventLog As New EventLog("Application")
            EventLog.WriteEntry(My.Application.Info.AssemblyName, pEvent.Trim, EventLogEntryType.Error, 234, CType(99, Short))
            oEventLog.Close()
            oEventLog.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Strips the time from the date by formatting and re-parsing it, then compares it with the
    ''' loaded period bounds. Returns True when the date is inside the period; otherwise
    ''' X_Result_String is filled with the date and both bounds.
    ''' </summary>
    Public Function Check_Account_Period_Date(ByVal X_Dt_MM_DD_YY As DateTime, ByVal X_Traction As String, ByRef X_Result_String As String) As Boolean

        On Error GoTo L0
        If CDate(Format(X_Dt_MM_DD_YY, "dd-MMM-yyyy")) < CDate(M_Company_Data.Tran_Fr_Dt) Or _
        CDate(Format(X_Dt_MM_DD_YY, "dd-MMM-yyyy")) > CDate(M_Company_Data.Tran_To_Dt) Then
            X_Result_String = "Transaction date : " & Format(X_Dt_MM_DD_YY, "dd-MMM-yyyy") & "  is out Of current account year " & vbCrLf & vbCrLf & _
           "Accounting  valid date From : " & Format(CDate(M_Company_Data.Tran_Fr_Dt), "dd-MMM-yyyy") & " To : " & Format(CDate(M_Company_Data.Tran_To_Dt), "dd-MMM-yyyy")

            Return False
        End If
        Return True

' Any conversion error lands here and returns False. For example, CDate fails when the company
' dates are still empty because CompanyMast_Into_Memory has not run.
L0:
        X_Result_String = " From Module : Check_Account_Period_Date" & vbCrLf & Err.Description
        Return False
    End Function
    ''' <summary>
    ''' Returns the loc_code of the first row whose loc_sname matches, read through
    ''' GetDataSet_FROM_CURRENT_SESSION_NEW. A missing row gives "Not Available", and a thrown query
    ''' gives "Not Available " plus the exception text. Callers must test for that prefix, not for
    ''' an empty string.
    ''' </summary>
    Private Function M_Proc_LOC_SNAME_TO_LOC_CODE_CURRENT_SESSION(ByVal X_LOC_SNAME As String) As String
        Dim X_Result As String = ""
        Dim X_SQL_STRING As String = "select loc_code from loc_master where loc_sname='" & X_LOC_SNAME.Trim.Replace("'", "''") & "'"
        Dim X_Error_mes As String = ""
        Dim X_DATA_SET As New DataSet

        Try
            X_DATA_SET = Me.GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_STRING, X_Error_mes)
        Catch ex As Exception
            X_DATA_SET.Dispose()
            X_Result = "Not Available " & ex.Message & X_Error_mes
            Return X_Result
        End Try
        If X_DATA_SET.Tables(0).Rows.Count = 0 Then
            X_Result = "Not Available"
        Else
            X_Result = X_DATA_SET.Tables(0).Rows(0).Item(0).ToString.Trim
        End If

        X_DATA_SET.Dispose()

        Return X_Result

    End Function
    ''' <summary>
    ''' The reverse lookup, code to short name, with the same "Not Available" results. This one
    ''' reads through GetDataSet_FROM_CURRENT_SESSION, not the NEW variant.
    ''' </summary>
    Private Function M_Proc_LOC_CODE_TO_LOC_SNAME_CURRENT_SESSION(ByVal X_LOC_CODE As String) As String
        Dim X_Result As String = ""
        Dim X_SQL_STRING As String = "select loc_sname from loc_master where loc_code='" & X_LOC_CODE.Trim.Replace("'", "''") & "'"
        Dim X_Error_mes As String = ""
        Dim X_DATA_SET As New DataSet

        Try
            X_DATA_SET = Me.GetDataSet_FROM_CURRENT_SESSION(X_SQL_STRING, X_Error_mes)
        Catch ex As Exception
            X_DATA_SET.Dispose()
            X_Result = "Not Available " & ex.Message & X_Error_mes
            Return X_Result
        End Try
        If X_DATA_SET.Tables(0).Rows.Count = 0 Then
            X_Result = "Not Available"
        Else
            X_Result = X_DATA_SET.Tables(0).Rows(0).Item(0).ToString.Trim
        End If

        X_DATA_SET.Dispose()

        Return X_Result
    End Function
    ''' <summary>
    ''' Same lookup as the method above, but run through GetDataSet_FROM_CURRENT_SESSION_NEW.
    ''' </summary>
    Private Function M_Proc_LOC_CODE_TO_LOC_SNAME_CURRENT_SESSION_NEW(ByVal X_LOC_CODE As String) As String
        Dim X_Result As String = ""
        Dim X_SQL_STRING As String = "select loc_sname from loc_master where loc_code='" & X_LOC_CODE.Trim.Replace("'", "''") & "'"
        Dim X_Error_mes As String = ""
        Dim X_DATA_SET As New DataSet

        Try
            X_DATA_SET = Me.GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_STRING, X_Error_mes)
        Catch ex As Exception
            X_DATA_SET.Dispose()
            X_Result = "Not Available " & ex.Message & X_Error_mes
            Return X_Result
        End Try
        If X_DATA_SET.Tables(0).Rows.Count = 0 Then
            X_Result = "Not Available"
        Else
            X_Result = X_DATA_SET.Tables(0).Rows(0).Item(0).ToString.Trim
        End If

        X_DATA_SET.Dispose()

        Return X_Result
    End Function

    ''' <summary>
    ''' Returns True when tbl_stkitems holds the item at the location. A blank code is first
    ''' resolved from the location name. If that lookup returns "Not Available", that text is used
    ''' as the code, no row matches, and the result is False.
    ''' </summary>
    Private Function M_Proc_Check_Item_Cd_Loc_Code_tbl_stkitems_CURRENT_SESSION(ByVal X_Item_Cd As String, ByVal X_Loc_Code As String, ByVal X_Loc_Name As String) As Boolean
        Dim X_SQL_STRING As String = ""
        Dim X_Error_mes As String = ""
        Dim X_DATA_SET As New DataSet

        If X_Loc_Code.Trim = "" Then
            X_Loc_Code = M_Proc_LOC_SNAME_TO_LOC_CODE_CURRENT_SESSION(X_Loc_Name)
        End If
        X_SQL_STRING = "select item_cd from tbl_stkitems where item_cd='" & X_Item_Cd.Trim.Replace("'", "''") & "' and loc_code='" & X_Loc_Code.Trim.Replace("'", "''") & "'"
        Try
            X_DATA_SET = Me.GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_STRING, X_Error_mes)
            ' A reported query error is raised as an exception, so it is logged and the method
            ' returns False.
            If X_Error_mes.Trim <> "" Then
                Err.Raise(999, 999, X_Error_mes)
            End If
        Catch ex As Exception
            Logevent("M_Proc_Check_Item_Cd_Loc_Code_tbl_stkitems_CURRENT_SESSION", ex.Message)
            Return False
        End Try
        If X_DATA_SET.Tables(0).Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same short-name-to-code lookup and "Not Available" results as the current-session version,
    ''' but read through GetDataSet.
    ''' </summary>
    Public Function M_Proc_LOC_SNAME_TO_LOC_CODE(ByVal X_LOC_SNAME As String) As String
        Dim X_Result As String = ""
        Dim X_SQL_STRING As String = "select loc_code from loc_master where loc_sname='" & X_LOC_SNAME.Trim.Replace("'", "''") & "'"
        Dim X_Error_mes As String = ""
        Dim X_DATA_SET As New DataSet

        Try
            X_DATA_SET = Me.GetDataSet(X_SQL_STRING, X_Error_mes)
        Catch ex As Exception
            X_DATA_SET.Dispose()
            X_Result = "Not Available " & ex.Message & X_Error_mes
            Return X_Result
        End Try
        If X_DATA_SET.Tables(0).Rows.Count = 0 Then
            X_Result = "Not Available"
        Else
            X_Result = X_DATA_SET.Tables(0).Rows(0).Item(0).ToString.Trim
        End If

        X_DATA_SET.Dispose()

        Return X_Result

    End Function

    ''' <summary>
    ''' Lists the receipt refs allocated against bill X_Ref_No of type X_Bill_Tty_code, leaving out
    ''' the bill's own ref, in ref_no order. Each ref is followed by a comma, so rows R1 and R2 give
    ''' "R1,R2,", and no rows give "". On an exception, the message with the SQL is returned through
    ''' the same string.
    ''' </summary>
    Public Function M_Proc_Check_Allocation_Reference(ByVal X_Ref_No As String, ByVal X_Bill_Tty_code As String) As String

        Dim X_SqlStr As String = ""
        Dim X_Error_mes As String = ""
        Dim X_Data_Set As New DataSet
        Dim X_Result As String = ""

        X_SqlStr = "select ref_no,bill_ref_no,tty_code from ReceiptAllocation where "
        X_SqlStr = X_SqlStr & " Bill_Ref_No = '" & X_Ref_No.Trim.Replace("'", "''") & "'"
        X_SqlStr = X_SqlStr & " and ref_no <> '" & X_Ref_No.Trim.Replace("'", "''") & "'"
        X_SqlStr = X_SqlStr & " and Bill_TTYPE_CD='" & X_Bill_Tty_code.Trim.Replace("'", "''") & "' "
        X_SqlStr = X_SqlStr & " order by ref_no"
        Try
            X_Data_Set = Me.GetDataSet_FROM_CURRENT_SESSION_NEW(X_SqlStr, X_Error_mes)
            If X_Data_Set.Tables(0).Rows.Count > 0 Then
                For I As Short = 0 To X_Data_Set.Tables(0).Rows.Count - 1
                    X_Result = X_Result & X_Data_Set.Tables(0).Rows(I).Item("ref_no").ToString.Trim & ","
                Next I
            End If
        Catch ex As Exception
            Return "Module : Check_Allocation_Reference " & vbCrLf & vbCrLf & "Sql : " & X_SqlStr & vbCrLf & vbCrLf & "Error : " & ex.Message()
        End Try

        Return X_Result

    End Function


    ''' <summary>
    ''' Returns True when neither the DO reference nor the LPO reference is already on a giishead
    ''' sale. Each match appends its own warning to X_Result_String and makes the result False, so
    ''' both warnings can appear. An exception replaces the whole string with its message.
    ''' </summary>
    Public Function M_Proc_Sale_Transaction_PRE_CHECKING(ByVal X_OtherRef As String, ByRef X_BuyerPo_And_Date As String, ByRef X_Result_String As String) As Boolean
        Dim X_SqlStr As String = ""
        Dim X_Error_mes As String = ""
        Dim X_Data_Set As New DataSet
        Dim X_Error As Boolean = True
        Try
            ' M_MS_Access_Database picks which shared connection and command objects are opened
            ' here. The same flag later picks which ones are closed and disposed.
            If M_MS_Access_Database Then
                mOleDBCnn.ConnectionString = CStr(BuildSQLConnectionString())
                mOleDBCnn.Open()
                mOleDBCommand.Connection = mOleDBCnn
            Else
                mSqlCnn.ConnectionString = CStr(BuildSQLConnectionString_NEW())
                mSqlCnn.Open()
                mSqlCommand.Connection = mSqlCnn
            End If
            ' A blank reference skips its duplicate check entirely.
            If X_OtherRef.Trim <> "" Then

                X_SqlStr = "select ref_no from giishead where Other_Ref='" & X_OtherRef.Trim.Replace("'", "''") & "'"
                X_Data_Set = Me.GetDataSet_FROM_CURRENT_SESSION_NEW(X_SqlStr, X_Error_mes)
                If X_Error_mes.Trim <> "" Then
                    ' A reported query error is raised so the catch below stores it and the method
                    ' returns False.
                    Err.Raise(999, 999, X_Error_mes)
                End If
                If X_Data_Set.Tables(0).Rows.Count > 0 Then
                    X_Result_String = X_Result_String & "DO No : " & X_OtherRef.Trim & " already given at sale invoice no : " & X_Data_Set.Tables(0).Rows(0).Item("ref_no").ToString.Trim & vbCrLf & vbCrLf & "Do you want to continune......?" & vbCrLf
                    X_Error = False
                End If
            End If

            If X_BuyerPo_And_Date.Trim <> "" Then

                X_SqlStr = "select ref_no from giishead where BuyerPo_And_Date='" & X_BuyerPo_And_Date.Trim.Replace("'", "''") & "'"
                X_Data_Set = Me.GetDataSet_FROM_CURRENT_SESSION_NEW(X_SqlStr, X_Error_mes)
                If X_Error_mes.Trim <> "" Then
                    Err.Raise(999, 999, X_Error_mes)
                End If
                If X_Data_Set.Tables(0).Rows.Count > 0 Then
                    X_Result_String = X_Result_String & "LPO No : " & X_BuyerPo_And_Date.Trim & " already given at sale invoice no : " & X_Data_Set.Tables(0).Rows(0).Item("ref_no").ToString.Trim & vbCrLf & vbCrLf & "Do you want to continune......?" & vbCrLf
                    X_Error = False
                End If
            End If

        Catch ex As Exception
            X_Result_String = ex.Message
            X_Error = False
        End Try

        ' Runs after both the success path and the catch, so the connection opened above is closed
        ' on either outcome.
        If M_MS_Access_Database Then
            X_Data_Set.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            X_Data_Set.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If

        Return X_Error

    End Function

End Class
