''' <summary>
''' Runs login, security, discount-security and SMS-history reports over a chosen date range and
''' shows each result in a modal Frm_Report_Viewer. The constructor copies the caller's connection
''' and display settings into fields. Each report handler builds a Reports object from those fields
''' plus the global SQL credentials and passes it a range that covers whole days. It then checks the
''' returned error text, a missing DataSet and an empty first table, in that order, before opening
''' the viewer. X_Ds and X_Error are shared by all handlers, and each run overwrites them.
''' </summary>
Public Class Frm_Report_SMS_HISTORY
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    ''' <summary>
    ''' Holds the latest query result. Three handlers dispose it and set it to Nothing after the
    ''' viewer closes; any early exit leaves the last result in place.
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
    ''' Remembers the last non-blank location pick so the picker can reopen with it. It has no
    ''' initializer, so it is Nothing until the first successful pick.
    ''' </summary>
    Dim XX_Selected_Locations As String
    Public Sub New(ByVal x_pos_local As Boolean, _
                   ByVal X_IXBEVO_User_Name As String, _
                   ByVal X_IXBEVO_User_Password As String, _
                   ByVal X_Db_Type As String, _
                   ByVal X_DB_Name As String,
                   ByVal X_SQL_SERVER_NM As String, _
                   ByVal X_Loc_Code As String, _
                   ByVal X_DateFormat As String, _
                   ByVal X_StationID As Integer)

        ' This call is required by the designer.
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
        ' Runs on every construction, after all settings fields are filled and before the form
        ' loads.
        PrisaTroTrans.SystemCfg_FromPOSINI()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub Frm_Report_SMS_HISTORY_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The picker uses CustomFormat only when Format is Custom. The queries below apply their
        ' own fixed pattern, so XX_DateFormat affects only what the user sees.
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat
        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Dispose closes and releases the form in one step, so the form cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Reports As New Reports(XX_POS_Local, _
                                       XX_IXBEVO_User_Name, _
                                       XX_IXBEVO_User_Password, _
                                       XX_Db_Type, _
                                       XX_DB_Name, _
                                       XX_SQL_SERVER_NM, _
                                       M_SQL_User, _
                                       M_SQL_Password)
        ' The checks below read X_Error after the call, so clearing it first stops a message from
        ' an earlier run from aborting this one.
        X_Error = ""
        ' The picker's time of day is dropped: From becomes that day at 00:00 and To becomes that
        ' day at 23:59, so choosing the same day in both pickers gives one full day. "MMM" yields
        ' a month abbreviation in the current culture.
        X_Ds = Reports.Report_LogIN(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, _
                                    Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, _
                                    0, _
                                    X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        ' This check must come before the row count, because reading Tables(0) on Nothing would
        ' throw. The row check also assumes at least one table was returned.
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        ' The title uses M_Date_Format rather than XX_DateFormat. The third argument appends a
        ' suffix to the form name, giving each report its own key in the viewer.
        Dim Frm_Report_Viewer As New Frm_Report_Viewer("Report LogIN History : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), _
                                                       X_Ds, _
                                                       Me.Name.Trim & "1", _
                                          XX_StationID, _
                                          1)
        ' ShowDialog blocks until the viewer closes. A form shown modally is not disposed on
        ' close, so the next line releases it.
        Frm_Report_Viewer.ShowDialog()
        Frm_Report_Viewer.Dispose()
    End Sub

    Private Sub Cmd_Open_Security_Record_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Reports As New Reports(XX_POS_Local, _
                                       XX_IXBEVO_User_Name, _
                                       XX_IXBEVO_User_Password, _
                                       XX_Db_Type, _
                                       XX_DB_Name, _
                                       XX_SQL_SERVER_NM, _
                                       M_SQL_User, _
                                       M_SQL_Password)
        X_Error = ""
        ' The first argument is an empty string here. The SMS history report passes its location
        ' selection in this same position.
        X_Ds = Reports.Open_Security_Records("", _
                                             Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, _
                                    Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, _
                                    0, _
                                    0, _
                                    X_Error)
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
        Dim Frm_Report_Viewer As New Frm_Report_Viewer(" Void / Cancel Items : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), _
                                                       X_Ds, _
                                                       Me.Name.Trim & "OpenSecurity", _
                                          XX_StationID, _
                                          1)
        Frm_Report_Viewer.ShowDialog()
        Frm_Report_Viewer.Dispose()
        ' Clearing X_Ds after viewing means the next run starts without the previous result.
        X_Ds.Dispose()
        X_Ds = Nothing
    End Sub

    Private Sub Cmd_Open_Security_Record_For_Discount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Reports As New Reports(XX_POS_Local, _
                                       XX_IXBEVO_User_Name, _
                                       XX_IXBEVO_User_Password, _
                                       XX_Db_Type, _
                                       XX_DB_Name, _
                                       XX_SQL_SERVER_NM, _
                                       M_SQL_User, _
                                       M_SQL_Password)
        X_Error = ""
        ' This call takes the same argument layout as the void/cancel query but uses the discount
        ' variant. Only the viewer key suffix below differs from the previous handler.
        X_Ds = Reports.Open_Security_DISCOUNT_Records("", _
                                             Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, _
                                    Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, _
                                    0, _
                                    0, _
                                    X_Error)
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
        Dim Frm_Report_Viewer As New Frm_Report_Viewer(" Void / Cancel Items : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), _
                                                       X_Ds, _
                                                       Me.Name.Trim & "OpenSecurity_DISCOUNT", _
                                          XX_StationID, _
                                          1)
        Frm_Report_Viewer.ShowDialog()
        Frm_Report_Viewer.Dispose()
        X_Ds.Dispose()
        X_Ds = Nothing
    End Sub

    Private Sub Cmd_SMS_HISTORY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_SMS_HISTORY.Click

        Dim xx_sel_loc As String = ""

        ' The location picker appears only when MCB equals "SERVER" exactly; otherwise xx_sel_loc
        ' stays empty and the query receives an empty location string.
        If M_Company_Data.MCB = "SERVER" Then
            Dim Frm_Selection_FI_LOC_MASTER As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            Frm_Selection_FI_LOC_MASTER.ShowDialog()
            xx_sel_loc = Frm_Selection_FI_LOC_MASTER.xx_ReturnString
            Call Frm_Selection_FI_LOC_MASTER.Dispose()
            ' A blank return keeps the remembered selection for the next time the picker opens,
            ' but this query still uses the blank value. For example, picking "A" and then later
            ' returning "" leaves XX_Selected_Locations as "A" while this run sends "".
            If xx_sel_loc.Trim = "" Then
            Else
                XX_Selected_Locations = xx_sel_loc
            End If
        End If


        Dim Reports As New Reports(XX_POS_Local, _
                                   XX_IXBEVO_User_Name, _
                                   XX_IXBEVO_User_Password, _
                                   XX_Db_Type, _
                                   XX_DB_Name, _
                                   XX_SQL_SERVER_NM, _
                                   M_SQL_User, _
                                   M_SQL_Password)
        X_Error = ""
        ' Passes this click's pick, not XX_Selected_Locations.
        X_Ds = Reports.SMS_HISTORY(xx_sel_loc, _
                                   Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, _
                                   Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, _
                                   0, _
                                   0, _
                                   X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        ' An empty first table is reported as no records, and no viewer opens.
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        Dim Frm_Report_Viewer As New Frm_Report_Viewer(" SMS HISTORY : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), _
                                                       X_Ds, _
                                                       Me.Name.Trim & "SMSHISTORY", _
                                          XX_StationID, _
                                          1)
        Frm_Report_Viewer.ShowDialog()
        Frm_Report_Viewer.Dispose()
        ' This is the same cleanup as the security reports, so the dataset from this report does
        ' not linger after the viewer closes.
        X_Ds.Dispose()
        X_Ds = Nothing
    End Sub
End Class
