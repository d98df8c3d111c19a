''' <summary>
''' Lets the user pick a date-time range and, on installs where M_Company_Data.MCB is "SERVER", a
''' set of locations, then runs one of several cash or payment reports through a new Reports object
''' and shows the result in a modal Frm_Report_Viewer. The constructor stores the connection,
''' date-format and station settings, and every handler passes them to its own Reports instance.
''' XX_Selected_Locations is the only state carried between clicks: it remembers the last non-empty
''' location choice and seeds the picker next time. The X_Ds and X_Error fields are reused by each
''' handler in turn. The sale-detail handler chains three steps: a cash summary in which the user
''' picks a row, a detailed summary for that row's Process ID, and then a settlement slip printed
''' for the cashier tied to that process.
''' </summary>
Public Class Frm_Day_Cash_Summary
    ''' <summary>
    ''' Holds the SQL text built in the sale-detail handler for the cashier lookup and the station
    ''' printer lookup.
    ''' </summary>
    Dim X_Str As String = ""
    ''' <summary>
    ''' Each handler clears this before a report call and treats any non-blank value afterwards as
    ''' failure, showing it and stopping.
    ''' </summary>
    Dim X_Error As String = ""
    ''' <summary>
    ''' Replaced by each report call and disposed after the viewer closes, so the instance created
    ''' here is never used for a report.
    ''' </summary>
    Dim X_Ds As New DataSet

    ''' <summary>
    ''' Custom format for both date pickers. The report titles use M_Date_Format instead, so the two
    ''' formats can differ.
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
    Dim XX_StationID As Integer
    ''' <summary>
    ''' Last non-empty location selection, handed to Frm_Selection_FI_LOC_MASTER so the picker
    ''' reopens with it. It stays Nothing until a selection is first made.
    ''' </summary>
    Dim XX_Selected_Locations As String

    ''' <summary>
    ''' Copies the caller's connection, location, date-format and station settings into fields.
    ''' Nothing is read from the database here.
    ''' </summary>
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, _
                 ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Runs once per form instance, right after the designer controls exist and before the
        ' settings fields are assigned.
        PrisaTroTrans.SystemCfg_FromPOSINI()
        XX_DateFormat = X_DateFormat
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_StationID = X_StationID
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Sets both pickers to the caller's custom format, makes the default range the whole current
    ''' day, and hides the sale-header check on non-server installs.
    ''' </summary>
    Private Sub Frm_Day_Cash_Summary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Dt_From.Format = DateTimePickerFormat.Custom
        Me.Dt_From.CustomFormat = XX_DateFormat
        ' Format keeps "00:00" as literal time text, and the resulting string is converted back to
        ' a Date on assignment. The From picker therefore starts at midnight today, and the To
        ' picker below at 23:59 today.
        Me.Dt_From.Value = Format(Now, "dd-MMM-yyyy 00:00")
        Me.Dt_To.Format = DateTimePickerFormat.Custom
        Me.Dt_To.CustomFormat = XX_DateFormat
        Me.Dt_To.Value = Format(Now, "dd-MMM-yyyy 23:59")

        ' Here MCB is trimmed and uppercased before the test, while every click handler compares
        ' it to "SERVER" exactly.
        If M_Company_Data.MCB.Trim.ToUpper <> "SERVER" Then
            Me.Cmd_Check_From_Sale_Header.Visible = False
        End If

    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        ' Closes the form by disposing it directly; the shared dataset is not touched here.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Cash summary for the exact picked range, including the times, shown in a read-only viewer.
    ''' </summary>
    Private Sub Cmd_MD_Sale_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Summary.Click
        ' Stays "" on non-server installs, so the report is called without any location filter
        ' value.
        Dim X_Locations As String = ""


        ' The picker's return value is used for this run whatever it is, even Nothing or blank.
        ' Only a non-blank value is remembered, so cancelling keeps the earlier selection for the
        ' next click.
        If M_Company_Data.MCB = "SERVER" Then
            Dim F_Loc As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)

            F_Loc.ShowDialog()
            X_Locations = F_Loc.xx_ReturnString
            F_Loc.Dispose()
            If X_Locations IsNot Nothing Then
                If X_Locations.Trim <> "" Then
                    XX_Selected_Locations = X_Locations
                End If
            End If
        End If

        ' A fresh Reports object per click, built from the form's settings plus the global user
        ' password and SQL credentials.
        Dim F_Rep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""

        ' Times go as 12-hour text with AM/PM; a To value of 23:59 is sent as "11:59 PM" on that
        ' day.
        X_Ds = F_Rep.Day_Wise_Cash_Summary(Format(Me.Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim, _
                                           Format(Me.Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim, X_Locations, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        ' This must come before the Tables(0) check below, which would fail on a Nothing dataset.
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        ' Appends the time to the global date format so the title shows the same minutes the query
        ' used.
        Dim XX As String = M_Date_Format & " hh:mm tt"
        ' The third argument joins the form name to a suffix, and each handler uses its own suffix
        ' except the two payment handlers, which share one.
        Dim F_Rpt As New Frm_Report_Viewer("Cash Sale From : " & Format(Dt_From.Value, XX) & " To : " & Format(Dt_To.Value, XX), X_Ds, Me.Name.Trim & "Cash_Collection", XX_StationID, 1)
        F_Rpt.ShowDialog()
        F_Rpt.Dispose()
        X_Ds.Dispose()
    End Sub

    ''' <summary>
    ''' Three-step flow: pick a cash row, view the detailed summary for that row's Process ID, then
    ''' print the settlement slip for its cashier.
    ''' </summary>
    Private Sub Cmd_MD_Sale_Detail_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Detail.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim F_Loc As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)

            F_Loc.ShowDialog()
            X_Locations = F_Loc.xx_ReturnString
            F_Loc.Dispose()
            If X_Locations IsNot Nothing Then
                If X_Locations.Trim <> "" Then
                    XX_Selected_Locations = X_Locations
                End If
            End If
        End If

        Dim X_Proc_ID As Long = 0
        Dim F_Rep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        ' Unlike the summary button, this ignores the picked times. Both ends are forced to whole
        ' days, so a 10:00 AM to 2:00 PM range still covers midnight to 23:59.
        X_Ds = F_Rep.Day_Wise_Cash_Summary(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, _
                                          Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, X_Locations, X_Error)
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

        Dim F_Rpt As New Frm_Report_Viewer("Cash Sale From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_CashDetailColleciton", XX_StationID, 1)
        ' Repurposes the viewer's clipboard button as an Exit button and removes the title-bar
        ' box. The row under the grid cursor when the viewer closes becomes the chosen process.
        F_Rpt.Cmd_MN_Clip_To_memory.Text = "Exit"
        F_Rpt.Tag = "ExitEnable"
        F_Rpt.ControlBox = False
        F_Rpt.ShowDialog()
        Dim XX_Col As Integer

        ' Reads the current grid row's "Process ID" cell after the modal viewer returns. The value
        ' is converted implicitly to Long.
        XX_Col = F_Rpt.fg1.Cols.IndexOf("Process ID")
        X_Proc_ID = F_Rpt.fg1(F_Rpt.fg1.Row, XX_Col)
        F_Rpt.Dispose()
        '---------------------------------------------------------------------------
        X_Error = ""
        ' The new-bills flag is on by default and turned off only for one company tag, compared
        ' after trimming and uppercasing.
        Dim X_NewBills_Display As Boolean = True
        If M_Company_Tag.ToString.Trim.ToUpper = "DRAMA RESTAURANT" Then X_NewBills_Display = False
        ' Re-queries over the same whole-day range, narrowed to the chosen Process ID and the same
        ' locations, with "Cashier Date" as a text argument.
        X_Ds = F_Rep.Sale_Summary2(Format(Me.Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, _
                                           Format(Me.Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, X_Proc_ID, X_Locations, True, "Cashier Date", X_Error, X_NewBills_Display, False)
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

        ' Shown as a plain viewer; closing it leads straight on to the slip printing below.
        Dim F_X_Rpt As New Frm_Report_Viewer("Cash Detail From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "22A", XX_StationID, 1)
        F_X_Rpt.ShowDialog()
        F_X_Rpt.Dispose()
        X_Ds.Dispose()

        Dim XX_Cashier_ID As Integer

        ' X_Proc_ID is a Long, so only digits reach the SQL text; for example, 42 gives "...where
        ' Record_ID=42".
        X_Str = "select User_ID from FI_Cashier_IN_OUT_Log where Record_ID=" & X_Proc_ID
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        ' The slip is printed only when the log row exists; the first column of its first row is
        ' taken as the cashier ID.
        If X_Ds.Tables(0).Rows.Count > 0 Then
            XX_Cashier_ID = X_Ds.Tables(0).Rows(0).Item(0)
            ' The current station must have a row in FI_StationMaster for the slip to print.
            X_Str = "Select  ReceiptPrinterName from FI_StationMaster where StationID= " & XX_StationID
            ' Looks up the receipt printer for this form's station. X_Ds now holds this result
            ' instead of the log row.
            X_Ds = GetDataSet(X_Str, X_Error, "", True)
            '------------------------------------------------------------------------------------------
            If X_Ds IsNot Nothing AndAlso X_Ds.Tables.Count > 0 AndAlso X_Ds.Tables(0).Rows.Count > 0 Then
                ' The trimmed printer name from the first row is used together with the process
                ' and cashier IDs.
                F_Rep.Print_Cash_Settle_Report(X_Proc_ID, X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim, XX_Cashier_ID)
            End If
            '------------------------------------------------------------------------------------------
        End If
        ' Guarded because X_Ds may have come from the printer lookup, the log lookup, or the
        ' earlier report.
        If X_Ds IsNot Nothing Then X_Ds.Dispose()
    End Sub

    ''' <summary>
    ''' These two payment handlers pass XX_IXBEVO_User_Password, while the cash handlers pass
    ''' M_User_PassWord. They show one shared message for the Nothing and empty-table cases.
    ''' </summary>
    Private Sub Cmd_Payment_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_Payment_Summary.Click
        ' Payment-mode summary. The range is formatted once, with times, and reused for the query.
        Dim X_From_Date As String = ""
        Dim X_To_Date As String = ""
        Dim X_Ds_Pay_Mode As New DataSet
        Dim X_Ds_Detail As New DataSet

        X_From_Date = Format(Me.Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
        X_To_Date = Format(Me.Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim

        Dim XX_Locations As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim F_Loc As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)

            F_Loc.ShowDialog()
            XX_Locations = F_Loc.xx_ReturnString
            F_Loc.Dispose()
            ' Unlike the cash handlers, Nothing from the picker becomes "", so the payment report
            ' never receives Nothing.
            If XX_Locations Is Nothing Then XX_Locations = ""
            If XX_Locations.Trim <> "" Then
                XX_Selected_Locations = XX_Locations
            End If
        End If
        '------------------------------------------------------------------------------------------------
        Dim F_Rep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' The sixth argument, True, is the only query difference from the payment detail handler,
        ' which passes False. The third argument is always "".
        X_Ds = F_Rep.Payment_Mode_Summary(X_From_Date, X_To_Date, "", XX_Locations, False, True, X_Error)
        If X_Error.Trim <> "" Then
            ' The payment handlers use M_MsgBox_Heading and show Nothing and empty results as
            ' Information, not Exclamation.
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Heading)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Sorry Record not found.....!", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Sorry Record not found.....!", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        End If
        ' The title breaks onto two lines and shows dates only, although the query used the picked
        ' times.
        Dim F_X_Rpt As New Frm_Report_Viewer("Payment Mode Summary Fr. : " & Format(Dt_From.Value, M_Date_Format) & vbNewLine & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "PaymeModeDetail", XX_StationID, 1)
        F_X_Rpt.ShowDialog()
        F_X_Rpt.Dispose()

    End Sub

    ''' <summary>
    ''' Mirrors the payment summary handler, with only the report flag and the title changed.
    ''' </summary>
    Private Sub Cmd_Payment_Detail_Click(sender As Object, e As EventArgs) Handles Cmd_Payment_Detail.Click
        Dim X_From_Date As String = ""
        Dim X_To_Date As String = ""
        Dim X_Ds_Pay_Mode As New DataSet
        Dim X_Ds_Detail As New DataSet

        X_From_Date = Format(Me.Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
        X_To_Date = Format(Me.Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim

        Dim XX_Locations As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim F_Loc As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)

            F_Loc.ShowDialog()
            XX_Locations = F_Loc.xx_ReturnString
            F_Loc.Dispose()
            If XX_Locations Is Nothing Then XX_Locations = ""
            If XX_Locations.Trim <> "" Then
                XX_Selected_Locations = XX_Locations
            End If
        End If
        '------------------------------------------------------------------------------------------------
        Dim F_Rep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' False here selects the detailed form of Payment_Mode_Summary.
        X_Ds = F_Rep.Payment_Mode_Summary(X_From_Date, X_To_Date, "", XX_Locations, False, False, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Heading)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Sorry Record not found.....!", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Sorry Record not found.....!", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        End If
        ' Uses the same viewer suffix as the summary handler.
        Dim F_X_Rpt As New Frm_Report_Viewer("Payment Mode Details Fr. : " & Format(Dt_From.Value, M_Date_Format) & vbNewLine & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "PaymeModeDetail", XX_StationID, 1)
        F_X_Rpt.ShowDialog()
        F_X_Rpt.Dispose()
    End Sub

    ''' <summary>
    ''' Bill-wise cash collection. This and the next four buttons call the same report method and
    ''' differ only in the mode string, the title and the viewer suffix.
    ''' </summary>
    Private Sub Cmd_Collection_Detail_BillWise_Click(sender As Object, e As EventArgs) Handles Cmd_Collection_Detail_BillWise.Click
        Dim X_Locations As String = ""


        If M_Company_Data.MCB = "SERVER" Then
            Dim F_Loc As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)

            F_Loc.ShowDialog()
            X_Locations = F_Loc.xx_ReturnString
            F_Loc.Dispose()
            If X_Locations IsNot Nothing Then
                If X_Locations.Trim <> "" Then
                    XX_Selected_Locations = X_Locations
                End If
            End If
        End If

        Dim F_Rep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""

        ' "BillWise" is the mode string passed as the fifth argument; the fourth argument is
        ' always "" in these five handlers.
        X_Ds = F_Rep.Day_Wise_Cash_BillWise_OR_ItemWise(Format(Me.Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim, _
                                                        Format(Me.Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim, X_Locations, "", "BillWise", X_Error)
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
        Dim XX As String = M_Date_Format & " hh:mm tt"
        Dim F_Rpt As New Frm_Report_Viewer("Cash Collection Billwise From : " & Format(Dt_From.Value, XX) & " To : " & Format(Dt_To.Value, XX), X_Ds, Me.Name.Trim & "_BillWise", XX_StationID, 1)

        F_Rpt.ShowDialog()
        F_Rpt.Dispose()
        X_Ds.Dispose()
    End Sub

    ''' <summary>
    ''' Item-wise collection; the only one of the five that shows a wait cursor during the query.
    ''' </summary>
    Private Sub Cmd_Collection_Detail_ItemWise_Click(sender As Object, e As EventArgs) Handles Cmd_Collection_Detail_ItemWise.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim F_Loc As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)

            F_Loc.ShowDialog()
            X_Locations = F_Loc.xx_ReturnString
            F_Loc.Dispose()
            If X_Locations IsNot Nothing Then
                If X_Locations.Trim <> "" Then
                    XX_Selected_Locations = X_Locations
                End If
            End If
        End If

        Dim F_Rep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' Each exit path below resets the cursor before its message box, so the form does not stay
        ' busy after a failed run.
        Me.Cursor = Cursors.WaitCursor
        X_Ds = F_Rep.Day_Wise_Cash_BillWise_OR_ItemWise(Format(Me.Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim, _
                                           Format(Me.Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim, X_Locations, "", "ItemWise", X_Error)
        If X_Error.Trim <> "" Then
            Me.Cursor = Cursors.Default
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            Me.Cursor = Cursors.Default
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        ' Reset before the viewer opens, so the cursor is normal while the report is shown.
        Me.Cursor = Cursors.Default
        Dim XX As String = M_Date_Format & " hh:mm tt"
        Dim F_Rpt As New Frm_Report_Viewer("Cash Collection Itemwise From : " & Format(Dt_From.Value, XX) & " To : " & Format(Dt_To.Value, XX), X_Ds, Me.Name.Trim & "_ItemWise", XX_StationID, 1)

        F_Rpt.ShowDialog()
        F_Rpt.Dispose()
        X_Ds.Dispose()
    End Sub

    ''' <summary>
    ''' Reachable only when Load left the button visible, which requires MCB to be "SERVER".
    ''' </summary>
    Private Sub Cmd_Check_From_Sale_Header_Click(sender As Object, e As EventArgs) Handles Cmd_Check_From_Sale_Header.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim F_Loc As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)

            F_Loc.ShowDialog()
            X_Locations = F_Loc.xx_ReturnString
            F_Loc.Dispose()
            If X_Locations IsNot Nothing Then
                If X_Locations.Trim <> "" Then
                    XX_Selected_Locations = X_Locations
                End If
            End If
        End If

        Dim F_Rep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""

        ' "CheckSaleHeader" mode over the exact picked range.
        X_Ds = F_Rep.Day_Wise_Cash_BillWise_OR_ItemWise(Format(Me.Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim, _
                                                        Format(Me.Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim, X_Locations, "", "CheckSaleHeader", X_Error)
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
        Dim XX As String = M_Date_Format & " hh:mm tt"
        ' The viewer suffix, not the title text, tells this report apart from the item-wise one.
        Dim F_Rpt As New Frm_Report_Viewer("Cash Collection Itemwise From : " & Format(Dt_From.Value, XX) & " To : " & Format(Dt_To.Value, XX), X_Ds, Me.Name.Trim & "_CheckSaleHeader", XX_StationID, 1)

        F_Rpt.ShowDialog()
        F_Rpt.Dispose()
        X_Ds.Dispose()
    End Sub

    ''' <summary>
    ''' Item-wise collection including costing, requested with the "ItemWiseWithCosting" mode.
    ''' </summary>
    Private Sub Cmd_Collection_Detail_ItemWise_With_Costing_Click(sender As Object, e As EventArgs) Handles Cmd_Collection_Detail_ItemWise_With_Costing.Click
        Dim X_Locations As String = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim F_Loc As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)

            F_Loc.ShowDialog()
            X_Locations = F_Loc.xx_ReturnString
            F_Loc.Dispose()
            If X_Locations IsNot Nothing Then
                If X_Locations.Trim <> "" Then
                    XX_Selected_Locations = X_Locations
                End If
            End If
        End If

        Dim F_Rep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = F_Rep.Day_Wise_Cash_BillWise_OR_ItemWise(Format(Me.Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim, _
                                           Format(Me.Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim, X_Locations, "", "ItemWiseWithCosting", X_Error)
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
        Dim XX As String = M_Date_Format & " hh:mm tt"
        Dim F_Rpt As New Frm_Report_Viewer("Cash Collection Itemwise with Costing From : " & Format(Dt_From.Value, XX) & " To : " & Format(Dt_To.Value, XX), X_Ds, Me.Name.Trim & "_ItemWiseWithCosting", XX_StationID, 1)

        F_Rpt.ShowDialog()
        F_Rpt.Dispose()
        X_Ds.Dispose()
    End Sub

    ''' <summary>
    ''' Bill-wise collection in the multi-row layout, requested with the "BillWiseMultiRow" mode.
    ''' </summary>
    Private Sub Cmd_Collection_Detail_BillWise_MultiRow_Click(sender As Object, e As EventArgs) Handles Cmd_Collection_Detail_BillWise_MultiRow.Click
        Dim X_Locations As String = ""


        If M_Company_Data.MCB = "SERVER" Then
            Dim F_Loc As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)

            F_Loc.ShowDialog()
            X_Locations = F_Loc.xx_ReturnString
            F_Loc.Dispose()
            If X_Locations IsNot Nothing Then
                If X_Locations.Trim <> "" Then
                    XX_Selected_Locations = X_Locations
                End If
            End If
        End If

        Dim F_Rep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""

        ' Apart from the mode string, this call matches the bill-wise handler argument for
        ' argument.
        X_Ds = F_Rep.Day_Wise_Cash_BillWise_OR_ItemWise(Format(Me.Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim, _
                                                        Format(Me.Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim, X_Locations, "", "BillWiseMultiRow", X_Error)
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
        Dim XX As String = M_Date_Format & " hh:mm tt"
        ' Shares its title with the single-row bill-wise report; only the suffix
        ' "_BillWiseMultiRow" tells them apart.
        Dim F_Rpt As New Frm_Report_Viewer("Cash Collection Billwise From : " & Format(Dt_From.Value, XX) & " To : " & Format(Dt_To.Value, XX), X_Ds, Me.Name.Trim & "_BillWiseMultiRow", XX_StationID, 1)

        F_Rpt.ShowDialog()
        F_Rpt.Dispose()
        X_Ds.Dispose()
    End Sub
End Class
