''' <summary>
''' Collects a date range for one location's coupon report, fetches the report data and shows it in
''' a report viewer. The constructor stores connection and location settings in fields. It also
''' copies the server, database and SQL user into shared values before calling
''' PrisaTroTrans.SystemCfg_FromPOSINI, so those values must be assigned first. Load applies the
''' stored date format to both pickers. The summary and detail buttons follow the same path: build a
''' Reports object, call Monthly_Coupon_Report with a flag, stop on error text, a missing DataSet or
''' an empty first table, and otherwise open the viewer modally.
''' </summary>
Public Class Rpt_Monthly_Coupon_Wise_Report

    Dim X_Str As String = "", X_Error As String = ""
    Dim X_Ds As New DataSet

    Dim XX_DateFormat As String
    Private XX_POS_Local As Boolean
    Private XX_Loc_Code As String
    Private XX_IXBEVO_User_Name As String, XX_IXBEVO_User_Password As String
    Private XX_Db_Type As String
    Private XX_DB_Name As String
    Private XX_SQL_SERVER_NM As String
    Private XX_Action_Tag As String
    Dim XX_StationID As Integer

    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer, ByVal X_SQL_User_Name As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        XX_DateFormat = X_DateFormat
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_StationID = X_StationID
        ' These shared values are set before SystemCfg_FromPOSINI runs.
        M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM
        M_IXBEVO_SQL_DB_NAME = X_DB_Name
        M_SQL_User = X_SQL_User_Name
        PrisaTroTrans.SystemCfg_FromPOSINI()

    End Sub

    Private Sub Rpt_Monthly_Coupon_Wise_Report_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CustomFormat is only used while Format is Custom, so both properties are set so the
        ' pickers show dates in the pattern given to the constructor.
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat
        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat

    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub


    Private Sub Cmd_MB_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Summary.Click
        Dim SysReports As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        ' The range is widened to whole days, so picking 3 Mar to 5 Mar sends "03-Mar-yyyy 00:00"
        ' and "05-Mar-yyyy 23:59", with MMM following the current culture. True selects the
        ' summary variant, and any failure text is read back from X_Error.
        X_Ds = SysReports.Monthly_Coupon_Report(XX_Loc_Code.Trim, Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, True, X_Error)

        ' The checks run in this order so that Tables(0) is only read once the DataSet is known to
        ' exist.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        ' The layout key is the form name plus "_01". The detail handler uses "_02".
        Dim dialog As New Frm_Report_Viewer("User Wise Sale Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_01", XX_StationID, 1)
        dialog.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after the modal call returns.
        dialog.Dispose()

    End Sub

    Private Sub Cmd_MD_Detail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Detail.Click
        Dim SysReports As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        ' False requests the detail variant. Apart from this flag and the viewer key, this handler
        ' runs the same steps as the summary one.
        X_Ds = SysReports.Monthly_Coupon_Report(XX_Loc_Code.Trim, Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, False, X_Error)

        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        Dim dialog As New Frm_Report_Viewer("User Wise Sale Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_02", XX_StationID, 1)
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

End Class
