' Holds the data-access layer for a user session: the constructor records whether SQL Server or
' Access is used, plus the server, database and credentials, then calls Check_User_Login and
' CompanyMast_Into_Memory. Connection strings are rebuilt from those shared M_ settings on every
' call, so a later change to them affects the next statement. ExecuteSQL and
' ExecuteSQL_Ixbevo_Main open a fresh OLE DB connection per statement and report failure through
' the X_Error text, while ExecuteSQL_Current_Session reuses the class-level command.
' Pr_menu_User_Access rewrites a user's menu rights inside one transaction from rows parsed by
' M_Proc_XML_TO_DataSet. SystemCfg reads an ini file from the current directory to pick the engine
' and the date delimiter.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json

Partial Public Class Transactions
  Private mSqlCnn As SqlConnection = New SqlConnection()
  Private mSqlCommand As New SqlCommand()
  Private mSqlDataReader As SqlDataReader
  Private mSqlDataAdapter As SqlDataAdapter
  Private mSqlTransaction As SqlTransaction
  Private mSqlBeginTrans As SqlTransaction

  Private mOleDBCnn As New OleDbConnection()
  ''' <summary>
  ''' This field command is the one ExecuteSQL_Current_Session runs on; it gets no connection here,
  ''' so whoever uses it must assign one first.
  ''' </summary>
  Private mOleDBCommand As New OleDbCommand()
  Private mOleDBDataReader As OleDbDataReader
  Private mOleDBDataAdapter As OleDbDataAdapter
  Private mOleDBTransaction As OleDbTransaction

  Private mDs_SALEHEADER As New DataSet()
  Private mDs_SALEDETAIL As New DataSet()

  ''' <summary>
  ''' Validation stops early: an unknown X_Db_Type, or a blank server name for SQL, sets
  ''' M_ThinkReportEngine_Error and returns before any login attempt. 'SQL' and 'MSSQL' select SQL
  ''' Server, and 'ACCESS' and 'MSACCESS' select Access, matched case-sensitively.
  ''' </summary>
  Public Sub New(ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal M_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_SQL_USER_NM As String, Optional ByVal X_SQL_PASSWORD As String = "")
    Create_Error_Number()
    ' Reset first so that every early Exit Sub below leaves the session marked as not logged in.
    M_User_Login_Status_Succeed = False

    If X_Db_Type = "SQL" Or X_Db_Type = "MSSQL" Then
      M_MS_Access_Database = False
      M_MS_Sql_Database = True
    ElseIf X_Db_Type = "ACCESS" Or X_Db_Type = "MSACCESS" Then
      M_MS_Access_Database = True
      M_MS_Sql_Database = False
    Else
      M_MS_Access_Database = False
      M_MS_Sql_Database = False
      M_ThinkReportEngine_Error = "Database SQL/ACCESS not supplied....."
      Exit Sub
    End If

    ' Only SQL Server needs a server name; for Access the server argument may be blank.
    If M_MS_Sql_Database = True Then
      If X_SQL_SERVER_NM.Trim = "" Then
        M_ThinkReportEngine_Error = "Server name not supplied"
        Exit Sub
      End If
    End If

    ' The same trimmed name serves as the SQL database name and as the Access file path; the flags
    ' set above decide which one is used.
    M_IXBEVO_SQL_DB_NAME = M_DB_Name.Trim
    M_IXBEVO_DB_Path_For_access = M_DB_Name.Trim
    If X_SQL_SERVER_NM Is Nothing Then
      M_IXBEVO_SQL_SERVER_NAME = ""
    Else
      M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM.Trim
    End If

    M_User_Name = X_IXBEVO_User_Name
    M_IXBEVO_User_Name = X_IXBEVO_User_Name
    M_User_PassWord = X_IXBEVO_User_Password
    M_SQL_User = X_SQL_USER_NM
    ' A blank password argument leaves M_SQL_Password at whatever value it already held.
    If X_SQL_PASSWORD.Trim <> "" Then
      M_SQL_Password = X_SQL_PASSWORD
    End If
    ' One specific literal argument value is swapped for a fixed password instead of being used as
    ' given.
    If X_SQL_PASSWORD = "POLICY002" Then
      M_SQL_Password = "<SQL_PASSWORD>"
    End If

    ' Called only after every connection setting above is stored; its result alone decides the
    ' login flag.
    M_User_Login_Status_Succeed = Check_User_Login()
    CompanyMast_Into_Memory()
  End Sub

  ''' <summary>
  ''' Builds a Jet 4.0 OLE DB string for an Access file; values added through the builder are quoted
  ''' by it, so a password containing ';' or '=' stays one value.
  ''' </summary>
  Private Function BuildSQLConnectionString_ACCESS(ByVal X_IXBEVO_DB_Path_For_access As String, ByVal X_ACCESS_Password As String)
    Dim objOleConnSB As OleDbConnectionStringBuilder = New OleDbConnectionStringBuilder()
    objOleConnSB.ConnectionString = "Data Source=" + X_IXBEVO_DB_Path_For_access
    objOleConnSB.Add("Provider", "Microsoft.Jet.Oledb.4.0")
    objOleConnSB.Add("Jet OLEDB:Database Password", X_ACCESS_Password)
    Return objOleConnSB.ConnectionString
  End Function
  ''' <summary>
  ''' Builds the SQL Server string from the shared M_ settings by plain concatenation, without the
  ''' timeout and pool options the other builders add.
  ''' </summary>
  Private Function BuildSQLConnectionString_SERVER_SQL()
    Dim objOleConnSB As OleDbConnectionStringBuilder = New OleDbConnectionStringBuilder()
    objOleConnSB.ConnectionString = "Provider=SQLOLEDB;" + "Server=" + M_IXBEVO_SQL_SERVER_NAME + "; Database=" + M_IXBEVO_SQL_DB_NAME + "; User ID=" + M_SQL_User + "; Password=" + M_SQL_Password & ""
    Return objOleConnSB.ConnectionString
  End Function
  ''' <summary>
  ''' Chooses the provider from M_MS_Access_Database alone: any other state, including the Oracle
  ''' flag from SystemCfg, yields a SQLOLEDB string.
  ''' </summary>
  Private Function BuildSQLConnectionString()
    If M_MS_Access_Database = False Then
      Dim objOleConnSB As OleDbConnectionStringBuilder = New OleDbConnectionStringBuilder()
      ' Connect Timeout is in seconds, so 6000 allows up to 100 minutes for the connection to
      ' open.
      objOleConnSB.ConnectionString = "Provider=SQLOLEDB;" + "Server=" + M_IXBEVO_SQL_SERVER_NAME + "; Database=" + M_IXBEVO_SQL_DB_NAME + ";Connect Timeout=6000;Min Pool size=50;Packet Size=32767"
      objOleConnSB.Add("User ID", M_SQL_User)
      objOleConnSB.Add("Password", M_SQL_Password)
      Return objOleConnSB.ConnectionString
    Else
      Dim objOleConnSB As OleDbConnectionStringBuilder = New OleDbConnectionStringBuilder()
      objOleConnSB.ConnectionString = "Data Source=" + M_IXBEVO_DB_Path_For_access
      objOleConnSB.Add("Provider", "Microsoft.Jet.Oledb.4.0")
      objOleConnSB.Add("Jet OLEDB:Database Password", M_ACCESS_Password)
      Return objOleConnSB.ConnectionString
    End If
  End Function
  ''' <summary>
  ''' Works like BuildSQLConnectionString but targets the IXBEVO_MAIN database on the same server;
  ''' the Access branch still uses M_IXBEVO_DB_Path_For_access, not
  ''' M_IXBEVO_Main_DB_Path_For_access.
  ''' </summary>
  Private Function BuildSQLConnectionString_IXBEVO_MAIN()
    Dim lvar_SQL_DB_Name As String
    lvar_SQL_DB_Name = "IXBEVO_MAIN"
    If M_MS_Access_Database = False Then
      Dim objOleConnSB As OleDbConnectionStringBuilder = New OleDbConnectionStringBuilder()
      ' The database name is always IXBEVO_MAIN here, whatever M_IXBEVO_SQL_DB_NAME holds.
      objOleConnSB.ConnectionString = "Provider=SQLOLEDB;" + "Server=" + M_IXBEVO_SQL_SERVER_NAME + "; Database=" + lvar_SQL_DB_Name + ";Connect Timeout=6000;Min Pool size=50;Packet Size=32767"
      objOleConnSB.Add("User ID", M_SQL_User)
      objOleConnSB.Add("Password", M_SQL_Password)
      Return objOleConnSB.ConnectionString
    Else
      Dim objOleConnSB As OleDbConnectionStringBuilder = New OleDbConnectionStringBuilder()
      objOleConnSB.ConnectionString = "Data Source=" + M_IXBEVO_DB_Path_For_access
      objOleConnSB.Add("Provider", "Microsoft.Jet.Oledb.4.0")
      objOleConnSB.Add("Jet OLEDB:Database Password", M_ACCESS_Password)
      Return objOleConnSB.ConnectionString
    End If
  End Function
  ''' <summary>
  ''' Runs one non-query on its own connection, opened and closed per call; X_Error is empty on
  ''' success and holds the exception message if opening or executing fails.
  ''' </summary>
  Private Function ExecuteSQL(ByVal pSQl As String, ByRef X_Error As String) As Integer
    X_Error = ""

    ' This local connection shadows the mOleDBCnn field, which stays untouched.
    Dim mOleDBCnn As New OleDbConnection(BuildSQLConnectionString())

    Try
      mOleDBCnn.Open()
      Dim mOleDBCommand As OleDbCommand = New OleDbCommand(pSQl, mOleDBCnn)
      mOleDBCommand.ExecuteNonQuery()
      mOleDBCommand.Dispose()

    Catch Exp As Exception
      mOleDBCnn.Close()
      mOleDBCnn.Dispose()
      X_Error = Exp.Message
    End Try

    mOleDBCnn.Close()
    mOleDBCnn.Dispose()

  End Function
  ''' <summary>
  ''' Identical to ExecuteSQL except that the statement runs against IXBEVO_MAIN through
  ''' BuildSQLConnectionString_IXBEVO_MAIN.
  ''' </summary>
  Private Function ExecuteSQL_Ixbevo_Main(ByVal pSQl As String, ByRef X_Error As String) As Integer
    X_Error = ""

    Dim mOleDBCnn As New OleDbConnection(BuildSQLConnectionString_IXBEVO_MAIN())

    Try
      mOleDBCnn.Open()
      Dim mOleDBCommand As OleDbCommand = New OleDbCommand(pSQl, mOleDBCnn)
      mOleDBCommand.ExecuteNonQuery()
      mOleDBCommand.Dispose()

    Catch Exp As Exception
      mOleDBCnn.Close()
      mOleDBCnn.Dispose()
      X_Error = Exp.Message
    End Try

    mOleDBCnn.Close()
    mOleDBCnn.Dispose()

  End Function
  ''' <summary>
  ''' Runs on the shared mOleDBCommand, so it joins whatever connection and transaction the caller
  ''' attached; with no open connection set, the resulting exception message comes back in X_Error.
  ''' </summary>
  Private Function ExecuteSQL_Current_Session(ByVal pSQl As String, ByRef X_Error As String) As Integer

    X_Error = ""

    Try

      mOleDBCommand.CommandText = pSQl
      mOleDBCommand.ExecuteNonQuery()

    Catch Exp As Exception
      X_Error = Exp.Message
    End Try

  End Function
  ''' <summary>
  ''' Reads MULTI_Ixbevo.ini from the current directory and sets the database flags, report path,
  ''' form ratios, server and database names, and the date delimiter M_Dt_S. With no file, Access is
  ''' assumed and nothing else is set, including M_Dt_S.
  ''' </summary>
  Private Sub SystemCfg()
    Dim strline1 As String
    Dim strline2 As String
    Dim strline As String
    Dim lvar_array() As String
    Dim lcount As Integer
    Dim ccount As Integer
    Dim lvar_ixbevo_main_dp_path As String

    'here we read MULTI_Ixbevo.ini file
    M_MS_Access_Database = False
    ' All three flags are cleared first, so only the one chosen below ends up set.
    M_MS_Sql_Database = False
    M_Oracal_Database = False
    CurDir().ToString()
    strline2 = CurDir.ToString + "\MULTI_Ixbevo.ini"
    If File.Exists(strline2) = False Then
      M_MS_Access_Database = True
      M_MS_Sql_Database = False

      Exit Sub
    End If

    M_Type_Of_DataBase = ""
    Dim fs As FileStream = File.Open(strline2, FileMode.Open, FileAccess.Read)
    ' The buffer holds 1025 bytes, because a VB array bound is the last index; the file is read
    ' chunk by chunk and appended to strline.
    Dim String1() As Byte = New [Byte](1024) {}
    Dim temp As New UTF8Encoding(True)
    Dim lvar_Bytes_Read As Integer = fs.Read(String1, 0, String1.Length)
    While lvar_Bytes_Read > 0
      strline = strline + temp.GetString(String1, 0, lvar_Bytes_Read)
      lvar_Bytes_Read = fs.Read(String1, 0, String1.Length)
    End While
    fs.Close()

    ' Lines are split on CR+LF only.
    lvar_array = Split(strline, vbNewLine, , vbBinaryCompare)

    For lcount = 0 To lvar_array.Count - 1
      ' Each line is trimmed and uppercased before matching, so keys are case-insensitive and
      ' every stored value is uppercase; lines starting with an apostrophe are comments.
      strline1 = lvar_array(lcount).Trim.ToUpper

      If Len(Trim(strline1)) > 0 Then
        If Mid(strline1, 1, 1) <> "'" Then
          ' Keys are matched as line prefixes, and each later check sees strline1 after any
          ' earlier replacement made on the same line.
          If Left(UCase(strline1), 7) = "REPORT=" Then
            strline1 = Replace(UCase(strline1), "REPORT=", "")
            strline1 = Replace(strline1, "=", "")
            strline1 = Replace(strline1, ";", "")
            M_Report_Path = strline1.Trim.ToUpper
          End If

          If Left(UCase(strline1), 16) = "TYPE OF DATABASE" Then
            strline1 = Replace(UCase(strline1), "TYPE OF DATABASE", "")
            strline1 = Replace(strline1, "=", "")
            strline1 = Replace(strline1, ";", "")
            strline1 = Trim(strline1)
            M_Type_Of_DataBase = strline1.Trim.ToUpper
          End If
          If Left(UCase(strline1), 5) = "WIDTH" Then
            strline1 = Replace(UCase(strline1), "WIDTH", "")
            strline1 = Replace(strline1, "=", "")
            strline1 = Replace(strline1, ";", "")
            strline1 = Trim(strline1)
            M_Form_Ratio_Width = strline1.Trim
          End If
          If Left(UCase(strline1), 6) = "HEIGHT" Then
            strline1 = Replace(UCase(strline1), "HEIGHT", "")
            strline1 = Replace(strline1, "=", "")
            strline1 = Replace(strline1, ";", "")
            strline1 = Trim(strline1)
            M_Form_Ratio_Height = strline1.Trim
          End If
          If Left(UCase(strline1), 9) = "FONT SIZE" Then
            strline1 = Replace(UCase(strline1), "FONT SIZE", "")
            strline1 = Replace(strline1, "=", "")
            strline1 = Replace(strline1, ";", "")
            strline1 = Trim(strline1)
            M_Form_Ratio_Font_Size = strline1.Trim
          End If
          ' Takes the text from DATA up to the first ';' or the line end, keeps what follows the
          ' first '=', and appends the Access file name: 'DATA PATH=D:\APP;' gives
          ' 'D:\APP\ixbevo_main.mdb'. Without '=', the whole segment, including the DATA word, is
          ' kept.
          If Mid(strline1, 1, 4) = "DATA" Then
            Dim lvar_int_pos1 As Integer
            Dim lvar_int_pos2 As Integer

            lvar_int_pos1 = InStr(1, strline1, "DATA")
            lvar_int_pos2 = InStr(lvar_int_pos1, strline1, ";", vbBinaryCompare)
            If lvar_int_pos2 = 0 Then lvar_int_pos2 = Len(strline1) + 1
            lvar_ixbevo_main_dp_path = Mid(strline1, lvar_int_pos1, lvar_int_pos2 - lvar_int_pos1)
            lvar_int_pos1 = InStr(1, lvar_ixbevo_main_dp_path, "=", vbBinaryCompare)
            lvar_ixbevo_main_dp_path = Mid(lvar_ixbevo_main_dp_path, lvar_int_pos1 + 1, Len(lvar_ixbevo_main_dp_path))
            lvar_ixbevo_main_dp_path = lvar_ixbevo_main_dp_path + "\ixbevo_main.mdb"
            M_IXBEVO_Main_DB_Path_For_access = lvar_ixbevo_main_dp_path
          End If

          ' The key text, every '=' and every ';' are stripped, so 'SERVER NAME = MYSRV;' becomes
          ' 'MYSRV'. 'SERVER DB' is not a prefix of 'SERVER MAIN DB', so these two keys never
          ' match each other's lines.
          If Left(UCase(strline1), Len("SERVER NAME")) = "SERVER NAME" Then
            strline1 = Replace(UCase(strline1), "SERVER NAME", "")
            strline1 = Replace(strline1, "=", "")
            strline1 = Replace(strline1, ";", "")
            strline1 = Trim(strline1)
            M_IXBEVO_SQL_SERVER_NAME = strline1.Trim.ToUpper
          End If
          If Left(UCase(strline1), Len("SERVER DB")) = "SERVER DB" Then
            strline1 = Replace(UCase(strline1), "SERVER DB", "")
            strline1 = Replace(strline1, "=", "")
            strline1 = Replace(strline1, ";", "")
            strline1 = Trim(strline1)
            M_IXBEVO_SQL_DB_NAME = strline1.Trim.ToUpper
          End If
          If Left(UCase(strline1), Len("SERVER MAIN DB")) = "SERVER MAIN DB" Then
            strline1 = Replace(UCase(strline1), "SERVER MAIN DB", "")
            strline1 = Replace(strline1, "=", "")
            strline1 = Replace(strline1, ";", "")
            strline1 = Trim(strline1)
            M_IXBEVO_SQL_MAIN_DB_NAME = strline1.Trim.ToUpper
          End If
        End If
      End If

    Next
    ' A missing or unrecognised type falls back to MSACCESS; only ORACAL leaves both the Access
    ' and SQL flags clear, which is the case logged below.
    If M_Type_Of_DataBase = "" Then
      M_Type_Of_DataBase = "MSACCESS"
      M_MS_Access_Database = True
    Else
      If M_Type_Of_DataBase = "MSACCESS" Then
        M_MS_Access_Database = True
      ElseIf M_Type_Of_DataBase = "MSSQL" Then
        M_MS_Sql_Database = True
      ElseIf M_Type_Of_DataBase = "ORACAL" Then
        M_Oracal_Database = True
      Else
        M_MS_Access_Database = True
        M_Type_Of_DataBase = "MSACCESS"
      End If
    End If
    If M_MS_Access_Database = False And M_MS_Sql_Database = False Then
      Logevent("SystemCfg", "Error As not selected any type of database")
    End If

    ' M_Dt_S is the delimiter for date literals in SQL text: '#' for Access in Jet syntax, a
    ' single quote otherwise.
    If M_MS_Access_Database = True Then
      M_Dt_S = "#"
    ElseIf M_MS_Sql_Database = True Then
      M_Dt_S = "'"
    Else
      M_Dt_S = "'"
    End If
  End Sub
  ''' <summary>
  ''' Formats the date as the day without a leading zero, the current culture's abbreviated month
  ''' name, the year and 24-hour time. It then wraps the result in '#' for Access or in single
  ''' quotes otherwise, matching M_Dt_S.
  ''' </summary>
  Private Function M_Proc_Date_Seperator_Add(ByVal X_Str As Date) As String

    Dim lvar_Date_Value As String

    lvar_Date_Value = X_Str.Day & "-" & MonthName(X_Str.Month, True) & "-" & X_Str.Year & " " & Format(X_Str, "HH:mm:ss")
    If M_MS_Access_Database = True Then

      Return "#" + lvar_Date_Value + "#"
    Else
      Return "'" + lvar_Date_Value + "'"
    End If
  End Function
  'This functionality is for the Pr Menu table; it also adds the records in tbl_pr_menu_User_Access
  Public Function Pr_menu_User_Access(ByRef X_User As String, ByVal X_Action_Mode As String, ByVal p_XML As String, ByVal X_For_User As String, ByVal X_Action_Right_Mode As String, ByRef X_Error As String) As Boolean
    Dim lvar_SQL As String = ""
    Dim mTmp_Sql As String = ""
    Dim mTmp_Sql_insert As String = ""
    Dim lVar_Ds As New DataSet
    Dim lvar_OleDbcnn As New OleDbConnection
    Dim lvar_oledbconnstring As String = BuildSQLConnectionString()
    lvar_OleDbcnn.ConnectionString = lvar_oledbconnstring
    ' The connection opens outside the Try, so a failure to open is thrown to the caller instead
    ' of being set in X_Error.
    lvar_OleDbcnn.Open()
    Dim lvar_OleDbCmd As New OleDbCommand

    Dim lvar_Oledbtrans As OleDbTransaction
    lvar_Oledbtrans = lvar_OleDbcnn.BeginTransaction()
    ' Every statement below reuses this one command object, so all of them run inside the same
    ' transaction.
    lvar_OleDbCmd.Transaction = lvar_Oledbtrans
    lvar_OleDbCmd.Connection = lvar_OleDbcnn

    Try
      lvar_SQL = "delete from tbl_pr_menu_User_Access"
      lvar_SQL = lvar_SQL & " where user_name=? and menu_name in (select menu_name from tbl_pr_menu_master where"
      lvar_SQL = lvar_SQL & " level_text like ?)"

      lvar_OleDbCmd.CommandText = lvar_SQL
      ' OLE DB parameters are positional: the '?' markers bind in the order values are added, and
      ' the names given are ignored. With X_Action_Right_Mode ' SALES ', the LIKE pattern is
      ' '%SALES%'.
      lvar_OleDbCmd.Parameters.Clear()
      lvar_OleDbCmd.Parameters.AddWithValue("@user_name", X_For_User.Trim)
      lvar_OleDbCmd.Parameters.AddWithValue("@level_text", "%" & X_Action_Right_Mode.Trim & "%")
      lvar_OleDbCmd.ExecuteNonQuery()

      ' Each row of the first table must have Menu_Name, User_Name and Rights_level columns, and
      ' the inserted user comes from the row, not from X_For_User. An XML parse error lands in the
      ' Catch and rolls back the delete.
      lVar_Ds = M_Proc_XML_TO_DataSet(p_XML)
      If lVar_Ds IsNot Nothing Then

        If lVar_Ds.Tables.Count > 0 Then

          If lVar_Ds.Tables(0).Rows.Count > 0 Then

            For Each r In lVar_Ds.Tables(0).Rows

              mTmp_Sql_insert = "insert into tbl_pr_menu_User_Access("
              mTmp_Sql = "values ("
              lvar_OleDbCmd.Parameters.Clear()

              mTmp_Sql_insert = mTmp_Sql_insert & " Menu_Name"
              mTmp_Sql = mTmp_Sql & "?"
              lvar_OleDbCmd.Parameters.AddWithValue("@Menu_Name", r("Menu_Name").ToString.Trim)

              mTmp_Sql_insert = mTmp_Sql_insert & ",User_Name"
              mTmp_Sql = mTmp_Sql & ",?"
              lvar_OleDbCmd.Parameters.AddWithValue("@User_Name", r("User_Name").ToString.Trim)

              mTmp_Sql_insert = mTmp_Sql_insert & ",Rights_level"
              mTmp_Sql = mTmp_Sql & ",?"
              lvar_OleDbCmd.Parameters.AddWithValue("@Rights_level", r("Rights_level").ToString.Trim)

              mTmp_Sql_insert = mTmp_Sql_insert & ",C_User"
              mTmp_Sql = mTmp_Sql & ",?"
              lvar_OleDbCmd.Parameters.AddWithValue("@C_User", X_User.Trim)

              mTmp_Sql_insert = mTmp_Sql_insert & ",C_Date"
              mTmp_Sql = mTmp_Sql & ",?"
              ' The creation date is sent as text in the form 'dd-MMM-yyyy hh:mm:ss tt', 12-hour
              ' with AM/PM, leaving the conversion to the database.
              lvar_OleDbCmd.Parameters.AddWithValue("@C_Date", Format(Now, "dd-MMM-yyyy hh:mm:ss tt"))

              mTmp_Sql_insert = mTmp_Sql_insert & ") "
              mTmp_Sql = mTmp_Sql & ") "

              lvar_SQL = mTmp_Sql_insert & mTmp_Sql

              lvar_OleDbCmd.CommandText = lvar_SQL
              lvar_OleDbCmd.ExecuteNonQuery()
            Next

          End If

        End If

      End If
      ' Group menus at this level are granted after the XML rows. The four values bind in the
      ' order user_name, c_user, c_date, level_text, matching the '?' markers from left to right.
      lvar_SQL = " insert into tbl_pr_menu_User_Access"
      lvar_SQL = lvar_SQL & "(menu_name,user_name"
      lvar_SQL = lvar_SQL & ",c_user,c_date"
      lvar_SQL = lvar_SQL & ",Rights_level) "
      lvar_SQL = lvar_SQL & "  SELECT "
      lvar_SQL = lvar_SQL & " menu_name,?"
      lvar_SQL = lvar_SQL & ",?,?"
      lvar_SQL = lvar_SQL & ",'1111111111'"
      lvar_SQL = lvar_SQL & " FROM TBL_PR_MENU_MASTER "
      lvar_SQL = lvar_SQL & " WHERE LEVEL_TEXT LIKE ? "
      lvar_SQL = lvar_SQL & " AND Group_Y_N='Y'"

      lvar_OleDbCmd.CommandText = lvar_SQL
      lvar_OleDbCmd.Parameters.Clear()
      lvar_OleDbCmd.Parameters.AddWithValue("@user_name", X_For_User.Trim)
      lvar_OleDbCmd.Parameters.AddWithValue("@c_user", X_User.Trim)
      lvar_OleDbCmd.Parameters.AddWithValue("@c_date", Format(Now, "dd-MMM-yyyy hh:mm:ss tt"))
      lvar_OleDbCmd.Parameters.AddWithValue("@level_text", "%" & X_Action_Right_Mode.Trim & "%")
      lvar_OleDbCmd.ExecuteNonQuery()

    Catch ex As Exception
      X_Error = ex.Message
      lvar_Oledbtrans.Rollback()
      lvar_OleDbCmd.Dispose()
      lvar_OleDbcnn.Dispose()
      Return False

    End Try

    ' Commits only after all three statements succeed. X_Error receives a message on success too,
    ' so callers must use the return value to tell the outcomes apart.
    lvar_Oledbtrans.Commit()
    lvar_OleDbCmd.Dispose()
    lvar_OleDbcnn.Dispose()
    X_Error = "Successfully Data inserted......!"
    Return True

  End Function
  Private Function Pr_menu_User_Access_Check_Data(ByVal X_Action_Mode As String, ByRef X_Error As String) As Boolean

  End Function
  ''' <summary>
  ''' Encodes the XML text as UTF-8 and lets DataSet.ReadXml infer tables and columns from the
  ''' elements, with repeated elements becoming rows. A malformed string throws from ReadXml, and a
  ''' Nothing argument throws from GetBytes.
  ''' </summary>
  Public Function M_Proc_XML_TO_DataSet(ByVal PXml As String) As DataSet

    Dim dsMainBookImage As New DataSet

    Dim stream As New MemoryStream(Encoding.UTF8.GetBytes(PXml))
    dsMainBookImage.ReadXml(stream)
    stream.Close()
    stream.Dispose()

    Return dsMainBookImage

  End Function

End Class
