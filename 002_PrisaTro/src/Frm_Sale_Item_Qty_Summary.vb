''' <summary>
''' Lets the user pick a date range, a date basis and a summary or detail layout, then builds an
''' item sales report through a Reports object and shows it in Frm_Report_Viewer. The constructor
''' stores the connection, location and display settings in fields and loads system configuration,
''' and the Load handler fills the option lists that the click handlers later compare by their exact
''' text. The main report button can ask for locations when the company mode is "SERVER", always
''' asks for an order mode, and turns both selections into query arguments. Both report buttons
''' share X_Ds and X_Error and stop with a message on an error, a missing DataSet or an empty first
''' table.
''' </summary>
Public Class Frm_Sale_Item_Qty_Summary
    'Fixed Variables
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

    '-----------------------
    'Printer
    Dim XX_StationID As Integer
    ''' <summary>
    ''' Kept between runs and handed back to the location form each time, and only replaced when
    ''' that form returns a non-blank string.
    ''' </summary>
    Dim XX_Selected_Locations As String
    '-----------------------
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer)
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

        '*******************************setting up the configuration parameters
        PrisaTroTrans.SystemCfg_FromPOSINI()
        '*******************************setting up the configuration parameters

    End Sub
    ''' <summary>
    ''' The item texts added here, "Cashier Date", "Settled Date" and "Summary", are the same
    ''' strings the click handler compares against, so renaming one here changes which branch is
    ''' taken.
    ''' </summary>
    Private Sub Frm_Sale_Item_Qty_Summary_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Cashier Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Settled Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Sale Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Text = "Cashier Date"


        ' The pickers only display in the configured format, while the query strings are built
        ' later with fixed formats of their own.
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat
        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat

        Cbo_Options.Items.Add("Summary")
        Cbo_Options.Items.Add("Details")
        Cbo_Options.Text = "Summary"


    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_Summary_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_MD_Sale_Summary.Click

        Dim X_Shift_String As String = ""

        Dim cHd As String = ""
        Dim cDT As Boolean = True
        Dim cW As Boolean = False
        Dim c_type As String

        Dim X_Reports As Reports

        '----------------------------------------
        If M_Company_Data.MCB = "SERVER" Then
            'Location Selection
            Dim X_Frm As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm.ShowDialog()
            X_Shift_String = X_Frm.xx_ReturnString
            X_Frm.Dispose()
            ' A blank return keeps the earlier selection in the field, but the possibly blank
            ' X_Shift_String is still what reaches Item_Summary, as it is when the mode is not
            ' "SERVER".
            If X_Shift_String.Trim <> "" Then
                XX_Selected_Locations = X_Shift_String
            End If
        End If
        '----------------------------------------
        X_Reports = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        '-----------------------------------------
        Dim X_Frm_Mode As New Frm_Mode_Selection
        X_Frm_Mode.ShowDialog()
        Dim X_Selection_Mode As String = X_Frm_Mode.XX_Return_String.Trim
        X_Frm_Mode.Dispose()
        Dim X_Settle_OR_Cashier_Date As String = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        ' Any option other than "Summary" gives the detail layout. c_type is set only there, so
        ' the report name ends in "ItemValSummaryItemWithDetails" for details and in
        ' "ItemValSummary" for summary.
        If Cbo_Options.Text = "Summary" Then
            cDT = True
            cW = False
        Else
            cDT = False

            c_type = "ItemWithDetails"
        End If

        Dim XX_FD As String = ""
        Dim XX_TD As String = ""
        ' Settled Date keeps the times shown in the pickers, while the other bases widen the range
        ' to whole days, from 00:00 on the From day through 23:59:59 on the To day.
        If X_Settle_OR_Cashier_Date = "Settled Date" Then
            XX_FD = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            XX_TD = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        Else
            XX_FD = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            XX_TD = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
        End If

        X_Error = ""
        X_Ds = X_Reports.Item_Summary(XX_FD, XX_TD, cDT, X_Settle_OR_Cashier_Date, X_Selection_Mode, X_Error, X_Shift_String, cW, False)
        ' The checks run in order: error text first, then a missing DataSet, then an empty first
        ' table, so Tables(0) is only read once a DataSet exists.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, vbOKOnly + vbExclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", vbOKOnly + vbExclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", vbOKOnly + vbExclamation, M_MsgBox_Title)
            Exit Sub
        End If
        cHd = "Item Value Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format)
        ' The mode string goes to the query as raw digits and is only renamed here for the
        ' heading, with each digit replaced wherever it occurs, so "1" reads "DineIN" and "3"
        ' reads "Delivery".
        If X_Selection_Mode.Trim <> "" Then
            X_Selection_Mode = X_Selection_Mode.Replace("1", "DineIN")
            X_Selection_Mode = X_Selection_Mode.Replace("2", "Takeaway")
            X_Selection_Mode = X_Selection_Mode.Replace("3", "Delivery")
            X_Selection_Mode = X_Selection_Mode.Replace("4", "Corporate")
            cHd = cHd & " Mode : " & X_Selection_Mode
        End If

        Dim X_Viewer = New Frm_Report_Viewer(cHd, X_Ds, Me.Name.Trim & "ItemValSummary" & c_type, XX_StationID, 1)
        X_Viewer.ShowDialog()
        X_Viewer.Dispose()
    End Sub

    ''' <summary>
    ''' Ignores both option lists and the location and mode dialogs, always querying whole days by
    ''' cashier date with an empty mode.
    ''' </summary>
    Private Sub Cmd_MB_Advance_Summary_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_MB_Advance_Summary.Click
        Dim X_Reports As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Reports.Item_Summary_Advance(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, False, "Cashier Date", "", X_Error)

        If X_Error.Trim <> "" Then
            MsgBox(X_Error, vbOKOnly + vbExclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", vbOKOnly + vbExclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", vbOKOnly + vbExclamation, M_MsgBox_Title)
            Exit Sub
        End If

        ' The report name is the form name plus "_AdvanceSummary", so it stays separate from the
        ' names used by the main report button.
        Dim X_Viewer = New Frm_Report_Viewer("Item Qty Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_AdvanceSummary", XX_StationID, 1)
        X_Viewer.ShowDialog()
        X_Viewer.Dispose()
    End Sub

 
End Class
