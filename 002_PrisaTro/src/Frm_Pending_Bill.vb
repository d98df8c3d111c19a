''' <summary>
''' Pending-bill report screen: the constructor keeps the connection settings in fields and module
''' globals, and Load fills fg1 with payment modes as a checklist. The report button first asks for
''' locations when the company runs as SERVER. It then joins the codes of the checked modes and
''' passes them, the optional date range and the locations to Reports.M_Proc_Report_Pending_Bill. A
''' non-empty first table opens in Frm_Report_Viewer, and an error or empty result shows a message
''' box instead.
''' </summary>
Public Class Frm_Pending_Bill
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_Ds As New DataSet
    Dim XX_DateFormat As String
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String

    Dim XX_StationID As Integer

    Dim XX_Selected_Locations As String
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

        ' The SQL database and server names also go into module-level globals, so shared helpers
        ' such as GetDataSet can see them as well as these fields.
        M_IXBEVO_SQL_DB_NAME = X_DB_Name
        M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM

        XX_StationID = X_StationID

        ' The globals are written before SystemCfg_FromPOSINI runs, so the configuration load
        ' happens after the credentials and database settings are in place.
        Write_Gloable_Variables(X_IXBEVO_User_Name, X_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name)
        PrisaTroTrans.SystemCfg_FromPOSINI()

    End Sub
    Private Sub Frm_Pending_Bill_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim d As Font
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat
        ' The string of day, month name, dash and year is converted implicitly to the picker's
        ' date value. Dt_To keeps its designer default.
        Dt_From.Value = (Now.Day & MonthName(Now.Month, False).Trim & "-" & Now.Year)

        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat

        X_Str = "select MODE_NAME as [Mode Type],MODE_CODE as [Code] from MODE_MASTER where mode_code in (1,2,3,4,5,6) order by  MODE_CODE"
        X_Ds = GetDataSet(X_Str, X_Error, "", True)

        ' The grid's column 1 holds the check state and hidden column 3 holds the mode code; the
        ' report loop below reads both.
        M_Proc_Fill_CheckList_Box_In_FG_GridView(X_Str, fg1, 500)
        d = New Font("Arial", 16.0F, FontStyle.Bold)
        M_Proc_Fg_Beautification(fg1, True)
        fg1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        fg1.Cols(3).Visible = False
        fg1.Font = d
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Sale_Summary.Click
        Dim AX As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        Dim x_Mode_list As String = ""
        X_Error = ""
        Dim xx_Location_lost As String = ""

        Dim FRM_REPORT As Frm_Report_Viewer
        ' Only in SERVER mode is a location list requested. The last non-blank choice is kept in
        ' XX_Selected_Locations and passed back into the dialog next time, while a blank return
        ' still sends "" to the report.
        If M_Company_Data.MCB = "SERVER" Then
            Dim XX_frm_Sel As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            XX_frm_Sel.ShowDialog()
            xx_Location_lost = XX_frm_Sel.xx_ReturnString
            XX_frm_Sel.Dispose()
            If xx_Location_lost Is Nothing Then xx_Location_lost = ""
            If xx_Location_lost.Trim <> "" Then
                XX_Selected_Locations = xx_Location_lost
            End If
        End If

        Dim xx_Flg_Date As Boolean

        ''''''''''''''''''''''''''''Mode Selection'''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If Chk_Date_Filter.Checked = True Then
            xx_Flg_Date = True
        Else
            xx_Flg_Date = False
        End If

        ' Every row whose column 1 reads "True" adds its code plus a comma, so checking codes 1
        ' and 3 builds "1,3,".
        For K As Integer = 0 To fg1.Rows.Count - 1
            If fg1.Rows(K)(1) = "True" Then
                x_Mode_list = x_Mode_list & fg1.Rows(K)(3) & ","
            End If
        Next

        If x_Mode_list.Trim <> "" Then
            ' Drops the trailing comma, turning "1,3," into "1,3". When nothing is checked, the
            ' empty string is passed on unchanged.
            x_Mode_list = x_Mode_list.Substring(0, x_Mode_list.Trim.Length - 1)
        End If
        ' The From date gets time 00:00 and the To date gets 23:59, so both end days are wholly
        ' covered when the date filter flag is true.
        X_Ds = AX.M_Proc_Report_Pending_Bill(xx_Flg_Date, Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, X_Error, x_Mode_list, xx_Location_lost)

        ' Results are checked in order: a reported error first, then a Nothing dataset, then an
        ' empty first table. Only when all three pass is the viewer opened.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else

            If X_Ds Is Nothing Then
                MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds.Tables(0).Rows.Count = 0 Then
                    MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    FRM_REPORT = New Frm_Report_Viewer("Pending Bill Report From : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim, XX_StationID, 1)
                    FRM_REPORT.ShowDialog()
                    FRM_REPORT.Dispose()
                End If
            End If

        End If
    End Sub


    Private Sub Chk_Date_Filter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Date_Filter.CheckedChanged
        If Chk_Date_Filter.Checked = True Then
            Me.Dt_From.Enabled = True
            Me.Dt_To.Enabled = True
        Else
            Me.Dt_From.Enabled = False
            Me.Dt_To.Enabled = False
        End If
    End Sub

    Private Sub Cmd_MN_Customer_OutStadning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MN_Customer_OutStadning.Click
        ' Opens the customer outstanding form modally with this form's settings, though the first
        ' argument is always True whatever XX_POS_Local holds.
        Dim FRM As New Frm_Customer_Outstanding(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, XX_Loc_Code, XX_DateFormat, XX_StationID)

        FRM.ShowDialog()
        FRM.Dispose()
    End Sub
End Class
