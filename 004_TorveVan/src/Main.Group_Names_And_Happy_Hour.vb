' Groups several unrelated back-office routines that share the module's database helpers
' (GetDataSet, ExecuteSQL) and module-level state such as the server name, the volume serial and
' the UP_ store fields. One routine turns each account group's dash-separated code path into
' readable names in fi_grp_master_level_text. Another loads store details from the registry,
' checks their validity date in a second database and starts a helper program. It is backed by two
' query helpers and one command helper for that database. The rest check a license file, create
' the discount-scheme tables, e-mail an appointment and filter a grid as the user types.
Imports System.Data.SqlClient
Imports System.IO
Imports PrisaTro.Launch_Print
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Formatting
Imports TorveVan.loyalty
Imports TorveVan.OnlineMenu
Imports System.Printing
Imports TorveVan.Y2024

Partial Module Main
    ''' <summary>
    ''' For every row of fi_grp_master, builds a "/"-joined name path from its level_text and
    ''' upserts it into fi_grp_master_level_text. Each code in the path costs one extra query
    ''' through grp_cd_to_grp_name, and each group costs one existence query plus one insert or
    ''' update.
    ''' </summary>
    Public Function Level_Text_Code_to_Level_Text_Name() As String
        Dim X_Sql_Command As String = ""
        Dim X_Error_Message As String = ""
        Dim Ds As New DataSet
        Dim Ds1 As New DataSet
        Dim X_ASSET_Name As String = ""
        X_Sql_Command = "select grp_cd,for_grp_cd,level_text from fi_grp_master"
        Ds = GetDataSet(X_Sql_Command, X_Error_Message, "", True)
        X_ASSET_Name = ""
        For I As Short = 0 To Ds.Tables(0).Rows.Count - 1
            X_ASSET_Name = ""
            ' For example, a level_text of "00001-00005-00012" splits into three codes. "00001" is
            ' skipped, and the names of 00005 and 00012 are appended, giving something like
            ' "Assets/Cash/".
            Dim X_LevelText() As String = Ds.Tables(0).Rows(I).Item("level_text").ToString.Trim.Split("-")
            For J As Short = 0 To X_LevelText.Length - 1
                If X_LevelText(J).ToString.Trim <> "00001" Then
                    X_ASSET_Name = X_ASSET_Name & grp_cd_to_grp_name(X_LevelText(J)) & "/"
                End If
            Next
            ' Cuts off the trailing "/". A path made only of "00001" parts adds nothing and
            ' becomes "Primary". If the looked-up names are blank, the string is just "/" and
            ' cutting it leaves an empty name rather than "Primary".
            If X_ASSET_Name.Trim.Length > 0 Then
                X_ASSET_Name = X_ASSET_Name.Substring(0, X_ASSET_Name.Trim.Length - 1).ToString.Trim
            Else
                X_ASSET_Name = "Primary"
            End If
            ' Checks whether the group already has a row, so that each grp_cd gets one row,
            ' created the first time and overwritten on later runs.
            X_Sql_Command = "select grp_cd from fi_grp_master_level_text where grp_cd='" & Ds.Tables(0).Rows(I).Item("grp_cd").ToString.Trim.Replace("'", "''") & "'"
            Ds1 = GetDataSet(X_Sql_Command, X_Error_Message, "", True)
            If Ds1.Tables(0).Rows.Count = 0 Then
                X_Sql_Command = "insert into fi_grp_master_level_text("
                X_Sql_Command = X_Sql_Command & " grp_cd"
                X_Sql_Command = X_Sql_Command & ",for_grp_cd"
                X_Sql_Command = X_Sql_Command & ",level_text"
                X_Sql_Command = X_Sql_Command & ",level_text_name"
                X_Sql_Command = X_Sql_Command & ") values("
                X_Sql_Command = X_Sql_Command & "'" & Ds.Tables(0).Rows(I).Item("grp_cd").ToString.Trim.Replace("'", "''") & "'"
                X_Sql_Command = X_Sql_Command & ",'" & Ds.Tables(0).Rows(I).Item("for_grp_cd").ToString.Trim.Replace("'", "''") & "'"
                X_Sql_Command = X_Sql_Command & ",'" & Ds.Tables(0).Rows(I).Item("level_text").ToString.Trim.Replace("'", "''") & "'"
                X_Sql_Command = X_Sql_Command & ",'" & X_ASSET_Name.Trim.Replace("'", "''") & "'"
                X_Sql_Command = X_Sql_Command & ")"
                ExecuteSQL(X_Sql_Command, X_Error_Message)
            Else
                X_Sql_Command = "update fi_grp_master_level_text set"
                X_Sql_Command = X_Sql_Command & " for_grp_cd ='" & Ds.Tables(0).Rows(I).Item("for_grp_cd").ToString.Trim.Replace("'", "''") & "'"
                X_Sql_Command = X_Sql_Command & ",level_text ='" & Ds.Tables(0).Rows(I).Item("level_text").ToString.Trim.Replace("'", "''") & "'"
                X_Sql_Command = X_Sql_Command & ",level_text_name ='" & X_ASSET_Name.Replace("'", "''") & "'"
                X_Sql_Command = X_Sql_Command & " where grp_cd='" & Ds.Tables(0).Rows(I).Item("grp_cd").ToString.Trim.Replace("'", "''") & "'"
                ExecuteSQL(X_Sql_Command, X_Error_Message)
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the trimmed grp_sname for a code, or "" when the code has no row or its short name
    ''' is NULL. An unknown code therefore adds only "/" to the caller's path.
    ''' </summary>
    Private Function grp_cd_to_grp_name(ByVal grp_Cd As String) As String
        Dim X_Sql_Command As String = ""
        Dim X_Error_Message As String = ""
        Dim Ds As New DataSet
        X_Sql_Command = "select grp_sname from fi_grp_master where grp_Cd='" & Replace(grp_Cd, "'", "''") & "'"
        Ds = GetDataSet(X_Sql_Command, X_Error_Message, "", True)
        If Ds.Tables(0).Rows.Count > 0 Then
            If IsDBNull(Ds.Tables(0).Rows(0).Item("grp_sname")) = False Then
                Return Ds.Tables(0).Rows(0).Item("grp_sname").ToString.Trim
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Reads the store's e-mail, reference and name through VB's GetSetting registry storage. It
    ''' looks them up in UP_APIStores and starts OLI.EXE only when the store exists and its
    ''' Valid_Up_To_Date is later than the current time. Any exception is shown in a message box.
    ''' </summary>
    Public Function Get_Urban_Piper_Crenditial() As Boolean
        Try
            ' Resets the shared flags first, so that missing settings, no matching row or a failed
            ' query all leave the store unavailable and expired.
            UP_APIStores_Available_Boolean = False
            UP_APIStore_Is_Expired = True
            UP_APIStores_Email_Id = GetSetting("IXBEVO-POS hospitality", "Aggregator_Details", "UP_APIStores_Email_ID", "")
            UP_APIStores_Ref_Id = GetSetting("IXBEVO-POS hospitality", "Aggregator_Details", "UP_APIStores_Ref_Id", "")
            UP_APIStores_Name = GetSetting("IXBEVO-POS hospitality", "Aggregator_Details", "UP_APIStores_Name", "")

            ' All three settings must be non-empty; otherwise no lookup is made and the reset
            ' flags stand.
            If UP_APIStores_Email_Id <> "" And UP_APIStores_Ref_Id <> "" And UP_APIStores_Name <> "" Then
                Dim X_Sql_Command As String = "select Valid_Up_To_Date from UP_APIStores where ref_id ='" & UP_APIStores_Ref_Id.Trim.Replace("'", "''") & "' and Email_id='" & UP_APIStores_Email_Id.Trim.Replace("'", "''") & "' and [name] ='" & UP_APIStores_Name.Trim.Replace("'", "''") & "'"
                Dim dsTEMP As New DataSet
                Dim X_Error_Message As String = ""
                dsTEMP = UP_GetDataSet(X_Sql_Command, X_Error_Message, "", True)
                If dsTEMP IsNot Nothing Then
                    If dsTEMP.Tables(0).Rows.Count = 0 Then
                        UP_APIStores_Available_Boolean = False
                    Else
                        UP_APIStores_Available_Boolean = True
                        ' Only the first matching row is read. For example, a Valid_Up_To_Date of
                        ' tomorrow clears the expired flag, and one of yesterday leaves it set.
                        If CDate(dsTEMP.Tables(0).Rows(0).Item(0)) > Now Then UP_APIStore_Is_Expired = False
                    End If
                End If
                dsTEMP.Dispose()
            End If

            If UP_APIStores_Available_Boolean = True And UP_APIStore_Is_Expired = False Then
                ' The helper must sit in the application's own folder and is started with the
                ' argument "1234"; if the file is missing, only a message is shown.
                Dim X_Utility_Name As String = My.Application.Info.DirectoryPath & "\OLI.EXE"
                If File.Exists(X_Utility_Name) = True Then
                    Dim PSI As ProcessStartInfo = New ProcessStartInfo()
                    PSI.FileName = X_Utility_Name
                    PSI.Arguments = "1234"
                    PSI.UseShellExecute = True
                    PSI.WindowStyle = ProcessWindowStyle.Normal
                    Dim PR As System.Diagnostics.Process
                    PR = Process.Start(PSI)
                Else
                    MsgBox("Please check file : " & X_Utility_Name, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End Try
    End Function

    ''' <summary>
    ''' Runs a SELECT against the AggregatorDb catalog on the module's server and returns the filled
    ''' DataSet "DS". On a fill error it returns Nothing, puts the message in X_Error_Message and
    ''' can show it in a dialog.
    ''' </summary>
    Public Function UP_GetDataSet(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal X_NameSpace As String = "", Optional ByRef X_DisplayErrorMessage As Boolean = True) As DataSet
        Dim strPSQL As String = ""
        strPSQL = Replace(pSQLCommand, Chr(34) & Chr(34), "")
        Dim ds As New DataSet("DS")
        X_Error_Message = ""
        Dim cn As New SqlConnection
        Dim cm As New SqlCommand
        Dim da As New SqlDataAdapter

        Dim X_ConnectionString As String = "Data Source=" & M_Evvotia_Server_Name & ";Initial Catalog=AggregatorDb;User ID=YOUR_USER_ID;Password=YOUR_PASSWORD;MultipleActiveResultSets = True"

        cn.ConnectionString = X_ConnectionString
        cm.Connection = cn
        ' Open runs before the Try, so a connection failure is thrown to the caller instead of
        ' being reported through X_Error_Message.
        cn.Open()
        cm.CommandText = pSQLCommand
        da.SelectCommand = cm
        ' CommandTimeout is in seconds, so a query may run up to ten minutes before failing.
        da.SelectCommand.CommandTimeout = 600
        If IsNothing(da) = True Then
            'Nothing to do, the variable is not set to any instance
        Else
            Try
                ' Fill opens and closes its own use of the connection; errors here go to the
                ' Catch, which releases everything and returns Nothing.
                da.Fill(ds)
                da.Dispose()
            Catch Ex As Exception
                da.Dispose()
                X_Error_Message = Ex.Message.Trim
                If X_DisplayErrorMessage = True Then
                    Dim MsgBoxTs As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
                    MsgBoxTs.ShowDialog()
                    MsgBoxTs.Dispose()
                End If
                cn.Close()
                cn.Dispose()
                cm.Dispose()
                da.Dispose()
                Return Nothing
            Finally
            End Try
        End If
        cn.Close()
        cn.Dispose()
        cm.Dispose()
        da.Dispose()
        Return ds
    End Function
    ''' <summary>
    ''' Works like UP_GetDataSet, but takes the login, password and catalog from the caller. Here
    ''' Open sits inside the Try, so connection failures are also returned as Nothing with the
    ''' message in X_Error_Message.
    ''' </summary>
    Public Function EVVOTIA_GetDataSet_With_Parameter(ByVal pSQLCommand As String, ByRef X_Error_Message As String, ByRef X_Sql_UserNmme As String, ByRef X_Sql_Password As String, ByVal X_DBName As String, Optional ByRef X_DisplayErrorMessage As Boolean = True) As DataSet
        Dim strPSQL As String = ""
        strPSQL = Replace(pSQLCommand, Chr(34) & Chr(34), "")
        Dim ds As New DataSet("DS")
        X_Error_Message = ""
        Dim cn As New SqlConnection
        Dim cm As New SqlCommand
        Dim da As New SqlDataAdapter

        Dim X_ConnectionString As String = "Data Source=" & M_Evvotia_Server_Name & ";Initial Catalog=AggregatorDb;User ID=YOUR_USER_ID;Password=YOUR_PASSWORD;MultipleActiveResultSets = True"
        ' The fixed connection template has its user, password and catalog text replaced by the
        ' arguments. For example, passing "Sales" swaps the catalog name AggregatorDb for Sales.
        X_ConnectionString = X_ConnectionString.Replace("YOUR_USER_ID", X_Sql_UserNmme)
        X_ConnectionString = X_ConnectionString.Replace("YOUR_PASSWORD", X_Sql_Password)
        X_ConnectionString = X_ConnectionString.Replace("AggregatorDb", X_DBName)

        cn.ConnectionString = X_ConnectionString
        cm.Connection = cn
        cm.CommandText = pSQLCommand

        da.SelectCommand = cm
        da.SelectCommand.CommandTimeout = 600
        If IsNothing(da) = True Then
            'Nothing to do, the variable is not set to any instance
        Else
            Try
                cn.Open()
                da.Fill(ds)
                da.Dispose()
            Catch Ex As Exception
                da.Dispose()
                X_Error_Message = Ex.Message.Trim
                If X_DisplayErrorMessage = True Then
                    Dim MsgBoxTs As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
                    MsgBoxTs.ShowDialog()
                    MsgBoxTs.Dispose()
                End If
                cn.Close()
                cn.Dispose()
                cm.Dispose()
                da.Dispose()
                Return Nothing
            Finally
            End Try
        End If
        cn.Close()
        cn.Dispose()
        cm.Dispose()
        da.Dispose()
        Return ds
    End Function
    ''' <summary>
    ''' Runs one non-query command against the given catalog with the given login. On failure it
    ''' puts the exception message in X_Error and shows a message box only when
    ''' x_DisplayError_Required is True.
    ''' </summary>
    Public Function EVVOTIA_ExecuteSQL_With_Parameter(pSQl As String, ByRef X_Error As String, ByRef X_Sql_UserNmme As String, ByRef X_Sql_Password As String, ByVal X_DBName As String, ByVal x_DisplayError_Required As Boolean) As Integer
        X_Error = ""
        Dim cn As New SqlConnection
        Dim cm As New SqlCommand
        Dim da As New SqlDataAdapter
        ' Uses the same template substitution as EVVOTIA_GetDataSet_With_Parameter.
        Dim X_ConnectionString As String = "Data Source=" & M_Evvotia_Server_Name & ";Initial Catalog=AggregatorDb;User ID=YOUR_USER_ID;Password=YOUR_PASSWORD;MultipleActiveResultSets = True"

        X_ConnectionString = X_ConnectionString.Replace("YOUR_USER_ID", X_Sql_UserNmme)
        X_ConnectionString = X_ConnectionString.Replace("YOUR_PASSWORD", X_Sql_Password)
        X_ConnectionString = X_ConnectionString.Replace("AggregatorDb", X_DBName)

        cn.ConnectionString = X_ConnectionString
        cm.Connection = cn
        'Command ledta hey Open SQl Connection
        'Command na acute kara sathi
        Try
            ' Opening inside the Try means that connection errors and command errors are both
            ' reported through X_Error.
            cn.Open()
            cm.CommandText = pSQl
            cm.ExecuteNonQuery()
        Catch Ex As Exception
            X_Error = Ex.Message
            If x_DisplayError_Required = True Then MsgBox(Ex.Message, MsgBoxStyle.Information, M_MsgBox_Title)
        End Try

        cn.Close()
        cn.Dispose()
        cm.Dispose()
    End Function
    ''' <summary>
    ''' Checks a per-machine license for the "PACKAGE" or "CARD MANAGEMENT" utility by comparing a
    ''' license file's text with EncryptINI applied to the volume serial number. While fewer than
    ''' 200 settled bills exist, a missing or wrong license still passes.
    ''' </summary>
    Public Function IsValidToGo(ByVal X_UtlityName As String) As Boolean
        Dim X_Sql_Command As String = ""
        Dim X_Error_Message As String = ""
        Dim Ds As New DataSet

        If X_UtlityName = "PACKAGE" Or X_UtlityName = "CARD MANAGEMENT" Then
            Dim X_Encrypted_volem As String = ""
            Dim X_Decrypted_Volume_Serial As String = ""
            Dim X_Application_File_Name As String = ""
            Dim X_Error_Msg As String = ""
            If X_UtlityName = "PACKAGE" Then
                ' The expected license text is derived from M_Volume_Serial_No, which is also
                ' shown to the user as the reference number to quote when asking for a license.
                X_Encrypted_volem = EncryptINI(M_Volume_Serial_No, "YOUR_PACKAGE_LICENSE_KEY")
                X_Application_File_Name = My.Application.Info.DirectoryPath & "\Pac.txt"
                X_Error_Msg = "Please Create pac.txt file in application folder and put license against  Ref no : " & M_Volume_Serial_No & " .........!"
            ElseIf X_UtlityName = "CARD MANAGEMENT" Then
                X_Encrypted_volem = EncryptINI(M_Volume_Serial_No, "YOUR_CARD_LICENSE_KEY")
                X_Application_File_Name = My.Application.Info.DirectoryPath & "\Card.txt"
                X_Error_Msg = "Please Create Card.txt file in application folder and put license against  Ref no : " & M_Volume_Serial_No & " .........!"
            Else
                MsgBox("Wrong passing para at IsValidToGo........!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Return False
            End If
            ' Grace rule: with, say, 150 settled bills, GetBillCountNo returns 150 and the check
            ' passes without a file. At 200 or more, the message is shown and False is returned.
            If File.Exists(X_Application_File_Name) = False Then
                If GetBillCountNo() < 200 Then Return True
                MsgBox(X_Error_Msg, MsgBoxStyle.Information)
                Return False
            Else
                ' The whole file is read in chunks of the buffer size and decoded as UTF-8 into
                ' one string.
                Dim TestStream As FileStream = File.Open(X_Application_File_Name, FileMode.Open, FileAccess.Read)
                Dim readBytes As Byte() = New Byte(1024) {}
                Dim fileContents As String = ""
                Dim encoding As New System.Text.UTF8Encoding(True)
                While TestStream.Read(readBytes, 0, readBytes.Length) > 0
                    fileContents = fileContents & encoding.GetString(readBytes)
                End While
                TestStream.Close()
                ' Null characters from unfilled buffer space are removed, and dashes are stripped.
                ' This lets a license written with or without hyphens match the expected text.
                fileContents = fileContents.Replace(vbNullChar, "").Replace("-", "")
                If fileContents <> X_Encrypted_volem Then
                    If GetBillCountNo() < 200 Then Return True
                    MsgBox("Please do Configuration / get license FOR Package system   " &
                           "Ref no : " & M_Volume_Serial_No & " .........!", MsgBoxStyle.Information)
                    Return False
                Else
                    Return True
                End If
            End If
        Else

        End If
    End Function

    ''' <summary>
    ''' Counts rows in fi_giishead_settled. COUNT(*) always yields one row, so Rows(0) exists
    ''' whenever the query succeeds.
    ''' </summary>
    Private Function GetBillCountNo() As Short
        Dim X_Sql_Command As String = ""
        Dim X_Error_Message As String = ""
        Dim ds As New DataSet
        X_Sql_Command = "select count(*) from fi_giishead_settled"
        ds = GetDataSet(X_Sql_Command, X_Error_Message, "", True)
        Dim lastBILLID As Integer = 0
        If IsDBNull(ds.Tables(0).Rows(0).Item(0)) = False Then lastBILLID = Val(ds.Tables(0).Rows(0).Item(0).ToString.Trim)
        ds.Dispose()
        Return lastBILLID
    End Function

    ''' <summary>
    ''' Creates the discount-scheme tables: a header, item prices, customers and invoices. Each
    ''' statement is sent on its own, so a failing one, such as a table that already exists, does
    ''' not stop the later ones from being sent.
    ''' </summary>
    Public Sub HappyHourCreateModule()
        Dim X_Sql_Command As String = ""
        Dim ErrorNo As String = ""
        X_Sql_Command = "create table Discount_Scheme_Header("
        X_Sql_Command = X_Sql_Command & " Unique_ID int not null"
        X_Sql_Command = X_Sql_Command & ",Loc_Code varchar(50) not null"
        X_Sql_Command = X_Sql_Command & ",From_Dt datetime not null"
        X_Sql_Command = X_Sql_Command & ",To_Dt datetime not null"
        X_Sql_Command = X_Sql_Command & ",From_Time varchar(10) not null"
        X_Sql_Command = X_Sql_Command & ",To_Time varchar(10) not null"
        X_Sql_Command = X_Sql_Command & ",For_Mode varchar(20) not null"
        X_Sql_Command = X_Sql_Command & ",Discount_By varchar(40) not null"
        X_Sql_Command = X_Sql_Command & ",Status char(1) not null"
        X_Sql_Command = X_Sql_Command & ",Created_UID  int  not null"
        X_Sql_Command = X_Sql_Command & ",Created_UName varchar(50) not null"
        X_Sql_Command = X_Sql_Command & ",Remark varchar(253)"
        X_Sql_Command = X_Sql_Command & ",Constraint PK_Discount_Scheme_Header primary key(Unique_ID)"
        X_Sql_Command = X_Sql_Command & ")"
        ExecuteSQL(X_Sql_Command, ErrorNo)
        X_Sql_Command = "create index IDX_Discount_Scheme_Header_Date ON Discount_Scheme_Header(From_Dt,To_Dt)"
        ExecuteSQL(X_Sql_Command, ErrorNo)
        ' A location can hold only one scheme for a given exact date range.
        X_Sql_Command = "create unique index IDX_Discount_Scheme_Header_Loc_Code_Date ON Discount_Scheme_Header(loc_code,From_Dt,To_Dt)"
        ExecuteSQL(X_Sql_Command, ErrorNo)
        ' This index covers all locations, so no two scheme headers may have the same From_Time
        ' and To_Time pair.
        X_Sql_Command = "create unique index IDX_Discount_Scheme_Header_Time ON Discount_Scheme_Header(From_Time,To_Time)"
        ExecuteSQL(X_Sql_Command, ErrorNo)
        X_Sql_Command = "alter table Discount_Scheme_Header add Remarks varchar(250) null"
        ExecuteSQL(X_Sql_Command, ErrorNo)
        X_Sql_Command = "create table Discount_Scheme_Detail("
        X_Sql_Command = X_Sql_Command & " Unique_ID int not null"
        X_Sql_Command = X_Sql_Command & ",Item_Cd varchar(50) not null"
        X_Sql_Command = X_Sql_Command & ",ItemId int not null"
        X_Sql_Command = X_Sql_Command & ",Offer_Rate decimal(18,3) not null"
        X_Sql_Command = X_Sql_Command & ",Org_Rate decimal(18,3) not null"
        X_Sql_Command = X_Sql_Command & ",Days_Allowed varchar(30) not null"
        X_Sql_Command = X_Sql_Command & ",Constraint PK_Discount_Scheme_Detail primary key(Unique_ID,ItemId)"
        X_Sql_Command = X_Sql_Command & ")"
        ExecuteSQL(X_Sql_Command, ErrorNo)
        ' REFERENCES without a column list points at the header's primary key, Unique_ID, so every
        ' detail row needs an existing header.
        X_Sql_Command = "alter table Discount_Scheme_Detail ADD CONSTRAINT FK_Discount_Scheme_Detail FOREIGN KEY (Unique_ID) REFERENCES Discount_Scheme_Header "
        ExecuteSQL(X_Sql_Command, ErrorNo)
        ' Add the seven day prices, then drop Days_Allowed. Days_Allowed is dropped only when the
        ' price columns were added.
        ErrorNo = ""
        ' On SQL Server, adding NOT NULL columns with no default fails when the table already
        ' holds rows. On a populated table, Days_Allowed is therefore kept.
        X_Sql_Command = "alter table Discount_Scheme_Detail ADD  "
        X_Sql_Command = X_Sql_Command & " Mon_Price decimal(18,3) not null"
        X_Sql_Command = X_Sql_Command & ",Tue_Price decimal(18,3) not null"
        X_Sql_Command = X_Sql_Command & ",Wed_Price decimal(18,3) not null"
        X_Sql_Command = X_Sql_Command & ",Thu_Price decimal(18,3) not null"
        X_Sql_Command = X_Sql_Command & ",Fri_Price decimal(18,3) not null"
        X_Sql_Command = X_Sql_Command & ",Sat_Price decimal(18,3) not null"
        X_Sql_Command = X_Sql_Command & ",Sun_Price decimal(18,3) not null"
        ExecuteSQL(X_Sql_Command, ErrorNo)
        If ErrorNo.Trim = "" Then
            X_Sql_Command = "alter table Discount_Scheme_Detail drop column Days_Allowed"
            ExecuteSQL(X_Sql_Command, ErrorNo)
        End If
        X_Sql_Command = "create table Discount_Scheme_Customer ("
        X_Sql_Command = X_Sql_Command & " Unique_ID int not null"
        X_Sql_Command = X_Sql_Command & ",loc_code varchar(60) not null"
        X_Sql_Command = X_Sql_Command & ",Cust_ID int not null"
        X_Sql_Command = X_Sql_Command & ",Cust_Code varchar(20) not null"
        X_Sql_Command = X_Sql_Command & ",constraint PK_Discount_Scheme_Customer primary key(Unique_ID,Cust_ID)"
        X_Sql_Command = X_Sql_Command & ")"
        ExecuteSQL(X_Sql_Command, ErrorNo)
        ' Entry_Date is part of the key, so the same scheme and invoice number can be recorded
        ' again under a different entry time.
        X_Sql_Command = "create table Discount_Scheme_Invoice("
        X_Sql_Command = X_Sql_Command & " Unique_ID int not null"
        X_Sql_Command = X_Sql_Command & ",Invoice_no int not null"
        X_Sql_Command = X_Sql_Command & ",Invoice_Date datetime"
        X_Sql_Command = X_Sql_Command & ",Entry_Date datetime"
        X_Sql_Command = X_Sql_Command & ",constraint PK_Discount_Scheme_Invoice primary key(Unique_ID,Invoice_no,Entry_Date)"
        X_Sql_Command = X_Sql_Command & ")"
        ExecuteSQL(X_Sql_Command, ErrorNo)
    End Sub
    ''' <summary>
    ''' Returns True when each row's ref_no equals the array item at the same index. Extra array
    ''' items are ignored, and any error returns False.
    ''' </summary>
    Public Function CompareTables_NEW(ByVal x_DsTemp As DataSet, ByVal X_Array() As Integer) As Boolean
        Try
            For I = 0 To x_DsTemp.Tables(0).Rows.Count - 1
                ' For example, ref_no values 5 and 7 against {5,7,9} give True. Against {5},
                ' reading index 1 throws, which the Catch turns into False. An empty table gives
                ' True.
                If CDbl(x_DsTemp.Tables(0).Rows(I).Item("ref_no").ToString.Trim) <> X_Array(I) Then
                    Return False
                End If
            Next
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Returns the hardware address of the first network interface whose name contains "LOCAL" in
    ''' any letter case. Otherwise it returns the first interface's address. The address is the hex
    ''' string from PhysicalAddress.ToString with no separators.
    ''' </summary>
    Public Function GetMacAddress_Backup_31_08_2022() As String
        Dim nics() As System.Net.NetworkInformation.NetworkInterface
        nics = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
        For i As Short = 0 To UBound(nics)
            If InStr(nics(i).Name.ToString.ToUpper, "LOCAL") > 0 Then
                Return nics(i).GetPhysicalAddress().ToString()
            End If
        Next
        ' With no interfaces at all, nics(0) throws to the caller.
        Return nics(0).GetPhysicalAddress().ToString()
    End Function

    ''' <summary>
    ''' Loads one appointment by App_ID and e-mails its details as an HTML table to the customer's
    ''' address from fi_caller_master. It returns True only when the send routine reports success,
    ''' with that routine's message in X_ReturnString.
    ''' </summary>
    Public Function Send_Appointment_Email(ByVal x_App_ID As Integer, ByRef X_ReturnString As String) As Boolean
        Dim X_Sql_Command As String = ""
        Dim X_Error_Message As String = ""
        Dim Ds As New DataSet
        X_ReturnString = ""

        X_Sql_Command = "select  CONVERT(varchar(30),App_DateTime, 113) as [Appointmet_Date_Time]"
        X_Sql_Command = X_Sql_Command & ",(select item_desc from fi_itmmast where ItemID = a.itemID) as [Service_Name]"
        X_Sql_Command = X_Sql_Command & ",(select First_Name from FI_Service_Provider where Service_Provider_ID=a.SP_ID) as [Service_Provider_Name]"
        X_Sql_Command = X_Sql_Command & ",Status "
        ' The company and location names are written into the SELECT as a quoted literal, with
        ' single quotes doubled, so they appear as an ATLocation column in the mail table.
        X_Sql_Command = X_Sql_Command & ",('" & Replace(General_Variables.M_Company_Data.Name, "'", "''") & "," & Replace(General_Variables.M_Company_Data.LOC_NAME, "'", "''") & "') as [ATLocation]"
        X_Sql_Command = X_Sql_Command & ",(select EmailID from fi_caller_master where CallerIDNumber=a.Cust_ID) as [EmailID]"
        X_Sql_Command = X_Sql_Command & ",Table_Ref_No as [Room No],Notes"
        X_Sql_Command = X_Sql_Command & " from FI_App_Sch a "
        X_Sql_Command = X_Sql_Command & " where App_ID = " & x_App_ID
        Ds = GetDataSet(X_Sql_Command, X_Error_Message, "", True)
        If X_Error_Message.Trim = "" Then
            If Ds.Tables(0).Rows.Count > 0 Then
                If Ds.Tables(0).Rows(0).Item("EmailID").ToString.Trim <> "" Then
                    'Send email ges here
                    Dim X_Email_ID As String = Ds.Tables(0).Rows(0).Item("EmailID").ToString.Trim
                    ' The address column is removed before the HTML is built, so the customer's
                    ' address does not appear in the mail body.
                    Ds.Tables(0).Columns.Remove("EmailID")
                    Dim femail As String = ConvertToHtmlFile(Ds.Tables(0), "Appointment Detail", True)

                    Dim Attended As Integer = 0
                    ' Single quotes in the generated HTML are turned into double quotes.
                    femail = femail.Replace("'", Chr(34))
                    Dim M_SMTP_Server_Name As String = ""
                    Dim M_SMTP_UID As String = ""
                    Dim M_SMTP_Email_ID As String = ""
                    Dim M_SMTP_Password As String = ""
                    Dim M_SMTP_Proxy_ID As String = ""
                    Dim M_SMTP_Port_Number As String = ""
                    Dim M_SMTP_Proxy_Password As String = ""
                    Dim M_SSL_Status As Boolean
                    Dim X_Email_Message As String = ""
                    If (M_Proc_Get_SMPT_Address_From_db(M_SMTP_Server_Name, M_SMTP_Email_ID, M_SMTP_UID, M_SMTP_Password, M_SMTP_Proxy_ID, M_SMTP_Port_Number, M_SMTP_Proxy_Password, M_SSL_Status, X_Email_Message)) = Nothing Then
                    End If
                    ' The SMTP settings come from the database, but the e-mail-id argument is
                    ' replaced with the customer's address before the send call.
                    M_SMTP_Email_ID = X_Email_ID
                    If M_SMTP_Server_Name.Trim <> "" Then
                        If M_Proc_Email_CHECK_SMPT_ADDRESS(M_SMTP_Port_Number,
M_SMTP_UID, M_SMTP_Server_Name, M_SMTP_Email_ID, M_SMTP_Proxy_Password, M_SSL_Status, M_SMTP_Password.Trim, M_SMTP_Proxy_ID.Trim, "Dear Customer herwith your appointment detail", femail, "", X_Email_Message) Then
                            X_ReturnString = X_Email_Message
                            Return True
                        Else
                            X_ReturnString = X_Email_Message
                            Return False
                        End If
                    End If
                Else
                    X_ReturnString = "Email not found against customer......!"
                End If
            End If
        Else
            X_ReturnString = X_Error_Message
            Return False
        End If
        ' Reaching this line also covers a missing appointment row, a blank customer e-mail and an
        ' empty SMTP server name. No message was sent in these cases. X_ReturnString explains
        ' only the blank e-mail case.
        Return False
    End Function

    ''' <summary>
    ''' Handles one keypress of type-to-search on a C1FlexGrid bound to a DataTable. It builds the
    ''' search text in the caller's ByRef X_DG_Chractor across keystrokes, shows it in the label,
    ''' and sets the table's DefaultView.RowFilter on the current column.
    ''' </summary>
    Public Sub M_Proc_Grid_Filter_Report(dgvSearch As C1.Win.C1FlexGrid.C1FlexGrid, ByRef e As System.Windows.Forms.KeyPressEventArgs, ByRef X_DG_Chractor As String, ByRef LBL_DISPALY As Label, X_Search_Type As String)
        Dim I As Short = 0
        I = dgvSearch.Col
        Dim colName As String = dgvSearch.Cols(I).Name.ToString
        LBL_DISPALY.BackColor = Color.Black
        ' Backspace (Chr(8)) drops the last character. Every other key, control keys included, is
        ' appended.
        If e.KeyChar = Chr(8) Then
            If X_DG_Chractor.Trim.Length > 0 Then X_DG_Chractor = Mid(X_DG_Chractor, 1, X_DG_Chractor.Length - 1)
        Else
            X_DG_Chractor = X_DG_Chractor & e.KeyChar.ToString
        End If
        LBL_DISPALY.Text = X_DG_Chractor.ToString.Trim
        Dim X_IsNumber_Col As Boolean
        ' The grid's DataSource must be a DataTable; the cast sits outside the Try, so another
        ' source throws to the caller.
        Dim dataTable As DataTable = CType(dgvSearch.DataSource, DataTable)
        Dim dataView As DataView = dataTable.DefaultView
        If X_DG_Chractor.Length = 0 Then
            dataView.RowFilter = ""
        Else
            ' Text made only of spaces trims to an empty label. With at most one grid row, that
            ' clears the filter.
            If dgvSearch.Rows.Count <= 1 And LBL_DISPALY.Text.Length = 0 Then
                dataView.RowFilter = ""
            Else
                Try
                    If dgvSearch.Col >= 0 Then
                        colName = dgvSearch.Cols(dgvSearch.Col).Name.ToString
                        ' The flag is True for string columns, which get a LIKE filter. Every
                        ' other type gets a ">=" comparison.
                        If dgvSearch.Cols(dgvSearch.Col).DataType.ToString = "System.String" Then
                            X_IsNumber_Col = True
                        Else
                            X_IsNumber_Col = False
                        End If
                    End If

                    If colName <> "" Then
                        If LBL_DISPALY.Text.Trim = "" Then
                            dataView.RowFilter = ""
                        Else
                            If X_IsNumber_Col = True Then
                                ' "Global" matches anywhere in the value, and other search types
                                ' match from the start. For example, typing "ab" in a Name column
                                ' gives "[Name] like '*ab*'" or "[Name] like 'ab*'".
                                If X_Search_Type = "Global" Then
                                    dataView.RowFilter = "[" & colName & "]" & " like '*" & LBL_DISPALY.Text.Trim.Replace("'", "''") & "*'"
                                Else
                                    dataView.RowFilter = "[" & colName & "]" & " like '" & LBL_DISPALY.Text.Trim.Replace("'", "''") & "*'"
                                End If

                            Else
                                ' The typed text goes in unquoted, so typing "12" on Qty gives
                                ' "Qty >=12". Letters typed on a numeric column make RowFilter
                                ' throw, and the Catch turns the label red.
                                dataView.RowFilter = colName & " >=" & LBL_DISPALY.Text.Trim
                            End If

                        End If
                    End If

                    ' A red label signals that the filter left the grid with a single row.
                    If dgvSearch.Rows.Count = 1 And LBL_DISPALY.Text.Length > 0 Then LBL_DISPALY.BackColor = Color.Red

                Catch ex As Exception
                    LBL_DISPALY.BackColor = Color.Red
                End Try
            End If
        End If
    End Sub
End Module
