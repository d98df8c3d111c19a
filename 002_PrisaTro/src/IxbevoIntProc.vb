' Keeps license numbers in a SQL Server database and moves each license through its life:
' Generate_Licenses adds unused rows to Available_Licenses, registerLicense binds one to a
' customer and email in Used_License_Against_Customers and sets its expiry, issueTokenWhenLogin
' validates through is_Registered_And_Valid_Client and replaces the license's row in Issued_Token,
' and UnRegisterLicense archives the registration into UnRegisterLicense and frees the license.
' Every query is a SQL string, with quoted inputs escaped by SqlText, run through the inherited
' GetDataSet_FromThis or ExecuteSQL_FromThis, which report failure in a ByRef error string instead
' of throwing. Methods answer with a Boolean and put the reason in a ByRef message. License dates
' use the server's getdate() rather than the local clock. M_Proc_Send_Email separately sends HTML
' mail over SMTP.
Imports Newtonsoft.Json
Imports DormeFenLib001

''' <summary>
''' All database access goes through the base class: GetDataSet_FromThis returns rows as a DataSet
''' and ExecuteSQL_FromThis returns none, and both leave a non-empty error string when they fail.
''' </summary>
Public Class IxbevoIntProc : Inherits SqlConnectionUtilities
    Sub New()
        ' Every instance is built with the same fixed server, login and database, with the last
        ' argument left empty, so all methods share one database.
        MyBase.New("203.0.113.10", "report_user", "<SQL_PASSWORD>", "Report_DB_Entry", "")


    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' literal in the concatenated
    ''' SQL, e.g. O'Neil becomes O''Neil. Nothing comes back as Nothing, which concatenates as an
    ''' empty string. Dates and numbers generated by this class are concatenated without it because
    ''' they contain no quotes.
    ''' </summary>
    Private Shared Function SqlText(ByVal X_Value As String) As String
        If X_Value Is Nothing Then Return X_Value
        Return X_Value.Replace("'", "''")
    End Function

