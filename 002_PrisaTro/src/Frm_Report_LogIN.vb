' A report launcher form: each button fetches one history report as a DataSet for the chosen date
' range and shows it modally in Frm_Report_Viewer. The constructor stores the connection and user
' settings, copies the SQL login into the shared M_SQL_User and M_SQL_Password globals, and Load
' then fills the date pickers and two filter combos. Every report handler follows one path. When
' M_Company_Data.MCB is "SERVER" it first asks for locations, then builds a Reports object, calls
' one Reports method with whole-day bounds and checks the error, Nothing and empty-table cases
' before opening the viewer. The handlers share the X_Error and X_Ds fields and remember the last
' location choice in XX_Selected_Locations. GetDataSet and BuildSQLConnectionString run direct
' queries against either SQL Server or an Access file, depending on M_MS_Access_Database, and
' M_Proc_Fg_Beautification_for_REPORT formats a C1FlexGrid using the company's Rate_Decimal
' setting.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Public Class Frm_Report_LogIN
    ''' <summary>
    ''' SQL text for the kitchen-name query run in Load.
    ''' </summary>
    Dim X_Str As String = ""
    ''' <summary>
    ''' Shared error text: each report handler clears it before calling Reports and treats any
    ''' non-blank value afterwards as failure.
    ''' </summary>
    Dim X_Error As String = ""
    ''' <summary>
    ''' Result of the most recent report. Some handlers dispose it and set it to Nothing after the
    ''' viewer closes, and the rest leave it in place until the next report overwrites it.
    ''' </summary>
    Dim X_Ds As New DataSet
    ''' <summary>
    ''' Custom display format for both date pickers. It does not affect the report bounds, which are
    ''' always formatted with fixed dd-MMM-yyyy patterns.
    ''' </summary>
    Dim XX_DateFormat As String
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    ''' <summary>
    ''' This and the connection fields below are set once in the constructor and passed unchanged
    ''' into every Reports object.
    ''' </summary>
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    ''' <summary>
    ''' The SQL login fields, with XX_SQL_SERVER_NM and XX_DB_Name, are the only inputs
    ''' BuildSQLConnectionString uses for the SQL Server branch.
    ''' </summary>
    Dim XX_SQL_User_Name As String
    Dim XX_SQL_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    ''' <summary>
    ''' Passed as the fourth argument to every Frm_Report_Viewer this form opens.
    ''' </summary>
    Dim XX_StationID As Integer
    ''' <summary>
    ''' Last non-blank location string returned by the selection dialog, kept for the life of this
    ''' form so the next dialog opens preset with it; it starts empty, so the first dialog opens
    ''' with no preset.
    ''' </summary>
    Dim XX_Selected_Locations As String = ""

    ''' <summary>
    ''' Only copies settings into fields and globals; no control is filled and no query runs until
    ''' the Load event.
    ''' </summary>
    Public Sub New(x_pos_local As Boolean, X_IXBEVO_User_Name As String, X_IXBEVO_User_Password As String, X_Db_Type As String, _
                   X_DB_Name As String, X_SQL_SERVER_NM As String, X_Loc_Code As String, _
                   X_DateFormat As String, X_StationID As Integer, X_Sql_User_Name As String, X_SQl_User_Password As String)


        InitializeComponent()
        Me.XX_DateFormat = X_DateFormat
        Me.XX_POS_Local = x_pos_local
        Me.XX_Loc_Code = X_Loc_Code
        Me.XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        X_IXBEVO_User_Password = X_IXBEVO_User_Password
        Me.XX_Db_Type = X_Db_Type
        Me.XX_DB_Name = X_DB_Name
        Me.XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        Me.XX_StationID = X_StationID
        Me.XX_SQL_User_Name = X_Sql_User_Name
        Me.XX_SQL_User_Password = X_SQl_User_Password
        ' The SQL user name is also written to the shared M_SQL_User global, which every report
        ' handler passes to Reports instead of the field.
        M_SQL_User = X_Sql_User_Name
        ' Reads the field assigned a few lines above, so it must stay after that assignment for
        ' M_SQL_Password to match this form's login.
        M_SQL_Password = XX_SQL_User_Password
        ' Runs last, after all fields and globals have been set.
        PrisaTroTrans.SystemCfg_FromPOSINI()
    End Sub

    ''' <summary>
    ''' The local X_Ds and X_Error shadow the fields of the same name, so loading the combos never
    ''' touches the report DataSet or the shared error text.
    ''' </summary>
    Private Sub Frm_Report_LogIN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim X_Ds As New DataSet
        Dim X_Error As String = ""

        ' A DateTimePicker ignores CustomFormat unless Format is Custom, so each picker needs both
        ' lines.
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat
        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat

        ' Only non-empty names come back, sorted. Duplicates are kept and each name is trimmed
        ' when added.
        X_Str = "select KD_Name from FI_Android_KD where KD_Name <> '' order by KD_Name"
        X_Ds = GetDataSet(X_Str, X_Error)
        ' On a failed query GetDataSet has already shown the message and returned Nothing. This
        ' check keeps the code from touching Tables(0), and the combo ends up holding only "All".
        If X_Error.Trim = "" Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                ' The Int16 counter limits this loop to 32,767 rows before it overflows.
                For i As Int16 = 0 To X_Ds.Tables(0).Rows.Count - 1
                    Cbo_Kitchen_Name.Items.Add(X_Ds.Tables(0).Rows(i).Item(0).ToString.Trim)
                Next
            End If
        End If
        ' "All" is added after the query results, so it is always the last entry and the default.
        ' The KD history handler treats it as "no kitchen filter".
        Cbo_Kitchen_Name.Items.Add("All")
        Cbo_Kitchen_Name.Text = "All"

        ' Disposes only the local DataSet; the guard covers the Nothing returned on a query
        ' failure.
        If X_Ds IsNot Nothing Then X_Ds.Dispose()

        ' These three texts are the only values the KD history handler maps: Running to "0", All
        ' to "All", and anything else to "1".
        Cbo_Prepared_Status.Items.Add("Prepared")
        Cbo_Prepared_Status.Items.Add("Running")
        Cbo_Prepared_Status.Items.Add("All")
        Cbo_Prepared_Status.Text = "Prepared"

    End Sub

    ''' <summary>
    ''' Dispose closes the form and releases its controls; no report state survives it.
    ''' </summary>
    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The login history report has no location step. It passes From at 00:00 and To at 23:59 of
    ''' the picked days, 0, and X_Error by reference.
    ''' </summary>
    Private Sub Cmd_MD_Sale_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Summary.Click
        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' The literal 00:00 replaces the picker's time of day. A picker set to 15:42 on the 7th of
        ' a month yields "07-", the culture's month abbreviation, the year and " 00:00", so the
        ' whole From day is covered.
        X_Ds = X_Report.Report_LogIN(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, X_Error)

        ' The three checks must keep this order: an error or a Nothing result would make Tables(0)
        ' throw. Each failing case shows a message and returns without opening the viewer.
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

        ' The title uses the global M_Date_Format rather than the picker format. The viewer is
        ' modal, so Dispose runs only after the user closes it.
        Dim X_Frm As New Frm_Report_Viewer("Report LogIN History : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "1", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()

    End Sub

    ''' <summary>
    ''' Cash drawer history: the only report whose end bound carries seconds.
    ''' </summary>
    Private Sub Cmd_MB_Open_CashDrawer_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Open_CashDrawer.Click
        Dim X_Locations As String = ""

        ' On "SERVER" the user picks locations in a dialog preset with the last choice. If the
        ' dialog returns a blank string, the report runs with a blank location string while the
        ' earlier choice stays remembered. Other MCB values skip the dialog and always pass "".
        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            ' Only a non-blank result replaces the remembered selection, so cancelling or clearing
            ' the dialog never wipes it.
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If


        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' The To bound ends at 23:59:59 here, while the other reports end at 23:59. The location
        ' string is the last argument.
        X_Ds = X_Report.Cash_Drawer_History(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, 0, X_Error, X_Locations)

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

        Dim X_Frm As New Frm_Report_Viewer("Open Cash Drawer Without Settled Bill History : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "2", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Reprint settled bill history: same location step, 00:00 and 23:59 bounds, and locations
    ''' passed last.
    ''' </summary>
    Private Sub Cmd_MB_Open_ReprintSettledBill_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Open_ReprintSettledBill.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If


        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Report.Reprint_Settled_Bill_History(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, X_Error, X_Locations)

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

        ' The viewer receives the form name plus "3" as its third argument.
        Dim X_Frm As New Frm_Report_Viewer("Reprint Settled Bill History : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "3", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Kill cashier login history follows the same location, bounds and three-check pattern.
    ''' </summary>
    Private Sub Cmd_Kill_CashierLogIN_Click(sender As Object, e As EventArgs) Handles Cmd_Kill_CashierLogIN.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If


        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Report.Kill_Cashier_LogIN_History(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, X_Error, X_Locations)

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

        Dim X_Frm As New Frm_Report_Viewer("Kill Cashier LogIN History : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "4", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Deleted, void and cancelled items before save: passes 0, 0 and False ahead of the error
    ''' argument, with locations last.
    ''' </summary>
    Private Sub Cmd_Delete_Items_Before_Save_Click(sender As Object, e As EventArgs) Handles Cmd_Delete_Items_Before_Save.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If


        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Report.Deleted_Void_Cancel_Items_FB_Save(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, 0, False, X_Error, X_Locations)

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

        Dim X_Frm As New Frm_Report_Viewer("Deleted/Void/Cancel Items Before Save : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "5", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Void and cancel items: two zero arguments before the error, with locations last.
    ''' </summary>
    Private Sub Cmd_Void_Items_Click(sender As Object, e As EventArgs) Handles Cmd_Void_Items.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If


        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Report.Void_Cancel_Items(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, 0, X_Error, X_Locations)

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

        Dim X_Frm As New Frm_Report_Viewer(" Void / Cancel Items : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "Void", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Open security records: unlike the earlier reports, this Reports call takes the location
    ''' string as its first argument.
    ''' </summary>
    Private Sub Cmd_Open_Security_Record_Click(sender As Object, e As EventArgs) Handles Cmd_Open_Security_Record.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If


        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Report.Open_Security_Records(X_Locations, Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, 0, X_Error)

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

        Dim X_Frm As New Frm_Report_Viewer(" Open Security Records : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "OpenSecurity", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
        ' It is safe to release the DataSet here because ShowDialog has already returned, so the
        ' viewer is closed. Setting the field to Nothing leaves no disposed object behind for
        ' later handlers.
        X_Ds.Dispose()
        X_Ds = Nothing

    End Sub

    ''' <summary>
    ''' Discount variant of the security records report, with the same argument order and cleanup as
    ''' the handler above.
    ''' </summary>
    Private Sub Cmd_Open_Security_Record_For_Discount_Click(sender As Object, e As EventArgs) Handles Cmd_Open_Security_Record_For_Discount.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If


        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Report.Open_Security_DISCOUNT_Records(X_Locations, Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, 0, X_Error)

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

        Dim X_Frm As New Frm_Report_Viewer(" Open Security Discount Records : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "OpenSecurity_DISCOUNT", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
        X_Ds.Dispose()
        X_Ds = Nothing
    End Sub

    ''' <summary>
    ''' SMS history: locations first, then the bounds, two zero arguments and the error.
    ''' </summary>
    Private Sub Cmd_SMS_HISTORY_Click(sender As Object, e As EventArgs) Handles Cmd_SMS_HISTORY.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If

        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Report.SMS_HISTORY(X_Locations, Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, 0, X_Error)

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

        Dim X_Frm As New Frm_Report_Viewer(" SMS HISTORY : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "SMSHISTORY", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
        X_Ds.Dispose()
        X_Ds = Nothing
    End Sub

    ''' <summary>
    ''' Split invoice records, with the locations-first argument order and the DataSet disposed
    ''' after viewing.
    ''' </summary>
    Private Sub Cmd_Split_Invoice_Click(sender As Object, e As EventArgs) Handles Cmd_Split_Invoice.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If


        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Report.Split_Invoice_Records(X_Locations, Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, 0, X_Error)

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

        Dim X_Frm As New Frm_Report_Viewer(" Split Invoice : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "OpenSecurity_DISCOUNT", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
        X_Ds.Dispose()
        X_Ds = Nothing
    End Sub

    ''' <summary>
    ''' Combine invoice records, following the same pattern as split invoice.
    ''' </summary>
    Private Sub Cmd_Combine_Invoice_Click(sender As Object, e As EventArgs) Handles Cmd_Combine_Invoice.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If


        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Report.Combine_Invoice_Records(X_Locations, Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, 0, X_Error)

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

        Dim X_Frm As New Frm_Report_Viewer("Combine Invoice : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "OpenSecurity_DISCOUNT", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
        X_Ds.Dispose()
        X_Ds = Nothing
    End Sub

    ''' <summary>
    ''' Table change records, following the same pattern as split invoice.
    ''' </summary>
    Private Sub Cmd_Table_Change_Click(sender As Object, e As EventArgs) Handles Cmd_Table_Change.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If


        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Report.Table_Change_Records(X_Locations, Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, 0, X_Error)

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

        Dim X_Frm As New Frm_Report_Viewer(" Table Change : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "OpenSecurity_DISCOUNT", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
        X_Ds.Dispose()
        X_Ds = Nothing
    End Sub

    ''' <summary>
    ''' KD display history is refused on "SERVER" with an information message, so it never shows the
    ''' location dialog and always passes "".
    ''' </summary>
    Private Sub Btn_KD_Display_Hisotry_Click(sender As Object, e As EventArgs) Handles Btn_KD_Display_Hisotry.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            MsgBox("This report is not available for Master DB............", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        End If

        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_KD_Name As String = "All"
        Dim X_PREPARE_STATUS_FLAG As Int16 = 0
        Dim X_P_Value As String = "1"
        ' Status mapping: Running gives "0" and All gives "All". Prepared, or any text the user
        ' may have typed, falls through to "1".
        If Cbo_Prepared_Status.Text = "Running" Then
            X_P_Value = "0"
        Else
            X_P_Value = "1"
        End If
        If Cbo_Prepared_Status.Text = "All" Then
            X_P_Value = "All"
        End If

        ' Only a trimmed name other than "All" narrows the report; otherwise the literal "All" is
        ' passed.
        If Cbo_Kitchen_Name.Text.Trim <> "All" Then
            X_KD_Name = Cbo_Kitchen_Name.Text.Trim
        End If
        X_Ds = X_Report.KD_History_Report(X_Locations, Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, X_KD_Name, X_P_Value, X_Error)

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

        Dim X_Frm As New Frm_Report_Viewer(" KD Detail From : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "KDHistory", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
        X_Ds.Dispose()
        X_Ds = Nothing

    End Sub

    ''' <summary>
    ''' Runs one query and returns the rows in table "RS", or Nothing on failure. X_Error_Message is
    ''' "" on success and the exception text on failure, and callers check that message before
    ''' touching the result.
    ''' </summary>
    Private Function GetDataSet(pSQLCommand As String, ByRef X_Error_Message As String, Optional X_NameSpace As String = "", Optional X_Message_Box_Required As Boolean = True) As DataSet
        Dim X_String As String = ""

        ' Every double-quote character is removed before execution. A command containing "Name"
        ' runs as Name, so quoted identifiers lose their quotes.
        X_String = Replace(pSQLCommand, Chr(34), "")

        X_Error_Message = ""

        ' A blank or missing namespace falls back to "DS" as the DataSet name.
        If X_NameSpace.Trim = "" Then
            X_NameSpace = "DS"
        End If

        Dim ds As New DataSet(X_NameSpace)
        ' The connection string is rebuilt on each call from the current fields and globals.
        Dim provider As String = BuildSQLConnectionString()

        ' The Access branch always shows the error dialog on failure, whatever
        ' X_Message_Box_Required says.
        If M_MS_Access_Database Then
            Dim myAccessAdaptor As New OleDb.OleDbDataAdapter(X_String, provider)
            ' CommandTimeout is in seconds, taken from the shared M_Connection_Time_Out.
            myAccessAdaptor.SelectCommand.CommandTimeout = M_Connection_Time_Out
            If Not IsNothing(myAccessAdaptor) Then
                Try
                    myAccessAdaptor.Fill(ds, "RS")
                Catch ex As Exception
                    ' The message is trimmed, reported through the dialog, and Nothing is
                    ' returned, so callers must check the error before reading Tables(0).
                    X_Error_Message = ex.Message.Trim
                    Dim dlg_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                    dlg_MsgBox.ShowDialog()
                    dlg_MsgBox.Dispose()
                    Return Nothing
                Finally

                End Try
            End If
            myAccessAdaptor.Dispose()

        Else
            ' SQL Server branch: same fill into "RS", but the dialog can be suppressed.
            Dim mySqlAdaptor As SqlDataAdapter = New SqlDataAdapter(X_String, provider)
            mySqlAdaptor.SelectCommand.CommandTimeout = M_Connection_Time_Out
            If Not IsNothing(mySqlAdaptor) Then
                Try
                    mySqlAdaptor.Fill(ds, "RS")
                Catch ex As Exception
                    X_Error_Message = ex.Message.Trim
                    ' With X_Message_Box_Required False, failure is silent apart from the returned
                    ' message and Nothing.
                    If X_Message_Box_Required = True Then
                        Dim dlg_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                        dlg_MsgBox.ShowDialog()
                        dlg_MsgBox.Dispose()
                    End If
                    Return Nothing
                Finally

                End Try
            End If
            mySqlAdaptor.Dispose()
        End If

        ' Reached only when Fill succeeded. The result holds one table, "RS", even if it has no
        ' rows.
        Return ds

    End Function

    ''' <summary>
    ''' Returns the connection text for whichever database M_MS_Access_Database selects.
    ''' </summary>
    Private Function BuildSQLConnectionString()
        Dim dbConnection_Sql As SqlClient.SqlConnectionStringBuilder
        Dim dbConnection_Access As OleDb.OleDbConnectionStringBuilder
        If Not M_MS_Access_Database Then
            dbConnection_Sql = New SqlClient.SqlConnectionStringBuilder
            ' Server, catalog and SQL login come from this form's fields. The builder parses the
            ' joined pairs and returns its own normalized string.
            dbConnection_Sql.ConnectionString = _
                          "Data Source=" & XX_SQL_SERVER_NM & ";" & _
                          "Initial Catalog=" & XX_DB_Name & ";" & _
                          "User ID=" & XX_SQL_User_Name & ";" & _
                          "Password=" & XX_SQL_User_Password
            Return dbConnection_Sql.ConnectionString
        Else
            dbConnection_Access = New OleDb.OleDbConnectionStringBuilder
            ' The Access path, provider and password come from globals, not from this form's
            ' fields.
            dbConnection_Access.ConnectionString = "Data Source=" & M_IXBEVO_DB_Path_For_access
            dbConnection_Access.Add("Provider", "Microsoft.Jet.Oledb.4.0")
            dbConnection_Access.Add("Jet OLEDB:Database Password", M_ACCESS_Password)
            Return dbConnection_Access.ConnectionString
        End If
    End Function

    ''' <summary>
    ''' Formats a report grid: it hides columns, sets date and number formats, can turn column 0
    ''' into a serial-number column, and can append a narrow spacer column.
    ''' </summary>
    Private Sub M_Proc_Fg_Beautification_for_REPORT(ByRef X_DG As C1.Win.C1FlexGrid.C1FlexGrid, Optional X_Add_Column As Boolean = True, Optional X_Add_Last_Col As Boolean = True)
        Dim X_Str As String = ""
        Dim X_MSG As String = ""
        Dim X_Rate_Decimal As Int16 = 2


        Dim X_Ds As New DataSet
        ' The first row's Rate_Decimal chooses two or three decimals. It stays 2 if the query
        ' fails or returns no rows, and Val turns a non-numeric value into 0.
        X_Str = "select Rate_Decimal from fi_company_master"
        X_Ds = GetDataSet(X_Str, X_MSG)
        If X_MSG.Trim = "" Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                X_Rate_Decimal = Val(X_Ds.Tables(0).Rows(0).Item(0))
            End If
        Else
            X_Rate_Decimal = 2
        End If

        If X_Ds IsNot Nothing Then X_Ds.Dispose()
        X_DG.Font = M_Font_For_DataGridView_Cell
        If X_DG Is Nothing Then Exit Sub

        ' A grid without columns needs no formatting.
        If X_DG.Cols.Count = 0 Then Exit Sub
        Dim K As Integer
        For jj As Integer = 0 To X_DG.Cols.Count - 1
            ' Columns without a DataType skip every rule below, including the hidden check.
            If X_DG.Cols(jj).DataType Is Nothing Then Continue For
            ' The check ignores case and matches anywhere in the name, so a column named
            ' Cust_Hidden_Id is hidden.
            If InStr(X_DG.Cols(jj).Name.ToUpper, "HIDDEN") > 0 Then
                X_DG.Cols(jj).Visible = False
            End If
            ' DateTime columns whose name contains TIME get the date plus HH:mm:ss. For example,
            ' Bill_Time shows seconds and Bill_Date shows the date only.
            If X_DG.Cols(jj).DataType.ToString = "System.DateTime" Then
                If InStr(X_DG.Cols(jj).Name.ToUpper.Trim, "TIME") = 0 Then
                    X_DG.Cols(jj).Style.Format = M_Date_Format
                Else
                    X_DG.Cols(jj).Style.Format = M_Date_Format & " HH:mm:ss"
                End If
            End If
            ' Double and Decimal columns share one format. Rate_Decimal 2 gives two decimals and
            ' any other value, such as 0 or 3, gives three. If the group format is "#,##0.00", the
            ' result is "#,##0.00".
            If X_DG.Cols(jj).DataType.ToString = "System.Double" Or _
                X_DG.Cols(jj).DataType.ToString = "System.Decimal" Then
                If X_Rate_Decimal = 2 Then
                    X_DG.Cols(jj).Style.Format = M_Format_Style_Group_Digit.Trim.Replace(".00", "") & ".00"
                Else
                    X_DG.Cols(jj).Style.Format = M_Format_Style_Group_Digit.Trim.Replace(".000", "") & ".000"
                End If
            End If
            ' Both branches set black text, so alternate columns look the same.
            K = jj Mod 2
            If K = 0 Then
                X_DG.Cols(jj).Style.ForeColor = Color.Black
            Else
                X_DG.Cols(jj).Style.ForeColor = Color.Black
            End If
        Next

        ' Column 0 is taken over as a fixed serial column rather than inserted, so whatever it
        ' held is overwritten.
        If X_Add_Column = True Then
            X_DG.Cols.Fixed = 1
            X_DG.Cols(0).Width = 35
            X_DG.Item(0, 0) = "Sr."
            ' Numbering uses the row index. With one fixed row, the first data row shows 1 and the
            ' tenth shows 10.
            For i As Integer = X_DG.Rows.Fixed To X_DG.Rows.Count - 1
                X_DG.Item(i, 0) = i
                K = i Mod 2
                If K = 0 Then
                    X_DG.Rows(i).StyleDisplay.BackColor = Color.White
                Else
                    X_DG.Rows(i).StyleDisplay.BackColor = Color.White
                End If
            Next
            ' Row 0 is treated as the header and styled with the shared grid font at a height of
            ' 25.
            X_DG.Rows(0).StyleDisplay.Font = M_IXBEVO_FONT_Gridview_Cell_001
            X_DG.Rows(0).StyleDisplay.BackColor = Color.White
            X_DG.Rows(0).StyleDisplay.ForeColor = Color.Black
            X_DG.Rows(0).HeightDisplay = 25
        End If

        ' Appends a 2-pixel-wide empty column after all data columns.
        If X_Add_Last_Col = True Then
            X_DG.Cols.Insert(X_DG.Cols.Count)
            X_DG.Cols(X_DG.Cols.Count - 1).Width = 2
        End If


    End Sub

    ''' <summary>
    ''' Combine invoice with item details: same location step and argument order as Combine Invoice,
    ''' with the DataSet released after the viewer closes.
    ''' </summary>
    Private Sub Cmd_Combine_Invoice_WITH_ITEMS_Click(sender As Object, e As EventArgs) Handles Cmd_Combine_Invoice_WITH_ITEMS.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            X_Frm_Selection.ShowDialog()
            X_Locations = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Locations.Trim <> "" Then
                XX_Selected_Locations = X_Locations
            End If
        End If


        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X_Report.Combine_Invoice_With_Item_Details_Records(X_Locations, Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, 0, X_Error)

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

        Dim X_Frm As New Frm_Report_Viewer("Combine Invoice : " & Format(Me.Dt_From.Value, M_Date_Format) & " To : " & Format(Me.Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "CombileWithItemDetais", XX_StationID, 1)
        X_Frm.ShowDialog()
        X_Frm.Dispose()
        X_Ds.Dispose()
        X_Ds = Nothing
    End Sub
End Class
