' Runs the sales form's cash and payment reports, each from its own button handler. Every handler
' reads the date pickers and the Cashier Date / Sale Date combo and builds a new Reports object
' with the same connection values. It fetches a DataSet into the non-local X_Ds, which each
' handler overwrites, and shows it in a modal Frm_Report_Viewer. In SERVER mode, most handlers
' first open the location picker seeded with XX_Selected_Locations, and a non-empty pick becomes
' the default for the next picker. Two helpers read single values from FI_Company_MASTER.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class Frm_Sale_Summary
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the cash summary, which runs only for Cashier Date. Any other combo text, Sale Date
    ''' included, shows XX_Report_Message and stops.
    ''' </summary>
    Private Sub Cmd_MD_Cash_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Cash_Summary.Click
        Dim X_Repo_Header As String
        Dim X_From_Dt As String = ""
        Dim X_To_Dt As String = ""
        Dim X_Filter_String As String = ""
        Dim X_Report_Name As String = ""
        Dim X_Selected_Locations As String = ""
        Dim X_Report As Reports
        ' The picker opens with the last stored selection. The fresh result goes to the report
        ' even when it is empty, but the shared default is replaced only by a non-empty pick, so
        ' clearing the picker does not erase it.
        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Mode_Of_Use As String = ""
            Dim f_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            f_Selection.ShowDialog()
            X_Selected_Locations = f_Selection.xx_ReturnString
            f_Selection.Dispose()

            ' A Nothing return is turned into an empty string here, so the Trim test below cannot
            ' fail on it.
            If X_Selected_Locations Is Nothing Then X_Selected_Locations = ""
            If X_Selected_Locations.Trim = "" Then
            Else
                XX_Selected_Locations = X_Selected_Locations
            End If
        End If

        X_Repo_Header = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If X_Repo_Header = "Sale Date" Then
            Dim f_msg As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
            f_msg.ShowDialog()
            f_msg.Dispose()
            Exit Sub
        Else
            If X_Repo_Header = "Cashier Date" Then
                ' The time part is literal text, so the range covers whole days whatever the
                ' pickers' clock times are. A From value at 14:30 gives that day at 00:00, and a
                ' To value gives that day at 23:59:59.
                X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
                X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
            Else
                Dim f_msg As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
                f_msg.ShowDialog()
                f_msg.Dispose()
                Exit Sub
            End If
        End If

        ' A new Reports instance is built on every click with the current connection settings, and
        ' nothing keeps it between reports.
        X_Report = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name _
                        , XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        ' The viewer uses this name to pick the report layout, so changing the suffix changes
        ' which layout loads.
        X_Report_Name = Me.Name.Trim + "CashSummary"

        ' X_Error carries the failure text back from the report call. It is checked first, then a
        ' Nothing DataSet, then an empty first table, and each case gets its own message.
        X_Ds = X_Report.Cash_Summary(X_From_Dt, X_To_Dt, 0, X_Selected_Locations, False, X_Repo_Header, X_Error, True, False)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If

        ' The title puts the From and To values on two lines, joined by CR LF, and formats them
        ' with M_Date_Format plus a time part.
        Dim F_Rpt_View As New Frm_Report_Viewer("Sale Rep. Fr. : " + Format(Dt_From.Value, M_Date_Format + " hh:mm:tt") + Chr(13) + Chr(10) + " To : " + Format(Dt_To.Value, M_Date_Format + " hh:mm:tt"), X_Ds, X_Report_Name, XX_StationID, XX_LanguageID)

        F_Rpt_View.ShowDialog()
        F_Rpt_View.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the TAX_Country value from the first row of FI_Company_MASTER, trimmed. An empty
    ''' result raises an exception inside the Try, so any failure here shows its message in a dialog
    ''' and returns an empty string.
    ''' </summary>
    Private Function M_Get_TAX_Country() As String

        M_Get_TAX_Country = ""
        Dim X_Sql_String As String = "", X_Error_String As String = ""
        Dim X_Ds As New DataSet
        Try
            X_Sql_String = "select TAX_Country from FI_Company_MASTER"
            X_Ds = GetDataSet(X_Sql_String, X_Error_String, "", True)
            If X_Ds.Tables(0).Rows.Count = 0 Then Throw New System.Exception("Record not found")
        Catch ex As Exception
            Dim f_msg_box As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            f_msg_box.ShowDialog() : f_msg_box.Dispose()
            Return ""
        End Try
        ' X_Sql_String is reused to hold the result once the query has run.
        X_Sql_String = X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim
        X_Ds.Dispose() : X_Ds = Nothing
        Return X_Sql_String
    End Function
    ''' <summary>
    ''' Returns the trimmed comp_tag from the first company row. It returns an empty string, the
    ''' function's default value, when the DataSet is Nothing, has no rows or holds DBNull.
    ''' </summary>
    Private Function M_Proc_Get_Company_Tag() As String
        M_Proc_Get_Company_Tag = ""
        Dim X_Error_String As String = ""

        Dim X_Ds As New DataSet
        X_Ds = GetDataSet("select comp_tag from FI_Company_MASTER", X_Error_String, "", True)
        If X_Ds IsNot Nothing AndAlso X_Ds.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(X_Ds.Tables(0).Rows(0).Item(0)) Then
                Return X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds the combo item sale detail. Sale Date shows a not-available message and stops, and
    ''' every other combo text runs the report.
    ''' </summary>
    Private Sub Cmd_MB_Combo_Item_Sale_Detail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Combo_Item_Sale_Detail.Click
        Dim X_From_Dt As String = ""
        Dim X_To_Dt As String = ""
        Dim X_Filter_String As String = ""
        Dim X_Report_Name As String = ""
        Dim X_Selected_Locations As String = ""
        Dim X_Report As Reports
        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Mode_Of_Use As String = ""
            Dim f_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            f_Selection.ShowDialog()
            X_Selected_Locations = f_Selection.xx_ReturnString
            f_Selection.Dispose()

            If X_Selected_Locations Is Nothing Then X_Selected_Locations = ""
            If X_Selected_Locations.Trim = "" Then
            Else
                XX_Selected_Locations = X_Selected_Locations
            End If
        End If


        X_Report = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name _
                        , XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Filter_String = ""
        X_Report_Name = ""
        Dim X_Rep_Header As String = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim

        If X_Rep_Header = "Cashier Date" Then
            X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
        Else
            X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If

        ' The dates set above are only used on this path before it exits, because the report call
        ' below formats its own range.
        If X_Rep_Header = "Sale Date" Then
            X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
            MsgBox("As of now this report not available......!", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        Else
            Dim X_Error As String = ""

            X_Report_Name = Me.Name.Trim + "Combo_Item_Sale"

            Dim X_User_Group As String = ""
            ' The From argument is the date with no time, and the To argument is the date with "
            ' 23:59" appended, so the day's last seconds after 23:59 are left out. The literal
            ' "Collection" and an empty user group are passed unchanged.
            X_Ds = X_Report.Combo_Item_Sale_Detail(Format(Dt_From.Value, "dd-MMM-yyyy").ToString.Trim, Format(Dt_To.Value, "dd-MMM-yyyy") + " 23:59", "", "", X_Error, 0, X_Selected_Locations, "Collection", X_User_Group)
            ' X_Error is local in this handler, so the form-level error value is not touched here.
            If X_Error IsNot Nothing AndAlso X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
            End If
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If

        Dim F_Rpt_View As New Frm_Report_Viewer("Sale Rep. Fr. : " + Format(Dt_From.Value, M_Date_Format + " hh:mm:tt") + Chr(13) + Chr(10) + " To : " + Format(Dt_To.Value, M_Date_Format + " hh:mm:tt"), X_Ds, X_Report_Name, XX_StationID, XX_LanguageID)

        F_Rpt_View.ShowDialog()
        F_Rpt_View.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the home delivery bill statement, which is available only outside SERVER mode. It
    ''' uses a fixed viewer report name and language 1 instead of XX_LanguageID.
    ''' </summary>
    Private Sub Cmd_Delivery_Bill_Statement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Delivery_Bill_Statement.Click
        Dim X_From_Dt As String = ""
        Dim X_To_Dt As String = ""
        Dim X_Filter_String As String = ""
        Dim X_Report_Name As String = ""
        Dim X_Report As Reports
        X_Report = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name _
                        , XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        Dim X_Serv_ip As String = ""
        Dim X_Error_String As String = ""
        Dim X_Ds1 As New DataSet
        Dim X_Select_State As String = ""

        ' The SERVER check comes after the Reports object is built, so that object is created even
        ' when the handler exits here.
        If M_Company_Data.MCB = "SERVER" Then
            MsgBox("This Report is avaibale for local mode.........!", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        End If
        ' These two calls run with the full connection settings and X_Error_String before the
        ' statement query. The weekday call passes the number 12 as its count argument.
        X_Serv_ip = X_Report.GetReportForOnLineWeb(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name _
                    , XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password, X_Error_String)

        X_Ds1 = X_Report.WeekDayTotalOrders(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name _
                , XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password, 12, X_Error_String)

        Dim X_Report_Cashier_Date As Reports
        X_Report_Cashier_Date = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name _
                        , XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Select_State = Me.Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        ' The range ends at 23:59 without seconds, and the combo text read into X_Select_State
        ' does not change it.
        X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
        X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim

        ' The statement takes only the two date strings. Its DataSet goes to the viewer without
        ' the Nothing and empty-table checks used by the other handlers.
        X_Ds = X_Report_Cashier_Date.HomeDeliveryBillStatement(X_From_Dt, X_To_Dt)

        ' The title shows the raw query strings, such as a day at 00:00 and a day at 23:59, rather
        ' than M_Date_Format text.
        Dim F_Rpt_View As New Frm_Report_Viewer("Home Delivery Report From : " + X_From_Dt + " To : " + X_To_Dt, X_Ds, "Frm_Sale_Summary_HomeDelivery", XX_StationID, 1)
        F_Rpt_View.ShowDialog()
        F_Rpt_View.Dispose()
        ' X_Error is cleared after the viewer closes, so the next handler does not find text left
        ' from an earlier report.
        X_Error = ""
    End Sub

    ''' <summary>
    ''' Builds the payment mode summary. The Sale Date check comes before the location picker, so
    ''' choosing Sale Date leaves the shared selection untouched.
    ''' </summary>
    Private Sub Cmd_Payment_Mode_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Payment_Mode_Summary.Click
        Dim X_From_Dt As String = ""
        Dim X_To_Dt As String = ""
        Dim X_Ds_Local As New DataSet
        Dim X_Ds_Final As New DataSet
        Dim X_State_Select As String = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        Dim X_Selected_Locations As String
        Dim X_Report As Reports
        If X_State_Select = "Sale Date" Then
            Dim f_msg As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
            f_msg.ShowDialog()
            f_msg.Dispose()
            Exit Sub
        End If

        X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
        X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim

        X_Selected_Locations = ""

        If M_Company_Data.MCB = "SERVER" Then
            Dim f_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            f_Selection.ShowDialog()
            X_Selected_Locations = f_Selection.xx_ReturnString
            f_Selection.Dispose()


            ' Here a Nothing return is not replaced. It is passed to the report as Nothing and
            ' only the shared default update is skipped.
            If X_Selected_Locations IsNot Nothing Then
                If X_Selected_Locations.Trim = "" Then
                Else
                    XX_Selected_Locations = X_Selected_Locations
                End If
            End If

        End If

        ' This handler and the details handler pass XX_IXBEVO_User_Password, whereas the other
        ' reports pass M_User_PassWord.
        X_Report = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name _
                        , XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        ' True as the sixth argument asks for the summary form. The details handler makes the same
        ' call with False, and the two are told apart by that flag and by their viewer report
        ' names. X_Error is filled but not checked, so a failure shows as "Sorry Record not
        ' found".
        X_Ds = X_Report.Payment_Mode_Summary(X_From_Dt, X_To_Dt, "", X_Selected_Locations, False, True, X_Error)
        If X_Ds Is Nothing Then
            MsgBox("Sorry Record not found.....!", MsgBoxStyle.Information, M_MsgBox_Heading) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Sorry Record not found.....!", MsgBoxStyle.Information, M_MsgBox_Heading) : Exit Sub
        End If

        Dim F_Rpt_View As New Frm_Report_Viewer("Payment Mode Summary Fr. : " + Format(Dt_From.Value, M_Date_Format) + Chr(13) + Chr(10) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "PaymeModeSum", XX_StationID, 1)

        F_Rpt_View.ShowDialog()
        F_Rpt_View.Dispose()
    End Sub

    ''' <summary>
    ''' Builds one of four location report variants. The user first picks a variant, then the
    ''' locations in SERVER mode, then the report runs for non-Sale Date headers.
    ''' </summary>
    Private Sub Cmd_MB_Location_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Location_Summary.Click
        Dim X_From_Dt As String = ""
        Dim X_To_Dt As String = ""
        Dim X_Filter_String As String = ""
        Dim X_Report_Name As String = ""
        Dim X_Selection_Locations As String = ""
        Dim X_Location_Seletion_List As New ArrayList
        X_Location_Seletion_List.Add("Location+Date Summary")
        X_Location_Seletion_List.Add("Location+Date+Cashier LogIn Summary")
        X_Location_Seletion_List.Add("Location Summary")
        X_Location_Seletion_List.Add("Bill Wise")

        Dim X_Report_Option As String = ""
        ' The chooser returns the display text. The lines below map it to a suffix, so "Bill Wise"
        ' becomes "Bill_Wise". Text matching none of the four leaves the suffix empty, and the
        ' viewer name then ends in an underscore.
        Dim f_Rep_Type As New Frm_Selection_From_Combo(Me.Name, X_Location_Seletion_List, "")
        f_Rep_Type.ShowDialog()
        Dim X_ReturnString As String = f_Rep_Type.X_Return_Text.ToString.Trim
        f_Rep_Type.Dispose()

        If X_ReturnString = "Location+Date Summary" Then X_Report_Option = "Location_Date_Summary"
        If X_ReturnString = "Location Summary" Then X_Report_Option = "Location_Summary"
        If X_ReturnString = "Bill Wise" Then X_Report_Option = "Bill_Wise"
        If X_ReturnString = "Location+Date+Cashier LogIn Summary" Then X_Report_Option = "Location_Date_Cashier_LogIn"

        Dim X_Report As Reports
        ' The Reports object is built before the location picker, unlike in the cash summary, and
        ' the order has no effect on the query.
        X_Report = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name _
                    , XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Mode_Of_Use As String = ""
            Dim f_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            f_Selection.ShowDialog()
            X_Selection_Locations = f_Selection.xx_ReturnString
            f_Selection.Dispose()
            If X_Selection_Locations Is Nothing Then
                X_Selection_Locations = ""
            End If

            If X_Selection_Locations.Trim = "" Then
            Else
                XX_Selected_Locations = X_Selection_Locations
            End If
        End If
        X_Filter_String = ""
        X_Report_Name = ""
        Dim X_Rep_Header As String = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        ' Cashier Date clamps the range to whole days. Any other text keeps the pickers' 12-hour
        ' clock times, so 14:30 becomes "02:30 PM".
        If X_Rep_Header = "Cashier Date" Then
            X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
        Else
            X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If
        If X_Rep_Header = "Sale Date" Then
            X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If

        ' Sale Date stops here with an in-process message, so the Sale Date name set above is
        ' never used.
        If X_Rep_Header = "Sale Date" Then
            X_Report_Name = Me.Name.Trim + "_SaleDate"
            MsgBox("inprocess", MsgBoxStyle.Information, M_MsgBox_Heading)
            Exit Sub
        Else
            X_Report_Name = Me.Name.Trim + "_CashDate"
            ' The display text, not the mapped suffix, tells the report method which variant to
            ' build. X_Filter_String is passed as the error argument and is read back below as an
            ' error message.
            X_Ds = X_Report.Location_Date_Summary_OR_Detail(X_From_Dt, X_To_Dt, 0, X_Selection_Locations, False, X_Rep_Header, X_Filter_String, True, False, X_ReturnString)

        End If
        If X_Filter_String.Trim <> "" Then
            MsgBox(X_Filter_String, MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If

        ' The final viewer name replaces the _CashDate name set earlier. For the Bill Wise variant
        ' it is the form name followed by Cmd_MB_Location_Summary_Bill_Wise.
        X_Report_Name = Me.Name + "Cmd_MB_Location_Summary_" + X_Report_Option
        Dim F_Rpt_View As New Frm_Report_Viewer("Sale Rep. Fr. : " + Format(Dt_From.Value, M_Date_Format + " hh:mm:tt") + Chr(13) + Chr(10) + " To : " + Format(Dt_To.Value, M_Date_Format + " hh:mm:tt"), X_Ds, X_Report_Name, XX_StationID, 1)

        F_Rpt_View.ShowDialog()
        F_Rpt_View.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the card discount report. It runs for every combo value, with Sale Date only changing
    ''' the report name that the viewer ignores.
    ''' </summary>
    Private Sub Cmd_MD_Card_Discount_Report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Card_Discount_Report.Click
        Dim X_From_Dt As String = ""
        Dim X_To_Dt As String = ""
        Dim X_Filter_String As String = ""
        Dim X_Report_Name As String = ""
        Dim X_Report_Type As String = ""
        Dim X_Selected_Locations As String = ""

        Dim X_Report As Reports
        X_Report = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name _
                        , XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        If M_Company_Data.MCB = "SERVER" Then
            Dim X_Mode_Of_Use As String = ""
            Dim f_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            f_Selection.ShowDialog()
            X_Selected_Locations = f_Selection.xx_ReturnString
            f_Selection.Dispose()
            If X_Selected_Locations IsNot Nothing Then
                If X_Selected_Locations.Trim = "" Then
                Else
                    XX_Selected_Locations = X_Selected_Locations
                End If
            End If
        End If
        X_Filter_String = ""
        X_Report_Name = ""
        Dim X_Rep_Header As String = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        ' In Cashier Date mode only the start is clamped to 00:00. The end keeps the To picker's
        ' clock time, so a To value of 18:00 stops the range at 06:00 PM that day.
        If X_Rep_Header = "Cashier Date" Then
            X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        Else
            X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If
        If X_Rep_Header = "Sale Date" Then
            X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If

        If X_Rep_Header = "Sale Date" Then
            X_Report_Name = Me.Name.Trim + "_SaleDate"
        Else
            X_Report_Name = Me.Name.Trim
        End If
        ' X_Report_Type is always empty here, and X_Filter_String is not passed in, so the error
        ' check below sees the empty value set above.
        X_Ds = X_Report.Fi_Payment_Card_Discount_Trans_Report(X_From_Dt, X_To_Dt, X_Rep_Header, X_Report_Type, X_Selected_Locations)
        If X_Filter_String.Trim <> "" Then
            MsgBox(X_Filter_String, MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If

        ' The viewer layout is always the "_CardDiscount" name, whatever X_Report_Name holds.
        Dim F_Rpt_View As New Frm_Report_Viewer("Discount on Card Report from  : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_CardDiscount", XX_StationID, XX_LanguageID)

        F_Rpt_View.ShowDialog()
        F_Rpt_View.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the payment mode details. Unlike the summary handler, it opens the location picker
    ''' before the Sale Date check, so a Sale Date choice still updates the shared selection before
    ''' the message appears.
    ''' </summary>
    Private Sub Cmd_Payment_Mode_Details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Payment_Mode_Details.Click
        Dim X_From_Dt As String = ""
        Dim X_To_Dt As String = ""
        Dim X_Ds_Local As New DataSet
        Dim X_Ds_Final As New DataSet
        Dim X_State_Select As String = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        Dim X_Selected_Locations As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim f_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            f_Selection.ShowDialog()
            X_Selected_Locations = f_Selection.xx_ReturnString
            f_Selection.Dispose()


            If X_Selected_Locations IsNot Nothing Then
                If X_Selected_Locations.Trim = "" Then
                Else
                    XX_Selected_Locations = X_Selected_Locations
                End If
            End If

        End If
        If X_State_Select = "Sale Date" Then
            Dim f_msg As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
            f_msg.ShowDialog()
            f_msg.Dispose()
            Exit Sub
        End If

        X_From_Dt = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
        X_To_Dt = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
        Dim X_Report As Reports
        X_Report = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name _
                        , XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        ' The query is the same as the summary's except for False as the sixth argument, which
        ' asks for the detailed rows. The viewer then loads the PaymeModeDetail layout.
        X_Ds = X_Report.Payment_Mode_Summary(X_From_Dt, X_To_Dt, "", X_Selected_Locations, False, False, X_Error)
        If X_Ds Is Nothing Then
            MsgBox("Sorry Record not found.....!", MsgBoxStyle.Information, M_MsgBox_Heading) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Sorry Record not found.....!", MsgBoxStyle.Information, M_MsgBox_Heading) : Exit Sub
        End If


        Dim F_Rpt_View As New Frm_Report_Viewer("Payment Mode Details Fr. : " + Format(Dt_From.Value, M_Date_Format) + Chr(13) + Chr(10) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "PaymeModeDetail", XX_StationID, 1)
        F_Rpt_View.ShowDialog()
        F_Rpt_View.Dispose()
    End Sub
End Class