#Region "NO Key Table creation and pre definitions"
    ''' <summary>
    ''' Returns True only when the number exists in Available_Licenses, is registered to this exact
    ''' email in Used_License_Against_Customers, and server time has not passed its Exp_Date. On any
    ''' False, X_ErrorMsg carries the reason. X_Display_ExpiryDate starts as "Yes" and is replaced
    ''' by the stored value once the row is read, so an early failure leaves it "Yes".
    ''' </summary>
    Public Function is_Registered_And_Valid_Client(ByVal X_User_Email_Id As String, ByVal X_Lic_No As String, ByRef X_Display_ExpiryDate As String, ByRef X_ErrorMsg As String) As Boolean
        'NOTE!!! Even if Display_ExpiryDate is No then EXP_DATE WILLL BE VALIDATED
        Dim Ic_gs As New DataSet
        Dim SQLCMD_Str As String = ""
        Dim SQL_Terminate_Err As String = ""
        X_ErrorMsg = ""
        X_Display_ExpiryDate = "Yes"

        ' Uses Or rather than OrElse, so both Trim calls always run. Nothing for either argument
        ' raises NullReferenceException instead of returning False.
        If X_Lic_No.Trim = "" Or X_User_Email_Id.Trim = "" Then
            X_ErrorMsg = "Sorry Please ensure to pass Lic no OR user id "
            Return False
        End If

        ' The existence check runs before the email check, so an unknown number reports the
        ' wrong-number message rather than the not-registered one.
        If _isLicenseAvailable_From_Available_Licenses(X_Lic_No, SQL_Terminate_Err) = False Then
            X_ErrorMsg = SQL_Terminate_Err
            Return False
        End If

        If _isLicense_Registered_Against_License(X_Lic_No, X_User_Email_Id, SQL_Terminate_Err) = False Then
            X_ErrorMsg = SQL_Terminate_Err
            Return False
        End If

        Dim X_tot_licesnses As Int16 = 0

        SQLCMD_Str = "select Exp_Date,Display_ExpiryDate from Available_Licenses where Lic_No='" & SqlText(X_Lic_No) & "'"
        Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            X_ErrorMsg = "Error No 002" & SQL_Terminate_Err
            Return False
        Else
            X_tot_licesnses = Ic_gs.Tables(0).Rows.Count
            If X_tot_licesnses = 0 Then
                Ic_gs.Dispose()
                X_ErrorMsg = "Sorry License not available......!"
                Return False
            Else
                X_Display_ExpiryDate = Ic_gs.Tables(0).Rows(0).Item("Display_ExpiryDate").ToString.Trim

                ' Both dates are formatted with the same minute-level pattern and parsed back with
                ' CDate, so seconds are dropped before comparing. An expiry of 10:30 AM still
                ' passes at 10:30:59 AM server time.
                Dim myDate As String = Format(Ic_gs.Tables(0).Rows(0).Item("Exp_Date"), "dd-MMM-yyyy hh:mm tt")
                SQLCMD_Str = "select getdate()"
                Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
                Dim X_CURR_DT_DDMMMYYYY As String = Format(Ic_gs.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy hh:mm tt")
                Ic_gs.Dispose()

                ' The comparison is strictly greater, so the license stays valid through its
                ' expiry minute and fails from the next one.
                If CDate(X_CURR_DT_DDMMMYYYY) > CDate(myDate) Then
                    X_ErrorMsg = "Sorry License Expired......!"
                    Return False
                End If
            End If

        End If
        Return True
    End Function
    ''' <summary>
    ''' Binds an unused license to a customer. It rejects the number when it is already in
    ''' Used_License_Against_Customers, absent from Available_Licenses, or listed in
    ''' UnRegisterLicense. Otherwise it inserts the customer row and marks the license utilized with
    ''' a fresh expiry. Unlike the other methods, success leaves a success text in x_ErrorMsg, so
    ''' callers must test the return value rather than an empty message.
    ''' </summary>
    Public Function registerLicense(ByVal X_Lic_No As String, ByVal X_User_Email_Id As String, ByVal X_Cust_Batch_ID As String, ByVal X_Cust_Mac_ID As String, ByVal X_Cust_Name As String, ByVal X_Cust_Address As String, ByVal X_Cust_City As String _
                                    , ByVal X_Cust_Country As String, ByVal X_Cust_Phone_No As String, ByVal X_Cust_Email_Id As String _
                                    , ByVal X_Cust_Mobile_no As String, ByVal X_Cust_Contact_Person_Name As String, ByRef x_ErrorMsg As String) As Boolean

        Dim SQLCMD_Str As String = ""
        Dim SQL_Terminate_Err As String = ""
        Dim Ic_gs As New DataSet
        x_ErrorMsg = ""

        ' Only the license number is checked for blanks. The other customer fields are written as
        ' given, and Nothing values concatenate as empty strings.
        If X_Lic_No.Trim = "" Then
            x_ErrorMsg = "Please provide License no"
            Return False
        End If

        ' A license may be held by one customer at a time, so a row here means it is already
        ' taken.
        SQLCMD_Str = "select lic_no from Used_License_Against_Customers where lic_no='" & SqlText(X_Lic_No) & "'"
        Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            x_ErrorMsg = SQL_Terminate_Err
            Return False
        End If

        If Ic_gs.Tables(0).Rows.Count > 0 Then
            Ic_gs.Dispose()
            x_ErrorMsg = "License Number is already issued/registerd....!"
            Return False
        End If

        SQLCMD_Str = "select lic_no from Available_Licenses where lic_no='" & SqlText(X_Lic_No) & "'"
        Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            x_ErrorMsg = SQL_Terminate_Err
            Return False
        Else
            If Ic_gs.Tables(0).Rows.Count = 0 Then
                Ic_gs.Dispose()
                x_ErrorMsg = "Sorry......,  License Number is wrong ....!"
                Return False
            End If
        End If

        Dim X_REG_DT_DDMMMYYYY As String = ""
        SQLCMD_Str = "select getdate()"
        Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            x_ErrorMsg = SQL_Terminate_Err
            Return False
        Else
            ' Registration time is the server time, formatted to the minute with a yyyy-MMM-dd
            ' pattern and written as a quoted literal into Reg_date.
            X_REG_DT_DDMMMYYYY = Format(Ic_gs.Tables(0).Rows(0).Item(0), "yyyy-MMM-dd hh:mm tt")
        End If

        ' --get server date
        Dim X_CURR_DT_DDMMMYYYY As String = ""
        Dim X_EXP_DT_DDMMMYYYY As String = ""
        Ic_gs = GetDataSet_FromThis("select getdate()", SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            x_ErrorMsg = SQL_Terminate_Err
            Return False
        Else
            X_CURR_DT_DDMMMYYYY = Format(Ic_gs.Tables(0).Rows(0).Item(0), "yyyy-MMM-dd hh:mm tt")
            ' The last four characters of the number carry its day count, as Generate_Licenses
            ' appends them. For ...-0030, Val gives 30 and the expiry becomes server time plus 30
            ' days. This replaces the Exp_Date written at generation, so validity counts from
            ' registration. A non-numeric suffix gives 0 days, putting the expiry at registration
            ' time.
            Dim X_Days As Int16 = Val(Right(X_Lic_No, 4))
            X_EXP_DT_DDMMMYYYY = Format(DateAdd(DateInterval.Day, X_Days, CDate(X_CURR_DT_DDMMMYYYY)), "yyyy-MMM-dd hh:mm tt")
        End If

        ' A license that was ever unregistered has a row in UnRegisterLicense and cannot be
        ' registered again.
        SQLCMD_Str = "select top 1 lic_no from UnRegisterLicense where lic_no='" & SqlText(X_Lic_No) & "'"
        Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            x_ErrorMsg = SQL_Terminate_Err
            Return False

        Else
            ' x_ErrorMsg is still empty on every path that reaches here, so the row count alone
            ' decides.
            If x_ErrorMsg.Trim = "" Then
                If Ic_gs.Tables(0).Rows.Count > 0 Then
                    x_ErrorMsg = "Please use new license as this license is used and un-registered.........!"
                    Return False
                End If
            End If
        End If

        ' The column list and the value list below must stay in the same order. Lic_No is the
        ' primary key in the CreateTable text, so a second registration of the same number fails
        ' here with a database error.
        SQLCMD_Str = "insert into Used_License_Against_Customers("
        SQLCMD_Str = SQLCMD_Str & " Lic_No"
        SQLCMD_Str = SQLCMD_Str & ",User_Email_Id"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Batch_ID"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Mac_ID"
        SQLCMD_Str = SQLCMD_Str & ",Reg_date"
        SQLCMD_Str = SQLCMD_Str & ",Cust_name"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Address"
        SQLCMD_Str = SQLCMD_Str & ",Cust_City "
        SQLCMD_Str = SQLCMD_Str & ",Cust_Country"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Phone_No"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Email_Id"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Mobile_no"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Contact_Person_Name"
        SQLCMD_Str = SQLCMD_Str & ") values("
        SQLCMD_Str = SQLCMD_Str & "'" & SqlText(X_Lic_No) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_User_Email_Id) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_Cust_Batch_ID) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_Cust_Mac_ID) & "'"
        ' This value comes from Format, so it contains no quotes and is not passed through
        ' SqlText.
        SQLCMD_Str = SQLCMD_Str & ",'" & X_REG_DT_DDMMMYYYY & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_Cust_Name) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_Cust_Address) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_Cust_City) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_Cust_Country) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_Cust_Phone_No) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_Cust_Email_Id) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_Cust_Mobile_no) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_Cust_Contact_Person_Name) & "'"
        SQLCMD_Str = SQLCMD_Str & ")"
        ExecuteSQL_FromThis(SQLCMD_Str, SQL_Terminate_Err)
        If SQL_Terminate_Err.Trim <> "" Then
            x_ErrorMsg = SQL_Terminate_Err
            Return False
        End If

        ' Always non-empty here, since the server-date branch above either set it or returned.
        If X_EXP_DT_DDMMMYYYY <> "" Then
            ' Utlized='1' is what UnRegisterLicense requires before it will release the license.
            ' The customer row already exists at this point, so a failure here returns False with
            ' the registration kept.
            SQLCMD_Str = "UPDATE Available_Licenses SET Utlized='1',Exp_Date ='" & X_EXP_DT_DDMMMYYYY & "' WHERE LIC_NO='" & SqlText(X_Lic_No) & "'"
            ExecuteSQL_FromThis(SQLCMD_Str, SQL_Terminate_Err)
            If SQL_Terminate_Err.Trim <> "" Then
                x_ErrorMsg = SQL_Terminate_Err
                Return False
            End If
        End If

        x_ErrorMsg = "SuccessFully registered.....!"
        Return True

    End Function

    ''' <summary>
    ''' Checks the license and email through is_Registered_And_Valid_Client, then reads the limits
    ''' and dates for the license. It deletes the existing token rows for that license and inserts
    ''' one new token in their place. Outputs include the cloud expiry formatted yyyy-MMM-dd hh:mm
    ''' tt and the number of day boundaries until it.
    ''' </summary>
    Public Function issueTokenWhenLogin(ByVal X_Lic_No As String, ByVal X_User_Email_Id As String, ByRef X_Issued_token_no As String _
                                        , ByRef X_Issued_token_Expiry_dt_yyyy_MMM_dd_hh_mm As String, ByRef X_CloudValityDate_ddMMMyyyy As String _
                                        , ByRef X_CloudValidDays As Integer, ByRef x_ErrorMsg As String) As Boolean

        Dim SQLCMD_Str As String = ""
        Dim SQL_Terminate_Err As String = ""
        Dim Ic_gs As New DataSet

        Dim X_tot_licesnses As Int16 = 1
        Dim X_license_in_DAYS As Double = 0

        If X_Lic_No.Trim = "" Then
            x_ErrorMsg = "Please provide License no....!"
            Return False
        End If

        Dim X_CURR_DATE_TIME_yyyy_MMM_dd_hh_mm As String = ""
        Dim X_APPLICABLE_EXP_DT_TIME_yyyy_MMM_dd_hh_mm As String = ""

        Dim X_Exp_Date_String As String = ""

        ' The validation message is passed through unchanged, so callers see the same texts as
        ' is_Registered_And_Valid_Client gives.
        If is_Registered_And_Valid_Client(X_User_Email_Id, X_Lic_No, X_Exp_Date_String, SQL_Terminate_Err) = False _
            Then
            x_ErrorMsg = SQL_Terminate_Err
            Return False
        End If
        'check concurrect licenses
        SQLCMD_Str = "select Concurrent_User,Allowed_Days,getdate() as [CurrentDT], exp_date,datediff(day,getdate(),exp_date) as [CloudValidDays] from Available_Licenses where lic_no ='" & SqlText(X_Lic_No.Trim) & "'"
        Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            x_ErrorMsg = SQL_Terminate_Err
            Return False
        End If

        ' Text values convert implicitly: Concurrent_User into Int16 and Allowed_Days into Double.
        ' CloudValidDays comes from datediff(day,...), which counts midnight boundaries: 23:00
        ' today to 01:00 tomorrow gives 1, and an expiry later today gives 0.
        X_tot_licesnses = Ic_gs.Tables(0).Rows(0).Item("Concurrent_User").ToString.Trim
        X_license_in_DAYS = Ic_gs.Tables(0).Rows(0).Item("Allowed_Days").ToString.Trim
        X_CURR_DATE_TIME_yyyy_MMM_dd_hh_mm = Format(Ic_gs.Tables(0).Rows(0).Item("CurrentDT"), "yyyy-MMM-dd hh:mm tt")
        ' Token lifetime in minutes is Allowed_Days * 24, the same figure stored in
        ' Allowd_In_Minuts. Allowed_Days 30 gives 720 minutes, so Expire_DateTime is issue time
        ' plus 12 hours.
        X_APPLICABLE_EXP_DT_TIME_yyyy_MMM_dd_hh_mm = Format(DateAdd(DateInterval.Minute, X_license_in_DAYS * 24, CDate(X_CURR_DATE_TIME_yyyy_MMM_dd_hh_mm)), "yyyy-MMM-dd hh:mm tt")
        X_CloudValityDate_ddMMMyyyy = Format(Ic_gs.Tables(0).Rows(0).Item("exp_date"), "yyyy-MMM-dd hh:mm tt")
        X_CloudValidDays = Ic_gs.Tables(0).Rows(0).Item("CloudValidDays").ToString.Trim

        'check if token is freed and for that delete the same ... if a client try to login many times them also only one token can be used for the client
        SQLCMD_Str = "delete from Issued_Token where lic_no='" & SqlText(X_Lic_No.Trim) & "'"
        ' Deleting by Lic_No rather than by token removes the token of any earlier login on the
        ' same license before the new one is stored.
        ExecuteSQL_FromThis(SQLCMD_Str, SQL_Terminate_Err)

        'create new token
        Dim ISSUED_token_no As String = Convert.ToBase64String(Guid.NewGuid().ToByteArray()).Replace("/", "").Replace("+", "").Replace("_", "").Replace("-", "").Substring(0, 16).ToUpper()

        ' insert in to new token
        SQLCMD_Str = "insert into Issued_Token( "
        SQLCMD_Str = SQLCMD_Str & " Token_No"
        SQLCMD_Str = SQLCMD_Str & ",Lic_No"
        SQLCMD_Str = SQLCMD_Str & ",Issued_Date"
        SQLCMD_Str = SQLCMD_Str & ",Allowd_In_Minuts"
        SQLCMD_Str = SQLCMD_Str & ",Expire_DateTime "
        SQLCMD_Str = SQLCMD_Str & ") values("
        ' The token is the Base64 text of a new GUID's 16 bytes with '/' and '+' removed, cut to
        ' 16 characters and upper-cased. It holds only letters and digits, so it is concatenated
        ' without SqlText.
        SQLCMD_Str = SQLCMD_Str & "'" & ISSUED_token_no & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & SqlText(X_Lic_No) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & X_CURR_DATE_TIME_yyyy_MMM_dd_hh_mm & "'"
        ' This is a numeric column, so the value is written without quotes.
        SQLCMD_Str = SQLCMD_Str & "," & X_license_in_DAYS * 24 & ""
        SQLCMD_Str = SQLCMD_Str & ",'" & X_APPLICABLE_EXP_DT_TIME_yyyy_MMM_dd_hh_mm & "'"
        SQLCMD_Str = SQLCMD_Str & ")"
        ExecuteSQL_FromThis(SQLCMD_Str, SQL_Terminate_Err)

        ' The outputs are set only after the insert statement has run.
        X_Issued_token_no = ISSUED_token_no
        X_Issued_token_Expiry_dt_yyyy_MMM_dd_hh_mm = X_CURR_DATE_TIME_yyyy_MMM_dd_hh_mm
        Return True
    End Function
    ''' <summary>
    ''' Holds the table definitions the other methods rely on. Available_Licenses is keyed by
    ''' Lic_No, with Utlized as a one-character flag, Allowed_Days as decimal(22,2) and
    ''' Concurrent_User as int. Used_License_Against_Customers is keyed by Lic_No, and Issued_Token
    ''' by Token_No.
    ''' </summary>
    Private Sub CreateTable()
        Dim SQLCMD_Str As String = ""
        Dim SQL_Terminate_Err As String = ""

        SQLCMD_Str = "create table Available_Licenses (Lic_No varchar(250) not null primary key,Utlized char(1) not null,Reg_Date datetime null,Exp_Date datetime null,Allowed_Days decimal(22,2) not null,Concurrent_User int not null )"

        SQLCMD_Str = "create table Used_License_Against_Customers(Lic_No varchar(250) Not null primary key,User_Email_Id varchar(150) not null,Cust_Batch_ID varchar(150) not null,Cust_Mac_ID varchar(150) not null,Reg_date datetime,Cust_name varchar(150) not null,Cust_Address varchar(250) not null,Cust_City varchar(150) not null,Cust_Country varchar(200) not null, Cust_Phone_No varchar(150),Cust_Email_Id varchar(200) not null,Cust_Mobile_no varchar(150) not null,Cust_Contact_Person_Name varchar(150) not null ) "
        SQLCMD_Str = "create table Issued_Token(Token_No varchar(250) not null primary key,Lic_No varchar(250) not null,Issued_Date datetime not null,Allowd_In_Minuts int not null, Expire_DateTime datetime not null)"
        ' Keyed on (lic_no, date_time), so one license can be archived several times as long as
        ' the minute-level timestamps differ.
        SQLCMD_Str = "create table UnRegisterLicense(Lic_No varchar(250) Not null,date_time datetime not null,User_Email_Id varchar(150) not null,Cust_Batch_ID varchar(150) not null,Cust_Mac_ID varchar(150) not null,Reg_date datetime,Cust_name varchar(150) not null,Cust_Address varchar(250) not null,Cust_City varchar(150) not null,Cust_Country varchar(200) not null, Cust_Phone_No varchar(150),Cust_Email_Id varchar(200) not null,Cust_Mobile_no varchar(150) not null,Cust_Contact_Person_Name varchar(150) not null,constraint PK_UnRegisterLicense primary key(lic_no,date_time))"

        ' Display_ExpiryDate is a three-character column. Rows without a value are given 'Yes',
        ' the same value Generate_Licenses writes.
        SQLCMD_Str = "alter table Available_Licenses add Display_ExpiryDate varchar(3)"
        SQLCMD_Str = " update Available_Licenses set Display_ExpiryDate ='Yes' where Display_ExpiryDate is null"



        SQLCMD_Str = "delete from Available_Licenses "
        SQLCMD_Str = "delete from Used_License_Against_Customers "
        SQLCMD_Str = "delete from Issued_Token"
        SQLCMD_Str = "delete from UnRegisterLicense "
    End Sub
    ''' <summary>
    ''' Creates X_Generate_License_Required new licenses when X_PWd matches the fixed string;
    ''' otherwise it returns False with a wrong-password message. All rows from one call share the
    ''' same Reg_Date, Exp_Date and day count. A count of zero or less inserts nothing and still
    ''' returns True.
    ''' </summary>
    Public Function Generate_Licenses(ByVal X_PWd As String, ByVal X_Numbers_Of_Days As Double, ByVal X_Generate_License_Required As Int16, ByRef X_Error As String) As Boolean
        Dim SQLCMD_Str As String = ""
        Dim Ic_gs As New DataSet
        If X_PWd = "<LICENSE_GENERATOR_PASSWORD>" Then
            Dim X_REG_DT_DDMMMYYYY As String = ""
            Dim X_EXP_DT_DDMMMYYYY As String = ""
            Ic_gs = GetDataSet_FromThis("select getdate()", X_Error, "")
            X_REG_DT_DDMMMYYYY = Format(Ic_gs.Tables(0).Rows(0).Item(0), "yyyy-MMM-dd hh:mm tt")
            ' Exp_Date here is server time plus X_Numbers_Of_Days. registerLicense later
            ' overwrites it with a date counted from registration.
            X_EXP_DT_DDMMMYYYY = Format(DateAdd(DateInterval.Day, X_Numbers_Of_Days, CDate(X_REG_DT_DDMMMYYYY)), "yyyy-MMM-dd hh:mm tt")

            Dim X_NEW_LICESE_NO_GUID As String = ""
            Dim X_NEW_LICESE_NO As String = ""
            Dim X_NEW_LICESE_NO_DAYS As String = ""

            For Ic_ge As Int16 = 1 To X_Generate_License_Required
                X_NEW_LICESE_NO_GUID = Convert.ToBase64String(Guid.NewGuid().ToByteArray()).Replace("/", "").Replace("+", "").Replace("_", "").Replace("-", "").Substring(0, 16).ToUpper()
                ' Splits the 16 characters into four dash-separated groups, e.g.
                ' ABCD-EFGH-IJKL-MNOP.
                X_NEW_LICESE_NO = X_NEW_LICESE_NO_GUID.Substring(0, 4) & "-" & X_NEW_LICESE_NO_GUID.Substring(4, 4) & "-" & X_NEW_LICESE_NO_GUID.Substring(8, 4) & "-" & X_NEW_LICESE_NO_GUID.Substring(12, 4)
                ' The day count becomes a four-character suffix that registerLicense later reads
                ' back. Below 1 gives 0001; 30 gives "00030", trimmed to 0030; 365 gives 0365;
                ' 12345 keeps only its last four digits, 2345.
                If X_Numbers_Of_Days < 1 Then
                    X_NEW_LICESE_NO_DAYS = "0001"
                Else
                    X_NEW_LICESE_NO_DAYS = "000" & X_Numbers_Of_Days.ToString
                    X_NEW_LICESE_NO_DAYS = Right(X_NEW_LICESE_NO_DAYS, 4)
                End If
                ' This produces the full number, e.g. ABCD-EFGH-IJKL-MNOP-0030.
                X_NEW_LICESE_NO = X_NEW_LICESE_NO & "-" & X_NEW_LICESE_NO_DAYS

                SQLCMD_Str = "insert into Available_Licenses("
                SQLCMD_Str = SQLCMD_Str & " Lic_No"
                SQLCMD_Str = SQLCMD_Str & ",Utlized"
                SQLCMD_Str = SQLCMD_Str & ",Reg_Date"
                SQLCMD_Str = SQLCMD_Str & ",Exp_Date"
                SQLCMD_Str = SQLCMD_Str & ",Allowed_Days"
                SQLCMD_Str = SQLCMD_Str & ",Concurrent_User"
                SQLCMD_Str = SQLCMD_Str & ",Display_ExpiryDate"
                SQLCMD_Str = SQLCMD_Str & ") values("
                SQLCMD_Str = SQLCMD_Str & "'" & X_NEW_LICESE_NO & "'"
                ' New licenses start unutilized, with one concurrent user and the expiry date
                ' shown.
                SQLCMD_Str = SQLCMD_Str & ",0"
                SQLCMD_Str = SQLCMD_Str & ",'" & X_REG_DT_DDMMMYYYY & "'"
                SQLCMD_Str = SQLCMD_Str & ",'" & X_EXP_DT_DDMMMYYYY & "'"
                SQLCMD_Str = SQLCMD_Str & "," & X_Numbers_Of_Days
                SQLCMD_Str = SQLCMD_Str & ",1"
                SQLCMD_Str = SQLCMD_Str & ",'Yes'"
                SQLCMD_Str = SQLCMD_Str & ")"
                ExecuteSQL_FromThis(SQLCMD_Str, X_Error)
            Next
            Return True
        Else
            X_Error = "Sorry wrong password"
            Return False
        End If
    End Function

    ''' <summary>
    ''' True means registered or that the query failed; False means free, and x_ErrorMsg still
    ''' receives a message in that case. It is declared without a return type, so the Boolean comes
    ''' back as Object.
    ''' </summary>
    Private Function _isLicense_Already_Registered_From_Used_License_Against_Customers(ByVal X_Lic_No As String, ByRef x_ErrorMsg As String)
        Dim SQLCMD_Str As String = ""
        Dim SQL_Terminate_Err As String = ""
        Dim Ic_gs As New DataSet
        SQLCMD_Str = "select lic_no from Used_License_Against_Customers where lic_no='" & SqlText(X_Lic_No) & "'"
        Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            x_ErrorMsg = SQL_Terminate_Err
            Return True
        Else
            Dim Ic_ge As Int16 = Ic_gs.Tables(0).Rows.Count
            Ic_gs.Dispose()
            If Ic_ge = 0 Then 'license not availabale
                x_ErrorMsg = "License is available"
                Return False
            Else 'lic found
                x_ErrorMsg = "License is already registerd to another client.."
                Return True
            End If
        End If

    End Function
#End Region

    ''' <summary>
    ''' Frees a license held by this email. It requires Utlized='1' and a matching registration,
    ''' copies that registration into UnRegisterLicense with a server timestamp, sets Utlized to '0'
    ''' and deletes the registration. Each statement runs on its own, so a failure after the archive
    ''' insert returns False with the earlier steps kept. Afterwards registerLicense refuses this
    ''' number because of the archive row.
    ''' </summary>
    Public Function UnRegisterLicense(ByVal X_lic_no As String, ByVal X_User_Email_Id As String, ByRef X_ErrorMsg As String)
        Dim SQLCMD_Str As String = ""
        Dim SQL_Terminate_Err As String = ""
        Dim X_DateTime As String = ""
        Dim Ic_gs As New DataSet

        'license not utilized then record not at all can be found so not even a client login
        SQLCMD_Str = "select lic_no from Available_Licenses where lic_no='" & SqlText(X_lic_no) & "' and Utlized='1'"
        Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            X_ErrorMsg = SQL_Terminate_Err
            Return False
        Else
            If Ic_gs.Tables(0).Rows.Count = 0 Then
                X_ErrorMsg = "Sorry license not available...."
                Return False
            End If
        End If

        'check if this license id with customer email id is available
        SQLCMD_Str = " select lic_no from Used_License_Against_Customers"
        SQLCMD_Str = SQLCMD_Str & " where lic_no='" & SqlText(X_lic_no) & "'"
        SQLCMD_Str = SQLCMD_Str & " and  User_Email_Id='" & SqlText(X_User_Email_Id) & "'"
        Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            X_ErrorMsg = SQL_Terminate_Err
            Return False
        Else
            If Ic_gs.Tables(0).Rows.Count = 0 Then
                X_ErrorMsg = "Sorry license with User Email ID not available...."
                Return False
            End If
        End If

        'get server date
        Ic_gs = GetDataSet_FromThis("select getdate()", SQL_Terminate_Err, "")
        ' The timestamp is cut to the minute and forms part of the UnRegisterLicense key together
        ' with lic_no.
        X_DateTime = Format(Ic_gs.Tables(0).Rows(0).Item(0), "yyyy-MMM-dd hh:mm tt")
        Ic_gs.Dispose()

        SQLCMD_Str = "insert into UnRegisterLicense("
        SQLCMD_Str = SQLCMD_Str & " lic_no"
        SQLCMD_Str = SQLCMD_Str & ",date_time"
        SQLCMD_Str = SQLCMD_Str & ",User_Email_Id"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Batch_ID "
        SQLCMD_Str = SQLCMD_Str & ",Cust_Mac_ID"
        SQLCMD_Str = SQLCMD_Str & ",Reg_date"
        SQLCMD_Str = SQLCMD_Str & ",Cust_name"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Address"
        SQLCMD_Str = SQLCMD_Str & ",Cust_City"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Country"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Phone_No"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Email_Id"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Mobile_no"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Contact_Person_Name"
        ' INSERT ... SELECT copies the customer columns straight from the registration row, so
        ' only lic_no and date_time come from this code.
        SQLCMD_Str = SQLCMD_Str & ") select "
        SQLCMD_Str = SQLCMD_Str & " '" & SqlText(X_lic_no) & "'"
        SQLCMD_Str = SQLCMD_Str & ",'" & X_DateTime & "'"
        SQLCMD_Str = SQLCMD_Str & ",User_Email_Id"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Batch_ID "
        SQLCMD_Str = SQLCMD_Str & ",Cust_Mac_ID"
        SQLCMD_Str = SQLCMD_Str & ",Reg_date"
        SQLCMD_Str = SQLCMD_Str & ",Cust_name"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Address"
        SQLCMD_Str = SQLCMD_Str & ",Cust_City"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Country"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Phone_No"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Email_Id"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Mobile_no"
        SQLCMD_Str = SQLCMD_Str & ",Cust_Contact_Person_Name"
        SQLCMD_Str = SQLCMD_Str & " from Used_License_Against_Customers"
        SQLCMD_Str = SQLCMD_Str & " where lic_no='" & SqlText(X_lic_no) & "'"
        SQLCMD_Str = SQLCMD_Str & " and  User_Email_Id='" & SqlText(X_User_Email_Id) & "'"
        ExecuteSQL_FromThis(SQLCMD_Str, SQL_Terminate_Err)
        If SQL_Terminate_Err.Trim <> "" Then
            X_ErrorMsg = SQL_Terminate_Err
            Return False
        End If

        'make utilized '0'
        SQLCMD_Str = "update Available_Licenses set Utlized='0' where lic_no='" & SqlText(X_lic_no) & "'"
        ExecuteSQL_FromThis(SQLCMD_Str, SQL_Terminate_Err)
        If SQL_Terminate_Err.Trim <> "" Then
            X_ErrorMsg = SQL_Terminate_Err
            Return False
        End If

        'delete from Used_License_Against_Customers
        SQLCMD_Str = "delete from Used_License_Against_Customers "
        SQLCMD_Str = SQLCMD_Str & " where lic_no='" & SqlText(X_lic_no) & "'"
        SQLCMD_Str = SQLCMD_Str & " and  User_Email_Id='" & SqlText(X_User_Email_Id) & "'"
        ExecuteSQL_FromThis(SQLCMD_Str, SQL_Terminate_Err)
        If SQL_Terminate_Err.Trim <> "" Then
            X_ErrorMsg = SQL_Terminate_Err
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Returns True only when a registration row matches both the license and this email. A query
    ''' error or no match returns False with the reason in x_ErrorMsg. The return type is
    ''' undeclared, so the Boolean comes back as Object, which the caller compares with False.
    ''' </summary>
    Private Function _isLicense_Registered_Against_License(ByVal X_Lic_No As String, ByVal X_User_Email_Id As String, ByRef x_ErrorMsg As String)
        Dim SQLCMD_Str As String = ""
        Dim SQL_Terminate_Err As String = ""
        Dim Ic_gs As New DataSet
        SQLCMD_Str = "select lic_no from Used_License_Against_Customers where lic_no='" & SqlText(X_Lic_No) & "' and User_Email_Id='" & SqlText(X_User_Email_Id) & "'"
        Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            x_ErrorMsg = SQL_Terminate_Err
            Return False
        Else
            Dim Ic_ge As Int16 = Ic_gs.Tables(0).Rows.Count
            Ic_gs.Dispose()

            If Ic_ge = 0 Then
                x_ErrorMsg = "License is not registered against Email....!"
                Return False
            Else
                Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns True when the number exists in Available_Licenses, whether utilized or not.
    ''' is_Registered_And_Valid_Client calls it before the email check.
    ''' </summary>
    Private Function _isLicenseAvailable_From_Available_Licenses(ByVal X_Lic_No As String, ByRef x_ErrorMsg As String)
        Dim SQLCMD_Str As String = ""
        Dim SQL_Terminate_Err As String = ""
        Dim Ic_gs As New DataSet

        SQLCMD_Str = "select lic_no from Available_Licenses where lic_no='" & SqlText(X_Lic_No) & "'"
        Ic_gs = GetDataSet_FromThis(SQLCMD_Str, SQL_Terminate_Err, "")
        If SQL_Terminate_Err.Trim <> "" Then
            x_ErrorMsg = SQL_Terminate_Err
            Return False
        Else
            Dim Ic_ge As Int16 = Ic_gs.Tables(0).Rows.Count
            Ic_gs.Dispose()

            If Ic_ge = 0 Then
                x_ErrorMsg = "Sorry Wrong License Number"
                Return False
            Else
                Return True
            End If
        End If

    End Function
    ''' <summary>
    ''' Sends one HTML message through a fixed SMTP server on port 587 without SSL, logging in as
    ''' the fixed sender with the password from M_Reporting_SMTP_Password. Returns True when Send
    ''' completes. On a failure it returns False with the reason in X_Result, which is left
    ''' untouched on success.
    ''' </summary>
    Function M_Proc_Send_Email(ByVal strTo As String, ByVal X_Str_CC As String, ByVal X_Str_BCC As String, ByVal X_Subject As String, ByVal X_Body_Message As String, ByRef X_Result As String) As Boolean

        Dim SQL_Terminate_Err As String = ""
        Dim arrTo As Array
        Dim Ic_ge As Int16

        Dim strSub As String = String.Empty

        strSub = "Report Generated as on " & Date.Now.ToString("dd-MMM-yyyy hh:mm:ss") & ".<br>" & "Please refer system for details</p>" & strSub
        Dim XSMTP_ADDRESS As String = "mail.mailhost.example"
        Dim XSMTP_PASSWORD As String = M_Reporting_SMTP_Password
        Dim XSMTP_FROM_EMAIL_ID As String = "reports@mailhost.example"
        Dim XSMTP_Authenticate_PORT As String = 587
        Dim X_enableSSL As Boolean = False
        If XSMTP_ADDRESS.Trim = "" Then
            X_Result = "Please provide SMTP Address.......!"
            Return False
        End If

        If XSMTP_PASSWORD.Trim = "" Then
            X_Result = "Please provide SMTP Password.......!"
            Return False
        End If

        If XSMTP_FROM_EMAIL_ID.Trim = "" Then
            X_Result = "Please Provide From Email ID.......!"
            Return False
        End If
        ' strTo is checked here, outside the Try, so Nothing raises NullReferenceException to the
        ' caller instead of returning False.
        If strTo.Trim = "" Then
            X_Result = "Please Provide TO Email ID.......!"
            Return False
        End If

        If XSMTP_Authenticate_PORT.Trim = "" Then
            X_Result = "Please Provide PORT No .......!"
            Return False
        End If

        Try
            Using mailMsg As New System.Net.Mail.MailMessage()
            mailMsg.From = New System.Net.Mail.MailAddress(XSMTP_FROM_EMAIL_ID)
            ' Addresses are split on ';' and trimmed. An empty entry, such as the one after a
            ' trailing ';', makes Add throw, and the Catch turns that into a False result.
            arrTo = CType(strTo.Split(";"c), String())
            For Ic_ge = 0 To UBound(arrTo, 1)
                mailMsg.To.Add(arrTo(Ic_ge).ToString.Trim)
            Next

            If X_Str_CC.Trim <> "" Then
                arrTo = CType(X_Str_CC.Split(";"c), String())
                For Ic_ge = 0 To UBound(arrTo, 1)
                    mailMsg.CC.Add(arrTo(Ic_ge).ToString.Trim)
                Next
            End If

            If X_Str_BCC.Trim <> "" Then
                arrTo = CType(X_Str_BCC.Split(";"c), String())
                For Ic_ge = 0 To UBound(arrTo, 1)
                    mailMsg.Bcc.Add(arrTo(Ic_ge).ToString.Trim)
                Next
            End If
            ' A fixed archive address is added to Bcc on every message, whatever the caller
            ' passes.
            mailMsg.Bcc.Add("archive@mailhost.example")

            Dim X_FROM_NAME As String = ""

            ' The sender is rebuilt with a display name only when its address contains the fixed
            ' host; otherwise the name is empty.
            If InStr(mailMsg.From.ToString.ToUpper, "MAILHOST.EXAMPLE") > 0 Then
                X_FROM_NAME = "Reporting Email Utility"
            End If

            mailMsg.From = New System.Net.Mail.MailAddress(XSMTP_FROM_EMAIL_ID, X_FROM_NAME)
            mailMsg.Subject = X_Subject.Trim
            mailMsg.IsBodyHtml = True
            Dim X_TEST_MSG As String = "Testing Your Email ID And Password @ " & Format(Now, "dd-MMM-yyyy HH:mm:ss") & "    ...........!"
            strSub = X_TEST_MSG
            ' X_Body_Message is sent as HTML exactly as given, so the caller must supply the
            ' markup.
            mailMsg.Body = X_Body_Message

            Using smtpClient As New System.Net.Mail.SmtpClient(XSMTP_ADDRESS)
            smtpClient.Port = XSMTP_Authenticate_PORT
            smtpClient.EnableSsl = X_enableSSL
            smtpClient.Credentials = New System.Net.NetworkCredential(XSMTP_FROM_EMAIL_ID, XSMTP_PASSWORD)
            ' Timeout is in milliseconds, so Send gives up after 50 seconds.
            smtpClient.Timeout = 50000
            smtpClient.Send(mailMsg)
            End Using
            SQL_Terminate_Err = SQL_Terminate_Err & vbNewLine & "@" & Now.ToString & "-->" & vbTab & "email Sent to {" & strTo & "}"
            End Using
        Catch SME As System.Net.Mail.SmtpException
            ' SmtpException is caught first so SMTP errors report their own message. Anything
            ' else, such as a malformed address, falls to the general handler.
            X_Result = SME.Message
            Return False
        Catch ex As Exception
            X_Result = ex.Message
            Return False
        End Try
        Return True
    End Function
End Class
