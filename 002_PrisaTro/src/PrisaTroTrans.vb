' Sets up shared module-level settings for a database session, with fields holding OleDb and
' SqlClient connection objects plus printing state. The constructor first loads configuration,
' then sets the SQL user, clears the login status and computes screen scaling ratios. Next it
' picks Access or SQL Server from the type string and, for SQL Server, requires a server name.
' Only when those checks pass does it store the station flag, database name, server name,
' credentials and computer name. On a failed check it writes a message to
' M_ThinkReportEngine_Error and returns early.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Data.SqlDbType
Partial Public Class PrisaTroTrans
    ''' <summary>
    ''' The OleDb objects here match the Access path chosen in the constructor; the Sql objects that
    ''' follow match the SQL Server path.
    ''' </summary>
    Dim mOleDBCnn As New OleDbConnection
    Dim mOleDBCommand As New OleDbCommand
    Dim mOleDBDataReader As System.Data.OleDb.OleDbDataReader
    Dim mOleDBDataAdapter As OleDbDataAdapter
    Dim mOleDBTransaction As OleDbTransaction
    Dim mSqlCnn As New SqlConnection
    Dim mSqlCommand As New SqlCommand
    Dim mSqlDataReader As SqlDataReader
    Dim mSqlDataAdapter As SqlDataAdapter
    Dim mSqlTransaction As SqlTransaction
    Dim mSqlBeginTrans As SqlTransaction
    Dim XXX_Request_From_PDT As Boolean = False
    Dim XXX_KOT_Printer_Name As String = ""
    Dim XXX_Invoice_No As Long = 0
    Dim XXX_KOT_Printer_Name_01 As String = ""
    Private XXX_KOT_Table_Name As String = ""
    Private XXX_KOT_Additional_Printer_Name As String = ""
    Private XXX_X_Db_Type As String
    Dim XXX_KOT_No As Long = 0
    Public M_Max_Item_Desc_Charactors_In_Line As Short = 20
    Public XXX_KOT_Monitor_Printing As Boolean = False
    Private XXX_X_UserName_For_Bill_Print As String = ""
    Dim prn_Image As New PrintDocument
    Friend WithEvents ppc_Image As New PreviewPrintController
    Dim XXX_Invoice_Receipt_Created_Image_File As String = ""

    Public Sub New(
                   ByVal X_Local_Station As Boolean,
                   ByVal X_IXBEVO_User_Name As String,
                   ByVal X_IXBEVO_User_Password As String,
                   ByVal X_Db_Type As String,
                   ByVal M_DB_Name As String,
                   ByVal X_SQL_SERVER_NM As String,
                   ByVal X_SQL_User_Name As String,
                   Optional X_SQL_User_PWD As String = ""
)
        ' Runs first, so every assignment below replaces anything it set under the same names.
        SystemCfg_FromPOSINI()
        ' ****************************************************

        ' CLASS MODULE that contains routines and functions for PrisaTro Login Authenthication
        ' and system information
        If X_SQL_User_PWD = "POLICY002" Then
            ' Otherwise the password is not assigned in this constructor.
            M_SQL_Password = "<SQL_PASSWORD>"
        End If

        M_SQL_User = X_SQL_User_Name
        M_User_Login_Status_Succeed = False
        ' Scales against an 800x600 layout, so a 1200x900 screen gives 1.5 for both ratios.
        M_Form_Ratio_Height = M_Screen_Height / 600  ' 600 & 800 are Screen resolutions for width and height
        M_Form_Ratio_Width = M_Screen_Width / 800  ' 600 & 800 are Screen resolutions for width and height
        ' ****************************************************
        Select Case X_Db_Type
            Case "SQL", "MSSQL"
                M_MS_Access_Database = False
                M_MS_Sql_Database = True
                ' M_Dt_S is the delimiter put around date literals: a quote for SQL Server, # for
                ' Access.
                M_Dt_S = "'"
            Case "ACCESS"
                M_MS_Access_Database = True
                M_MS_Sql_Database = False
                M_Dt_S = "#"
            ' Leaves both database flags False and returns before anything from the station flag
            ' onward is stored.
            Case Else
                M_MS_Access_Database = False
                M_MS_Sql_Database = False
                M_ThinkReportEngine_Error = "Database SQL/ACCESS not supplied....."
                Exit Sub
        End Select
        XXX_X_Db_Type = X_Db_Type
        If M_MS_Sql_Database Then
            ' Only the SQL Server path needs a server name; Access uses the database name as a
            ' file path.
            If X_SQL_SERVER_NM.Trim = "" Then
                M_ThinkReportEngine_Error = "Server name not supplied"
                Exit Sub
            End If
        End If

        M_Local_Station = X_Local_Station

        ' The same trimmed value feeds both the SQL database name and the Access path, and the
        ' flags above decide which is used.
        M_IXBEVO_SQL_DB_NAME = M_DB_Name.Trim
        M_IXBEVO_DB_Path_For_access = M_DB_Name.Trim
        If X_SQL_SERVER_NM Is Nothing Then
            M_IXBEVO_SQL_SERVER_NAME = ""
        Else
            M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM.Trim
        End If
        ' User name and password are stored untrimmed, unlike the names above.
        M_User_Name = X_IXBEVO_User_Name
        M_User_PassWord = X_IXBEVO_User_Password
        M_ComputerName = My.Computer.Name.Trim
    End Sub

End Class
