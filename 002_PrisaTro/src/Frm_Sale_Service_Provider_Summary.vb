''' <summary>
''' A Windows form that lets the user pick a date range and run one of four service-provider sales
''' reports. The constructor stores connection and display settings in fields and also copies the
''' server name, database name and SQL user into module-level globals. Each button handler follows
''' the same steps. It refuses to run when the company mode is "SERVER", then builds a Reports
''' object and fetches a DataSet covering the whole of each chosen day. It stops with a message on
''' an error text, a missing DataSet or an empty first table, and otherwise shows the data in
''' Frm_Report_Viewer as a modal dialog. The X_Error and X_Ds fields are shared by all handlers and
''' overwritten on every click.
''' </summary>
Public Class Frm_Sale_Service_Provider_Summary
    Dim X_Str As String = ""
    ''' <summary>
    ''' Cleared before each report call and read straight after it; any non-blank text is treated as
    ''' a failed report.
    ''' </summary>
    Dim X_Error As String = ""
    ''' <summary>
    ''' Holds only the DataSet of the most recent report request; each handler replaces it.
    ''' </summary>
    Dim X_Ds As New DataSet
    ''' <summary>
    ''' Custom display format given to both date pickers in Load.
    ''' </summary>
    Dim XX_DateFormat As String
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    ''' <summary>
    ''' Passed on unchanged to every Frm_Report_Viewer this form opens.
    ''' </summary>
    Dim XX_StationID As Integer

    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String,
                   ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer, ByVal X_SQL_User_Name As String)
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

        ' These module-level assignments outlive the form, so other code reading them afterwards
        ' sees this form's server, database and SQL user.
        M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM
        M_IXBEVO_SQL_DB_NAME = X_DB_Name
        M_SQL_User = X_SQL_User_Name


    End Sub

    Private Sub Frm_Sale_Service_Provider_Summary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The custom format changes only how the pickers display the date; the Value read by the
        ' handlers is unaffected.
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat
        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat
    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        ' Disposing the form closes it directly without going through a separate Close call.
        Me.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Summary.Click
        ' Reports are not produced when the company mode is "SERVER"; the user sees a notice and
        ' nothing is queried.
        If M_Company_Data.MCB = "SERVER" Then
            MsgBox("Not applicable for Master DB.....!", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        End If
        ' Built from the stored connection settings, but the passwords come from the globals
        ' M_User_PassWord and M_SQL_Password.
        Dim OBJ As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' From is padded to 00:00 and To to 23:59, so picking the same day in both pickers covers
        ' that whole day. The month part uses the current culture's abbreviations. The trailing 1
        ' selects this button's variant, and the next handler passes 2.
        X_Ds = OBJ.ServiceProvider_Summary(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim(), Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim(), True, X_Error, 1)
        ' The checks run in this order because reading Tables(0) on a Nothing DataSet would throw.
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
        ' The title uses the global M_Date_Format, not XX_DateFormat. The third argument is the
        ' form name plus a suffix that differs per button (_01, _02, _ItemDetail,
        ' _ItemDetailWithPackage).
        Dim OBJ_View As New Frm_Report_Viewer("Service Provider Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_01", XX_StationID, 1)
        ' ShowDialog blocks until the viewer closes, so Dispose runs only after the user is done
        ' with it.
        OBJ_View.ShowDialog()
        OBJ_View.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_Summary_ON_SP_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Summary_ON_SP.Click
        If M_Company_Data.MCB = "SERVER" Then
            MsgBox("Not applicable for Master DB.....!", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        End If
        Dim OBJ As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' Same as the summary handler above except for variant 2 and the "_02" suffix.
        X_Ds = OBJ.ServiceProvider_Summary(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim(), Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim(), True, X_Error, 2)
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
        Dim OBJ_View As New Frm_Report_Viewer("Service Provider Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_02", XX_StationID, 1)
        OBJ_View.ShowDialog()
        OBJ_View.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_ItemWise_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_ItemWise.Click
        If M_Company_Data.MCB = "SERVER" Then
            MsgBox("Not applicable for Master DB.....!", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        End If
        Dim OBJ As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' The detail call takes no variant argument. Its result is shown under the "_ItemDetail"
        ' suffix but keeps the "Service Provider Summary" title.
        X_Ds = OBJ.ServiceProvider_Detail(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim(), Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim(), True, X_Error)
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
        Dim OBJ_View As New Frm_Report_Viewer("Service Provider Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_ItemDetail", XX_StationID, 1)
        OBJ_View.ShowDialog()
        OBJ_View.Dispose()
    End Sub

    Private Sub Cmd_MB_ItemWise_With_Package_Click(sender As Object, e As EventArgs) Handles Cmd_MB_ItemWise_With_Package.Click
        If M_Company_Data.MCB = "SERVER" Then
            MsgBox("Not applicable for Master DB.....!", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        End If
        Dim OBJ As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' Uses the Org_Rate detail query, and its result goes to the viewer under the
        ' "_ItemDetailWithPackage" suffix.
        X_Ds = OBJ.ServiceProvider_Detail_with_Org_Rate(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim(), Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim(), True, X_Error)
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
        Dim OBJ_View As New Frm_Report_Viewer("Service Provider Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_ItemDetailWithPackage", XX_StationID, 1)
        OBJ_View.ShowDialog()
        OBJ_View.Dispose()
    End Sub
End Class
