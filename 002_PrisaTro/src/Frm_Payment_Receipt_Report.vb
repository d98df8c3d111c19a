''' <summary>
''' A Windows form that lets the user pick a date range and a Payment, Receipt or All type, then
''' opens a report viewer over a dataset built by a Reports object. The constructor stores
''' connection, location and station settings in fields, and Load fills the type list and sets both
''' pickers to today. Apart from the handler that only shows an "under process" notice, each handler
''' builds a fresh Reports from those fields and module-level SQL credentials. It then turns the
''' pickers into day-bounded date strings, asks for locations when the company mode is "SERVER", and
''' calls one report method. It stops with a message on error text, a missing dataset or an empty
''' first table, and otherwise shows the modal viewer. X_Error, X_Ds and XX_Selected_Locations are
''' shared by all handlers, and each run overwrites them.
''' </summary>
Public Class Frm_Payment_Receipt_Report

    Dim X_Str As String = ""
    Dim X_Error As String = ""
    ''' <summary>
    ''' Holds the dataset of the latest report run; each handler replaces it before checking and
    ''' showing it.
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
    ''' <summary>
    ''' Passed to every report viewer together with a per-report key, so it is fixed for the life of
    ''' the form.
    ''' </summary>
    Dim XX_StationID As Integer
    ''' <summary>
    ''' No constructor value; starts as Nothing and carries the last non-blank location pick between
    ''' handlers, seeding the location picker and feeding the detail and item payment reports.
    ''' </summary>
    Dim XX_Selected_Locations As String

    ''' <summary>
    ''' SystemCfg_FromPOSINI runs before the XX_ fields below are assigned, so it cannot read any of these
    ''' arguments.
    ''' </summary>
    Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String,
    ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String,
    ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        PrisaTroTrans.SystemCfg_FromPOSINI()

        ' These fields are the only way the constructor arguments reach the click handlers, which
        ' rebuild a Reports object from them on every run.
        XX_DateFormat = X_DateFormat
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_StationID = X_StationID


    End Sub

    Private Sub Frm_Payment_Receipt_Report_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The chosen text is passed unchanged as the type argument of the payment/receipt reports,
        ' so these strings must match what those reports expect.
        Cbo_Payment_Receipt.Items.Add("Payment")
        Cbo_Payment_Receipt.Items.Add("Receipt")
        Cbo_Payment_Receipt.Items.Add("All")

        ' Setting Text here means a report run without touching the list uses "Payment".
        Cbo_Payment_Receipt.Text = "Payment"

        Dt_From.Format = DateTimePickerFormat.Custom
        ' The custom format only changes what the pickers show; the report queries always use the
        ' fixed "dd-MMM-yyyy" patterns below.
        Dt_From.CustomFormat = XX_DateFormat

        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat

        ' Formatting Now as a date-only string and letting it convert back to the picker's Date
        ' drops the time of day, so both pickers open on today at midnight.
        Dt_From.Value = Format(Now, "dd-MMM-yyyy")
        Dt_To.Value = Format(Now, "dd-MMM-yyyy")

    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        ' Disposing the form closes it; nothing else needs saving.
        Me.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Summary.Click
        ' A new Reports is built per click, so each run picks up the current module-level user
        ' password and SQL credentials.
        Dim RP1 As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM,
                                  M_SQL_User, M_SQL_Password)


        ' X_Error is shared, and the check after the report call treats any non-blank text as
        ' failure, so stale text from an earlier run would abort this one.
        X_Error = ""

        Dim x_text As String = Cbo_Payment_Receipt.Text.Trim

        Dim date_From As String = ""
        Dim date_To As String = ""

        ' The From bound is midnight of the From day and the To bound is 23:59:59 of the To day,
        ' so a record at 23:59:30 on the last day still falls inside the range.
        date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
        date_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim

        ' The report below reads the shared XX_Selected_Locations after this call, not a local
        ' copy.
        M_Proc_Selection_Location_For_Server_Mode(XX_Selected_Locations)
        Dim x_type As String = ""
        x_type = Cbo_Payment_Receipt.Text
        ' The last argument picks the layout; the summary button calls the same method with
        ' "Summary" and its own location list.
        X_Ds = RP1.Payment_Receipt_Report(date_From, date_To, XX_Selected_Locations, True, x_type, X_Error, "Detail")

        ' Checks run in this order so Tables(0) is only read once a dataset exists and no error
        ' text was returned.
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

        ' The title splits over two lines with vbCrLf, and the form name plus "_001" tells the
        ' viewer which report this is.
        Dim FRV As New Frm_Report_Viewer(Cbo_Payment_Receipt.Text.Trim + " Fr. : " + Format(Dt_From.Value, M_Date_Format) + vbCrLf +
                                         " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_001", XX_StationID, 1)
        FRV.ShowDialog()
        FRV.Dispose()
    End Sub


    Private Sub Cmd_MB_Bill_Statement_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Bill_Statement.Click
        Dim RP1 As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM,
                               M_SQL_User, M_SQL_Password)
        X_Error = ""

        Dim X_Selected_Locations As String = ""
        ' Locations are chosen only in "SERVER" mode; otherwise an empty location string goes to
        ' the report.
        If M_Company_Data.MCB = "SERVER" Then
            ' The picker is seeded with the local string, which is still empty here, so it opens
            ' with nothing preset.
            Dim FFL As New Frm_Selection_FI_LOC_MASTER(X_Selected_Locations)
            FFL.ShowDialog()
            Dim X_Return_Text As String
            X_Return_Text = FFL.xx_ReturnString
            FFL.Dispose()
            ' A blank return leaves the empty string in place; only a non-blank pick is passed on.
            If X_Return_Text.Trim = "" Then
            Else
                X_Selected_Locations = X_Return_Text
            End If
        End If

        ' The list text is both the branch test below and the type argument of the report call.
        Dim X_Return As String = Cbo_Payment_Receipt.Text.Trim

        Dim date_From As String = ""
        Dim Date_To As String = ""

        ' Outside "Cashier Date", the To bound runs to 23:59:59 of the To day, so the whole last
        ' day is included.
        If X_Return = "Cashier Date" Then
            ' In the "Cashier Date" branch the upper bound is 23:59 with no seconds, 59 seconds
            ' earlier than the 23:59:59 used otherwise.
            date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            Date_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        Else
            date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            Date_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
        End If


        Dim RView As Frm_Report_Viewer

        ' The local location list is passed here, so this report never uses the shared
        ' XX_Selected_Locations.
        X_Ds = RP1.Sale_Summary2_Bill_Statement(date_From, Date_To, X_Return, False, X_Selected_Locations, X_Error)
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
        ' Uses the viewer key form name plus "_01", which the discounted-bill report also uses.
        RView = New Frm_Report_Viewer("Sale Report From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds,
                                      Me.Name.Trim + "_01", XX_StationID, 1)
        RView.ShowDialog()
        RView.Dispose()

    End Sub

    Private Sub Cmd_MB_Bill_Statement_with_item_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Bill_Statement_with_item.Click
        Dim RP1 As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM,
                                M_SQL_User, M_SQL_Password)


        X_Error = ""

        Dim x_type As String = Cbo_Payment_Receipt.Text.Trim

        Dim date_From As String = ""
        Dim date_To As String = ""

        If x_type = "Cashier Date" Then
            date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            date_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        Else
            date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            date_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
        End If

        ' No location step runs in this handler; an empty string is passed as the fourth argument.
        X_Ds = RP1.Sale_Summary2_Bill_Statement_Item_Wise(date_From, date_To, x_type, "", X_Error)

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

        Dim FRV As New Frm_Report_Viewer("Sale Report From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds,
                                         Me.Name.Trim + "_02", XX_StationID, 1)
        FRV.ShowDialog()
        FRV.Dispose()

    End Sub

    Private Sub Cmd_MB_Hour_Summary_Click(sender As Object, e As EventArgs)
        ' Only a modal notice is shown and disposed; no report is built.
        Dim MsgObj As New MsgBoxThinkSoft(M_MsgBox_Title, "As Of Now Under Process...!", "", True)
        MsgObj.ShowDialog()
        MsgObj.Dispose()
        Exit Sub

    End Sub


    Private Sub Cmd_MN_Item_Payment_Report_Click(sender As Object, e As EventArgs)
        Dim RP1 As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM,
                               M_SQL_User, M_SQL_Password)

        X_Error = ""

        ' Fills the location filter the same way as the detail report, through the shared field
        ' that the call below reads.
        M_Proc_Selection_Location_For_Server_Mode(XX_Selected_Locations)

        Dim x_type As String = Cbo_Payment_Receipt.Text.Trim

        Dim date_From As String = ""
        Dim date_To As String = ""

        If x_type = "Cashier Date" Then
            date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            date_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        Else
            date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            ' Outside "Cashier Date" the To bound keeps the time part of the picker value, written
            ' in 12-hour form with an AM/PM marker, instead of a fixed end-of-day time.
            date_To = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If


        X_Ds = RP1.Sale_Summary2_Item_Payment(date_From, date_To, x_type, XX_Selected_Locations, X_Error)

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

        Dim FRV As New Frm_Report_Viewer("Sale Report From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds,
                                         Me.Name.Trim + "_02", XX_StationID, 1)
        FRV.ShowDialog()
        FRV.Dispose()
    End Sub

    ''' <summary>
    ''' Unlike the other handlers, the dates are formatted first, then locations and an item choice
    ''' are asked, and only then is Reports created.
    ''' </summary>
    Private Sub Cmd_MDiscounted_Bill_Click(sender As Object, e As EventArgs)
        Dim X_Return As String = Cbo_Payment_Receipt.Text.Trim

        Dim date_From As String = ""
        Dim Date_To As String = ""

        If X_Return = "Cashier Date" Then
            date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            Date_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        Else
            date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            Date_To = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If

        Dim X_Selected_Locations As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            ' The picker starts from the shared selection, and a non-blank result is written back
            ' so the next picker opens with it.
            Dim FFL As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            FFL.ShowDialog()
            X_Selected_Locations = FFL.xx_ReturnString
            FFL.Dispose()
            ' A blank result leaves the shared field as it was, but the blank local string is
            ' still what the report call receives.
            If X_Selected_Locations.Trim = "" Then
            Else
                XX_Selected_Locations = X_Selected_Locations
            End If
        End If

        Dim Arr_List1 As New ArrayList
        Arr_List1.Add("Without Items")
        Arr_List1.Add("With Items")
        Dim FL1 As New Frm_Selection_From_Combo(Me.Name, Arr_List1, "")
        FL1.ShowDialog()

        ' The text chosen in the combo dialog, "Without Items" or "With Items", goes unchanged to
        ' the report as its item option.
        Dim X_STR As String = FL1.X_Return_Text.ToString.Trim
        FL1.Dispose()

        Dim RP1 As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM,
                               M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = RP1.Sale_Bill_Statement_Discounted_Bill(date_From, Date_To, X_Error, X_STR, X_Return, X_Selected_Locations, False, False)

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
        Dim RView As New Frm_Report_Viewer("Sale Report From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds,
                                           Me.Name.Trim + "_01", XX_StationID, 1)
        RView.ShowDialog()
        RView.Dispose()


    End Sub

    Private Sub Cmd_Cashier_Date_And_Settled_date_Diff_Click(sender As Object, e As EventArgs)
        Dim X_Selected_Locations As String = ""
        ' The type list is not read here; only the location pick and the two pickers drive this
        ' report.
        If M_Company_Data.MCB = "SERVER" Then
            Dim FFL As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            FFL.ShowDialog()
            X_Selected_Locations = FFL.xx_ReturnString
            FFL.Dispose()
            If X_Selected_Locations.Trim = "" Then
            Else
                XX_Selected_Locations = X_Selected_Locations
            End If
        End If
        Dim RP1 As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM,
                               M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' The To bound is always 23:59 of the To day in this report, whatever the type list shows.
        X_Ds = RP1.Cashier_And_Settled_Different_Date(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim,
                                                       Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, X_Selected_Locations, X_Error)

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
        ' The form name plus "_08" is the viewer key for this report.
        Dim RView As New Frm_Report_Viewer("Cashier Date And Settled Date Different Report   From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds,
                                           Me.Name.Trim + "_08", XX_StationID, 1)
        RView.ShowDialog()
        RView.Dispose()

    End Sub

    Private Sub Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY_Click(sender As Object, e As EventArgs)
        Dim RP1 As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM,
                                  M_SQL_User, M_SQL_Password)

        X_Error = ""

        Dim x_type As String = Cbo_Payment_Receipt.Text.Trim

        Dim date_From As String = ""
        Dim date_To As String = ""

        ' The date strings stay empty unless the list text is "Cashier Date"; the report call
        ' receives them either way.
        If x_type = "Cashier Date" Then
            date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            date_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
        End If

        Dim Arr_List1 As New ArrayList
        Arr_List1.Add("Summary")
        Arr_List1.Add("Invoice Wise")
        Dim FL1 As New Frm_Selection_From_Combo(Me.Name, Arr_List1, "")
        FL1.ShowDialog()
        Dim x_str As String = FL1.X_Return_Text.ToString.Trim
        FL1.Dispose()

        Dim X_Form_Name As String = Me.Name.Trim
        ' Only the exact text "Summary" takes the first method; any other result, including
        ' "Invoice Wise" or a blank return, runs the second method under key "_09B".
        If x_str = "Summary" Then
            X_Form_Name = Me.Name.Trim + "_09A"
            X_Ds = RP1.Sale_Summary_FOR_DUBAI_MUNIPALICITY(date_From, date_To, "", False, x_type, X_Error)
        Else
            X_Form_Name = Me.Name.Trim + "_09B"
            X_Ds = RP1.Sale_Summary_FOR_DUBAI_MUNIPALICITY2(date_From, date_To, "", False, x_type, X_Error)
        End If

        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Table not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        ' X_Form_Name already carries the suffix chosen above, so the viewer key follows the
        ' selected layout.
        Dim RView As New Frm_Report_Viewer("Sale Report From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds, X_Form_Name, XX_StationID, 1)
        RView.ShowDialog()
        RView.Dispose()

    End Sub

    Private Sub Cmd_MD_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Summary.Click
        Dim RP1 As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM,
                         M_SQL_User, M_SQL_Password)

        X_Error = ""

        Dim x_text As String = Cbo_Payment_Receipt.Text.Trim

        Dim date_From As String = ""
        Dim date_To As String = ""

        ' Same location step as the discounted-bill handler: the shared field seeds the picker and
        ' is updated only by a non-blank pick.
        Dim X_Selected_Locations As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim FFL As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            FFL.ShowDialog()
            X_Selected_Locations = FFL.xx_ReturnString
            FFL.Dispose()
            If X_Selected_Locations.Trim = "" Then
            Else
                XX_Selected_Locations = X_Selected_Locations
            End If
        End If

        date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
        date_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
        Dim x_type As String = ""
        x_type = Cbo_Payment_Receipt.Text
        ' The local pick is passed, so a blank pick sends an empty location string even when the
        ' shared field still holds an earlier selection.
        X_Ds = RP1.Payment_Receipt_Report(date_From, date_To, X_Selected_Locations, True, x_type, X_Error, "Summary")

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

        ' The form name plus "_002" keys the summary layout, separate from the "_001" detail
        ' report that calls the same method.
        Dim FRV As New Frm_Report_Viewer(Cbo_Payment_Receipt.Text.Trim + " Fr. : " + Format(Dt_From.Value, M_Date_Format) + vbCrLf +
                                         " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_002", XX_StationID, 1)
        FRV.ShowDialog()
        FRV.Dispose()
    End Sub
End Class
