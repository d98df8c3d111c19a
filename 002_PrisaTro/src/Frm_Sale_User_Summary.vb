''' <summary>
''' Form that builds three user-wise sales reports over a date range and shows each in a report
''' viewer. Each report button follows the same path: when the company mode is SERVER it first asks
''' for locations, then reads the date basis, creates a Reports object from the connection settings
''' kept by the constructor, calls User_Summary with a report kind, checks the result and opens
''' Frm_Report_Viewer with a layout key. The location choice is kept in a field between clicks, so
''' the dialog reopens with the previous selection. The buttons differ only in report kind, title
''' and layout suffix.
''' </summary>
Public Class Frm_Sale_User_Summary


    Private X_Str As String = ""
    Private X_Error As String = ""
    Private X_Ds As New DataSet
    Private XX_DateFormat As String
    Private XX_POS_Local As Boolean
    Private XX_Loc_Code As String
    Private XX_IXBEVO_User_Name As String

    Private XX_IXBEVO_User_Password As String
    Private XX_Db_Type As String
    Private XX_DB_Name As String
    Private XX_SQL_SERVER_NM As String
    Private XX_Action_Tag As String

    Private XX_StationID As Integer

    ''' <summary>
    ''' Last non-blank location list returned by the selection dialog; it preselects the next dialog
    ''' and is kept for the life of the form.
    ''' </summary>
    Private XX_Selected_Locations As String
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_DateFormat = X_DateFormat
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_StationID = X_StationID

        PrisaTroTrans.SystemCfg_FromPOSINI()
        ' These two texts are passed, trimmed, as the filter basis to User_Summary, so renaming an
        ' entry changes what the report receives; Cashier Date is the default.
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Cashier Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Sale Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Text = "Cashier Date"

    End Sub

    ''' <summary>
    ''' Only the displayed format follows the configured date format; the strings sent to
    ''' User_Summary use a fixed dd-MMM-yyyy pattern, so the query input does not depend on this
    ''' setting.
    ''' </summary>
    Private Sub Frm_Sale_User_Summary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat
        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat

    End Sub

    ''' <summary>
    ''' Disposing closes the form and releases its controls.
    ''' </summary>
    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Summary.Click
        Dim X_Return As String = ""
        Dim X_Filter_By As String
        Dim RPT_Obj As Reports
        Dim X_Report_Viewer As Frm_Report_Viewer

        ' Location selection happens only when the company mode is SERVER; otherwise X_Return
        ' stays empty and User_Summary receives an empty location string.
        If M_Company_Data.MCB = "SERVER" Then
            Dim X_FRM As Frm_Selection_FI_LOC_MASTER

            X_FRM = New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_FRM.ShowDialog()
            X_Return = X_FRM.xx_ReturnString
            X_FRM.Dispose()

            ' A blank return leaves the remembered selection unchanged, so the next dialog still
            ' opens with the earlier locations.
            If X_Return.Trim = "" Then
            Else
                XX_Selected_Locations = X_Return
            End If
        End If

        X_Filter_By = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        RPT_Obj = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        ' The From day starts at 00:00 and the To day ends at 23:59, so choosing the same day in
        ' both pickers covers that whole day from 00:00 through 23:59. UserItemSummary selects the
        ' report kind.
        X_Ds = RPT_Obj.User_Summary(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, "UserItemSummary", X_Filter_By, "", X_Error, X_Return, True, True)

        ' Checks run in this order: an error message wins, then a missing DataSet, and only then
        ' is Tables(0) read, which would fail on Nothing and assumes at least one table.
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

        ' The _02 suffix on the form name picks this button's report layout; _01 and _03 belong to
        ' the other two buttons.
        X_Report_Viewer = New Frm_Report_Viewer("User Wise Sale Summary From : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, (Me.Name.Trim & "_02"), XX_StationID, 1)
        X_Report_Viewer.ShowDialog()
        X_Report_Viewer.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as the summary button above but requests UserSummary with layout _01; here the
    ''' filter basis is read before the location dialog opens.
    ''' </summary>
    Private Sub ThinkSoftLib0011_Click(sender As Object, e As EventArgs) Handles ThinkSoftLib0011.Click

        Dim X_Return As String = ""
        Dim X_Filter_By As String
        Dim RPT_Obj As Reports
        Dim X_Report_Viewer As Frm_Report_Viewer


        X_Filter_By = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_FRM As Frm_Selection_FI_LOC_MASTER

            X_FRM = New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_FRM.ShowDialog()
            X_Return = X_FRM.xx_ReturnString
            X_FRM.Dispose()

            If X_Return.Trim = "" Then
            Else
                XX_Selected_Locations = X_Return
            End If
        End If

        RPT_Obj = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        X_Ds = RPT_Obj.User_Summary(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, "UserSummary", X_Filter_By, "", X_Error, X_Return, True, True)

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

        X_Report_Viewer = New Frm_Report_Viewer("User Wise Sale Summary From : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, (Me.Name.Trim & "_01"), XX_StationID, 1)
        X_Report_Viewer.ShowDialog()
        X_Report_Viewer.Dispose()
    End Sub


    ''' <summary>
    ''' Requests the Detail report kind with the item-sale title and layout _03; otherwise it
    ''' follows the same steps as the other two buttons.
    ''' </summary>
    Private Sub Cmd_MD_Sale_Details_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Details.Click

        Dim X_Return As String = ""
        Dim X_Filter_By As String
        Dim RPT_Obj As Reports
        Dim X_Report_Viewer As Frm_Report_Viewer

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_FRM As Frm_Selection_FI_LOC_MASTER

            X_FRM = New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_FRM.ShowDialog()
            X_Return = X_FRM.xx_ReturnString
            X_FRM.Dispose()

            If X_Return.Trim = "" Then
            Else
                XX_Selected_Locations = X_Return
            End If
        End If

        X_Filter_By = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        RPT_Obj = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        X_Ds = RPT_Obj.User_Summary(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, "Detail", X_Filter_By, "", X_Error, X_Return, True, True)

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

        X_Report_Viewer = New Frm_Report_Viewer("User Wise item Sale From : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, (Me.Name.Trim & "_03"), XX_StationID, 1)
        X_Report_Viewer.ShowDialog()
        X_Report_Viewer.Dispose()
    End Sub
End Class
