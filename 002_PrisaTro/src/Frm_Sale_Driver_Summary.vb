' Builds driver-wise and station-wise sales summaries for a chosen date range and shows them in a
' report viewer. The constructor stores the connection settings and loads system configuration,
' and Load fills the date-basis combo and applies the date format to both pickers. Each of the
' four report buttons may first let the user pick locations, then calls Reports.Driver_Summary or
' Reports.Station_Summary with a False or True flag. It checks the returned error text, the
' DataSet and its row count in that order, and opens Frm_Report_Viewer with a layout key made from
' the form's Name plus a suffix _01 to _04.
Imports Thinksoft.Data
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports C1.C1Excel
Imports System.IO.StringReader
Imports System.Xml.Serialization
Imports System.IO.TextReader
Imports System.IO.StreamReader
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Public Class Frm_Sale_Driver_Summary
    Dim X_Str As String = ""
    ''' <summary>
    ''' Cleared before every report call and read right after it, so a message left over from an
    ''' earlier run cannot abort the current one.
    ''' </summary>
    Dim X_Error As String = ""
    ''' <summary>
    ''' Holds the DataSet from the most recent report button; each handler overwrites it before
    ''' checking it.
    ''' </summary>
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
    ''' <summary>
    ''' Remembers the last non-blank location selection and seeds the selection dialog the next time
    ''' any report button is pressed.
    ''' </summary>
    Dim XX_Selected_Locations As String
    ''' <summary>
    ''' Copies the connection and display settings into fields that every report button reuses, then
    ''' sets module-level values and calls SystemCfg_FromPOSINI.
    ''' </summary>
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer, ByVal X_SQL_User_Name As String)

        ' This call is required by the Windows Form Designer.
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
        ' These M_ values live outside this class and are set before SystemCfg_FromPOSINI runs, so the call
        ' sees this form's server, database and SQL user.
        M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM
        M_IXBEVO_SQL_DB_NAME = X_DB_Name
        M_SQL_User = X_SQL_User_Name
        PrisaTroTrans.SystemCfg_FromPOSINI()
    End Sub

    Private Sub Frm_Sale_Driver_Summary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The selected text itself is passed to the Reports methods as the date basis, so renaming
        ' these entries changes the value those methods receive.
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Cashier Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Settled Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Invoice Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Text = "Cashier Date"
        ' Custom format makes both pickers show dates in the caller-supplied XX_DateFormat rather
        ' than the system short-date pattern.
        Me.Dt_From.Format = DateTimePickerFormat.Custom
        Me.Dt_From.CustomFormat = XX_DateFormat
        Me.Dt_To.Format = DateTimePickerFormat.Custom
        Me.Dt_To.CustomFormat = XX_DateFormat
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Disposing the form closes it.
        Me.Dispose()
    End Sub

    Private Sub ThinkSoftLib0011_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThinkSoftLib0011.Click
        ' Apart from the fields stored by the constructor, the password, SQL user and SQL password
        ' come from module-level M_ values.
        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Str As String = ""
        ' Location selection happens only when MCB equals SERVER; otherwise X_Str stays empty and
        ' is passed on as the location list.
        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection_Location As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection_Location.ShowDialog()
            X_Str = X_Frm_Selection_Location.xx_ReturnString
            X_Frm_Selection_Location.Dispose()
            ' A blank return keeps the previous XX_Selected_Locations for the next dialog, but the
            ' blank X_Str is still what this report call receives.
            If X_Str.Trim = "" Then
            Else
                XX_Selected_Locations = X_Str
            End If
        End If
        ' The From value gets a literal 00:00 and the To value 23:59 in place of the pickers' own
        ' time of day, so the range runs from the start of the first day to the last minute of the
        ' last day; False sets this button apart from the True variant.
        X_Ds = X.Driver_Summary(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, Me.Cbo_By_Cashier_Date_OR_Settled_Date.Text, X_Error, False, X_Str)
        ' A non-empty error text stops the handler before the DataSet is examined.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        ' The Nothing check must come before Tables(0) is read, or the row-count test would throw.
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        ' An empty first table ends the handler with a message instead of opening an empty viewer.
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        ' The title uses M_Date_Format, not XX_DateFormat, so it can read differently from the
        ' pickers; suffix _01 gives this button its own layout key.
        Dim F As New Frm_Report_Viewer("Driver Wise Sale Summary From : " + Format(Me.Dt_From.Value, M_Date_Format) + " To : " + Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_01", XX_StationID, 1)
        F.ShowDialog()
        F.Dispose()
    End Sub

    Private Sub ThinkSoftLib0012_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThinkSoftLib0012.Click
        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Str As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection_Location As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection_Location.ShowDialog()
            X_Str = X_Frm_Selection_Location.xx_ReturnString
            X_Frm_Selection_Location.Dispose()
            If X_Str.Trim = "" Then
            Else
                XX_Selected_Locations = X_Str
            End If
        End If
        ' Same steps as the previous button except the flag is True and the layout key ends in
        ' _02.
        X_Ds = X.Driver_Summary(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, Me.Cbo_By_Cashier_Date_OR_Settled_Date.Text, X_Error, True, X_Str)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        Dim F As New Frm_Report_Viewer("Driver Wise Sale Summary From : " + Format(Me.Dt_From.Value, M_Date_Format) + " To : " + Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_02", XX_StationID, 1)
        F.ShowDialog()
        F.Dispose()
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub ThinkSoftLib0014_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThinkSoftLib0014.Click
        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Str As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection_Location As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection_Location.ShowDialog()
            X_Str = X_Frm_Selection_Location.xx_ReturnString
            X_Frm_Selection_Location.Dispose()
            If X_Str.Trim = "" Then
            Else
                XX_Selected_Locations = X_Str
            End If
        End If
        ' Station_Summary takes the same argument order as Driver_Summary; this is the False-flag
        ' station report.
        X_Ds = X.Station_Summary(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, Me.Cbo_By_Cashier_Date_OR_Settled_Date.Text, X_Error, False, X_Str)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        ' Suffix _03 gives the False-flag station report its own viewer layout key.
        Dim F As New Frm_Report_Viewer("Station Wise Sale Summary From : " + Format(Me.Dt_From.Value, M_Date_Format) + " To : " + Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_03", XX_StationID, 1)
        F.ShowDialog()
        F.Dispose()
    End Sub

    ''' <summary>
    ''' Unlike the other buttons, this one shows the location dialog before creating the Reports
    ''' object; the values passed are the same.
    ''' </summary>
    Private Sub ThinkSoftLib0013_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThinkSoftLib0013.Click
        Dim X_Str As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection_Location As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection_Location.ShowDialog()
            X_Str = X_Frm_Selection_Location.xx_ReturnString
            X_Frm_Selection_Location.Dispose()
            If X_Str.Trim = "" Then
            Else
                XX_Selected_Locations = X_Str
            End If
        End If
        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' True-flag station report, shown with layout key suffix _04.
        X_Ds = X.Station_Summary(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, Me.Cbo_By_Cashier_Date_OR_Settled_Date.Text, X_Error, True, X_Str)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        End If
        Dim F As New Frm_Report_Viewer("Station Wise Sale Summary From : " + Format(Me.Dt_From.Value, M_Date_Format) + " To : " + Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_04", XX_StationID, 1)
        F.ShowDialog()
        F.Dispose()
    End Sub
End Class
