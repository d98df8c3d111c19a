' Sets up report access to either a SQL Server or an Access database, then builds a sales summary
' from settled payments. The constructor must run first. It fills shared settings that later steps
' read: credentials, the database-type flags, the company tag and tax country, and the date
' delimiter. Sale_Summary creates two uniquely named work tables and fills one with sections in
' order: payment-method totals, a grand total, spacer rows, order-type net amounts, more spacers,
' and item-group amounts. It then reads that table back and drops both tables. Each statement goes
' through Sale_Summary_Exec, which keeps only the first error. Sale_Summary_Date renders date
' literals in the syntax of the active database.
Option Strict Off
Option Explicit On

Imports PrisaTro.PrisaTro_General_Procs
Imports PrisaTro.PrisaTro_General_Variables
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Printing
Imports System.Printing
Imports Newtonsoft.Json
Imports System.Data.OleDb

Partial Public Class Reports


    Dim mOleDBCnn As New OleDb.OleDbConnection
    Dim mOleDBCommand As New OleDb.OleDbCommand
    Dim mOleDBDataReader As OleDb.OleDbDataReader
    Dim mOleDBDataAdapter As OleDb.OleDbDataAdapter
    Dim mOleDBTransaction As OleDb.OleDbTransaction

    Dim mSqlCnn As New System.Data.SqlClient.SqlConnection()
    Dim mSqlCommand As New System.Data.SqlClient.SqlCommand
    Dim mSqlDataReader As SqlClient.SqlDataReader
    Dim mSqlDataAdapter As SqlClient.SqlDataAdapter
    Dim mSqlTransaction, mSqlBeginTrans As Data.SqlClient.SqlTransaction

    ''' <summary>
    ''' Amount format with group separators and two decimals, so 1234567.5 renders as
    ''' "1,234,567.50".
    ''' </summary>
    Public M_Digit_Format As String = "##,###,##0.00"
    ''' <summary>
    ''' Rule lines of equal width for text report layouts: dashes, stars, and a double line for
    ''' totals.
    ''' </summary>
    Private X_Line_Dot As String = "-------------------------------------------------------"
    Private X_Line_Star As String = "*******************************************************"
    Private X_Line_Total As String = "======================================================="

    Private X_Str As String
    Private X_Error As String

    Private XX_TAX_Country As String = ""
    Private M_Company_Country_TAG As String = ""

    Dim XXX_FI_Cashier_IN_OUT_Log As Integer
    Dim XXX_Cashier_ID As Integer

    Dim MReport_IXBEVO_SQL_SERVER_NAME As String = ""
    Dim MReport_IXBEVO_SQL_DB_NAME As String = ""
    Dim MReport_SQL_User As String = "<SQL_PASSWORD>"
    Dim MReport_SQL_Password As String = ""


    Public Sub New(ByVal X_Local_Station As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal M_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_SQL_USER_NAME As String, ByVal X_SQL_PWD As String)
        'Initialising following properties for Class ThinkReportEngine
        'X_Local_Station = "True" if batch jobs are not required at this station
        'X_IXBEVO_User_Name = "User Name" with which reports are to be popped up.
        'X_IXBEVO_USER_PASSWORD = PASSWORD
        'X_Db_Type = "SQL" or "ACCESS" -> SQL server or ACCESS database to use
        'M_DB_Name = "DATABASE" Path  for ACCESS Or similarly Database name for SQL server
        'X_SQL_SERVER_NM = Server name for SQL

        If X_SQL_USER_NAME = "" Then
            ' An empty user name falls back to "sa", and an empty password falls back to a
            ' configured default.
            X_SQL_USER_NAME = "sa"
        End If
        If X_SQL_PWD = "" Then
            X_SQL_PWD = "<SQL_PASSWORD>"
        End If

        If X_SQL_PWD = "POLICY002" Then
            X_SQL_PWD = "<POLICY_SQL_PASSWORD>"
        End If


        ' The resolved credentials are stored before any query below runs, since the company
        ' lookups further down need a working connection.
        M_SQL_User = X_SQL_USER_NAME
        M_SQL_Password = X_SQL_PWD

        M_User_Login_Status_Succeed = False
        ' Scale factors are measured against an 800x600 layout, so a 1600x1200 screen gives 2 for
        ' both ratios.
        M_Form_Ratio_Height = M_Screen_Height / 600
        M_Form_Ratio_Width = M_Screen_Width / 800


        ' The match is case-sensitive, and "SQL" and "MSSQL" both select SQL Server. Any other
        ' value clears both flags, records the message in M_ThinkReportEngine_Error and returns
        ' before any query, so callers must check that message.
        If X_Db_Type = "SQL" Or X_Db_Type = "MSSQL" Then
            M_MS_Access_Database = False
            M_MS_Sql_Database = True
        ElseIf X_Db_Type = "ACCESS" Then
            M_MS_Access_Database = True
            M_MS_Sql_Database = False
        Else
            M_MS_Access_Database = False
            M_MS_Sql_Database = False
            M_ThinkReportEngine_Error = "Database SQL/ACCESS not supplied....."
            Exit Sub
        End If

        If M_MS_Sql_Database = True Then
            ' A server name is required only for SQL Server; the Access path arrives in M_DB_Name
            ' instead.
            If X_SQL_SERVER_NM.Trim = "" Then
                M_ThinkReportEngine_Error = "Server name not supplied"
                Exit Sub
            End If
        End If

        M_Local_Station = X_Local_Station
        ' The same trimmed value fills both the SQL database name and the Access path, and the
        ' database-type flags decide which one is used.
        M_IXBEVO_SQL_DB_NAME = M_DB_Name.Trim
        M_IXBEVO_DB_Path_For_access = M_DB_Name.Trim

        If X_SQL_SERVER_NM Is Nothing Then
            M_IXBEVO_SQL_SERVER_NAME = ""
        Else
            M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM.Trim
        End If

        M_User_Name = X_IXBEVO_User_Name
        M_User_PassWord = X_IXBEVO_User_Password

        M_ComputerName = My.Computer.Name.Trim

        XX_TAX_Country = M_Get_TAX_Country()

        Dim DsX As New DataSet

        ' Only the first row of the company master is read. If the table is empty, M_Company_Tag
        ' keeps whatever value it already had.
        X_Str = "select comp_tag from FI_Company_MASTER"
        DsX = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim = "" Then
            If DsX IsNot Nothing Then
                If DsX.Tables(0).Rows.Count > 0 Then
                    M_Company_Tag = DsX.Tables(0).Rows(0).Item("comp_tag").ToString.Trim
                End If
            End If
        End If

        DsX.Dispose()
        DsX = Nothing

        'Added for GST
        X_Str = "select TAX_Country from FI_Company_MASTER"
        DsX = GetDataSet(X_Str, X_Error, "", False)
        If X_Error.Trim = "" Then
            If DsX IsNot Nothing Then
                If DsX.Tables(0).Rows.Count > 0 Then
                    M_Company_Country_TAG = DsX.Tables(0).Rows(0).Item("TAX_Country").ToString.Trim
                End If
            End If
        End If

        If X_Error = "" Then
            DsX.Dispose()
        End If
        DsX = Nothing

        ' M_Dt_S is the date delimiter: Access wraps date literals in #, while SQL Server uses
        ' single quotes.
        If M_MS_Access_Database = True Then
            M_Dt_S = "#"
        Else
            M_Dt_S = "'"
        End If

        ' This runs last, after the database flags, credentials and delimiter are all set.
        Set_Variables_from_FI_Company_MASTER(X_Error)

    End Sub


    ''' <summary>
    ''' X_From goes through CDate, which uses the current culture, while X_To is already a Date.
    ''' Both range ends are inclusive. The rows come back in the returned DataSet, and X_Result_Str
    ''' holds the first error text, or "" if every step succeeded.
    ''' </summary>
    Public Function Sale_Summary(ByVal X_From As String, ByVal X_To As Date, ByRef X_Result_Str As String) As DataSet
        Dim M_DsX As New DataSet()
        Dim M_TempTable As String
        Dim M_V1 As String
        Dim M_From As Date = CDate(X_From)
        X_Result_Str = ""
        ' Two separate names are generated from the user name, one for the result table and one,
        ' tagged "Te", for the per-line work table dropped later.
        M_TempTable = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")

        M_V1 = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")

        X_Str = "Create table tempX(type varchar(50),Amount float) "
        X_Str = X_Str.Replace("tempX", M_TempTable)
        Sale_Summary_Exec(X_Str, X_Result_Str)

        X_Str = "insert into " & M_TempTable & "(Type,Amount)" & " select"
        ' The payment-method name comes from a correlated subquery. A Payment_Code missing from
        ' FI_Payment_Method_Master yields a NULL Type on that row.
        X_Str = X_Str & " (select Name " & " from FI_Payment_Method_Master" & " where Code=a.Payment_Code) as [Payment Method]"
        X_Str = X_Str & ",sum(BC_AmountPaid) "
        X_Str = X_Str & " from FI_Payment_SETTLED a  "
        X_Str = X_Str & " WHERE  Payment_Date  >=" & Sale_Summary_Date(M_From)
        X_Str = X_Str & " and Payment_Date  <=" & Sale_Summary_Date(X_To)
        X_Str = X_Str & " group by Payment_Code"

        Sale_Summary_Exec(X_Str, X_Result_Str)

        X_Str = "insert into " & M_TempTable & "(Type,Amount)" & " select"
        ' The Total row sums every payment in the range without grouping. If no payments match,
        ' its Amount is NULL.
        X_Str = X_Str & " 'Total' "
        X_Str = X_Str & ",sum(BC_AmountPaid) "
        X_Str = X_Str & " from FI_Payment_SETTLED a  "
        X_Str = X_Str & " WHERE  Payment_Date  >=" & Sale_Summary_Date(M_From)
        X_Str = X_Str & " and Payment_Date  <=" & Sale_Summary_Date(X_To)

        Sale_Summary_Exec(X_Str, X_Result_Str)

        ' Rows with only a Type and a NULL Amount act as blank spacers between report sections.
        X_Str = "insert into " & M_TempTable & "(Type) values('   ')"

        Sale_Summary_Exec(X_Str, X_Result_Str)

        X_Str = "insert into " & M_TempTable & "(Type) values('   ')"

        Sale_Summary_Exec(X_Str, X_Result_Str)

        X_Str = "insert into " & M_TempTable & "(Type,Amount) "
        ' The order-type section covers invoices that have any payment in the range. Using IN
        ' means an invoice paid in several parts is still counted once.
        X_Str = X_Str & " SELECT (select MODE_NAME from "
        X_Str = X_Str & " MODE_MASTER  where MODE_Code=a.orderType)"
        X_Str = X_Str & ",SUM(Net_Amount)   "
        X_Str = X_Str & " from FI_giishead_SETTLED A "
        X_Str = X_Str & " where ref_no in (select Invoice_ID  "
        X_Str = X_Str & " from FI_Payment_SETTLED"
        X_Str = X_Str & " WHERE  Payment_Date  >=" & Sale_Summary_Date(M_From)
        X_Str = X_Str & " and Payment_Date  <=" & Sale_Summary_Date(X_To)
        X_Str = X_Str & ")"
        X_Str = X_Str & " group by OrderType"

        Sale_Summary_Exec(X_Str, X_Result_Str)

        X_Str = "insert into " & M_TempTable & "(Type) values('')"

        Sale_Summary_Exec(X_Str, X_Result_Str)

        X_Str = "insert into " & M_TempTable & "(Type) values('')"

        Sale_Summary_Exec(X_Str, X_Result_Str)

        X_Str = "select "
        ' SELECT INTO creates M_V1 on the fly, with one row per invoice line. For example, qty 3
        ' at rate 2.5 gives Amount 7.5. GrpName is NULL when the item or its group has no match.
        X_Str = X_Str & " (select GRP_SNAME from FI_grp_master x , FI_itmmast y " & " where y.item_cd = a.item_cd and x.grp_cd=y.grp_cd) as [GrpName]  "
        X_Str = X_Str & ",(qty*rate) as [Amount]"
        X_Str = X_Str & " into " & M_V1
        X_Str = X_Str & " " & " from FI_GIISFTR_SETTLED a "
        X_Str = X_Str & " where ref_no in (select Invoice_ID  "
        X_Str = X_Str & " from FI_Payment_SETTLED"
        X_Str = X_Str & " WHERE  Payment_Date  >=" & Sale_Summary_Date(M_From)
        X_Str = X_Str & " and Payment_Date  <=" & Sale_Summary_Date(X_To)
        X_Str = X_Str & ")"

        Sale_Summary_Exec(X_Str, X_Result_Str)

        ' Nulls are renamed so that unmatched lines group together under one readable label.
        X_Str = "update " & M_V1 & " set GrpName='Not Available' where GrpName is null"

        Sale_Summary_Exec(X_Str, X_Result_Str)

        X_Str = "insert into " & M_TempTable & "(Type,Amount) "
        X_Str = X_Str & "select GrpName,sum(Amount) from " & M_V1
        X_Str = X_Str & " group by GrpName"
        X_Str = X_Str & " Order by GrpName"

        Sale_Summary_Exec(X_Str, X_Result_Str)

        X_Str = "select * from " & M_TempTable

        ' The result table is loaded before the drops below, so the returned DataSet is unaffected
        ' by them. A read error is recorded only if no earlier step failed.
        M_DsX = GetDataSet(X_Str, X_Error, "", True)
        If X_Result_Str = "" AndAlso X_Error IsNot Nothing AndAlso X_Error.Trim <> "" Then
            X_Result_Str = X_Error
        End If

        X_Str = "drop table " & M_V1

        Sale_Summary_Exec(X_Str, X_Result_Str)

        X_Str = "drop table " & M_TempTable

        Sale_Summary_Exec(X_Str, X_Result_Str)

        Return M_DsX

    End Function

    ''' <summary>
    ''' ExecuteSQL reports failure through the X_Error field. Only the first non-blank error reaches
    ''' the caller, and later steps still run after a failure.
    ''' </summary>
    Private Sub Sale_Summary_Exec(ByVal X_Sql As String, ByRef X_Result_Str As String)
        ExecuteSQL(X_Sql, X_Error)
        If X_Result_Str = "" AndAlso X_Error IsNot Nothing AndAlso X_Error.Trim <> "" Then
            X_Result_Str = X_Error
        End If
    End Sub

    Private Function Sale_Summary_Date(ByVal X_Date As Date) As String
        If M_MS_Access_Database = True Then
            ' Access literal: a four-digit year, month and day separated by dashes, then a 24-hour
            ' time, enclosed in #.
            Return "#" & X_Date.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
        End If
        ' SQL Server literal: year, month and day as one unseparated block plus a 24-hour time.
        ' Invariant culture keeps digits and separators independent of the machine's regional
        ' settings.
        Return "'" & X_Date.ToString("yyyyMMdd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'"
    End Function

End Class
