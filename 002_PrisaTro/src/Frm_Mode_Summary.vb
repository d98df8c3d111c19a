''' <summary>
''' Lets the user pick a date range and, when the company mode is "SERVER", a set of locations, then
''' fetches a mode summary dataset and shows it in a report viewer. The constructor stores
''' connection and display settings in fields and loads the system configuration. The Load handler
''' applies the stored date format to both pickers. The sale summary button runs the location
''' choice, the query and the viewer in that order, and the exit button disposes the form.
''' </summary>
Public Class Frm_Mode_Summary
    Inherits System.Windows.Forms.Form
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
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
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

    End Sub
    Private Sub Frm_Mode_Summary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat
        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat
    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Summary.Click
        Dim X As Reports
        Dim XP As Frm_Report_Viewer
        Dim X_Return As String = ""

        If M_Company_Data.MCB = "SERVER" Then

            ' The last accepted selection is passed in as the starting choice. A blank return
            ' leaves the stored selection unchanged, but X_Return itself, blank or not, is what
            ' goes to the report. Outside server mode it stays "".
            Dim FM_Choose_Location As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            FM_Choose_Location.ShowDialog()
            X_Return = FM_Choose_Location.xx_ReturnString
            FM_Choose_Location.Dispose()

            If X_Return.Trim = "" Then
            Else
                XX_Selected_Locations = X_Return
            End If

        End If


        X = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""

        ' Padding the dates to 00:00 and 23:59 makes both ends whole days. For example, picking
        ' the 5th to the 7th queries from 05 00:00 to 07 23:59.
        X_Ds = X.Mode_Summary(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, X_Error, X_Return)
        ' An error message, then a missing dataset, then an empty first table each stop before the
        ' viewer opens.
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

        ' The title is built from M_Date_Format, not the picker format.
        XP = New Frm_Report_Viewer("Cash Sale From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim, XX_StationID, 1)
        XP.ShowDialog()
        XP.Dispose()
    End Sub

End Class
