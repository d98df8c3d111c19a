' Click handlers on the sale summary form that each build one sales report: they read the
' date-type combo, let the user pick a variant, call a Reports method for a DataSet and show it in
' Frm_Report_Viewer. Each report handler refuses the "Sale Date" choice by showing
' XX_Report_Message and running nothing. When M_Company_Data.MCB is "SERVER", some handlers first
' ask for locations and pass the result on as a filter. The chosen variant picks the Reports
' method or its mode argument, and it also picks the format name, which is the form's Name plus a
' suffix. Results go into the form-level X_Ds and errors into X_Error, which all the handlers
' share, and most handlers check for error text, Nothing and zero rows before the viewer opens.
Imports VelriTia.PublicClass
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class Frm_Sale_Summary
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the tax, service and municipality report: after the date-type guard it offers four
    ''' variants, then maps the choice to a Reports method, a title and a format file suffix. No
    ''' location dialog is shown in this handler.
    ''' </summary>
    Private Sub Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.Click
        Dim MTERM As New Reports(Me.XX_POS_Local, Me.XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        Dim Rpt_Format_File_Name As String
        Dim VItemList As ArrayList
        Dim Rpt_Title As String
        Dim XX_Date_Type As String
        ' X_Error is shared by the handlers, so it is cleared here; otherwise text left by an
        ' earlier report would stop this one at the error check below.
        X_Error = ""
        XX_Date_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        Rpt_Format_File_Name = ""
        ' The "Sale Date" choice only shows XX_Report_Message; no dates are built and no report
        ' runs.
        If XX_Date_Type = "Sale Date" Then
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
        Else
            Dim Date_From As String = ""
            Dim Date_To As String = ""
            ' Dates are filled for every date type that reaches this branch, so the report call
            ' always receives the chosen range.
            If XX_Date_Type <> "Sale Date" Then
                Date_From = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
                Date_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
            End If
            ' The texts added here must match the ElseIf tests below exactly, since a text that
            ' matches no branch leaves X_Ds as Nothing.
            VItemList = New ArrayList
            VItemList.Add("Item Wise (NEW REPORT)")
            VItemList.Add("Invoice Wise (NEW REPORT)")
            VItemList.Add("Summary (NEW REPORT)")
            VItemList.Add("Category Summary")
            Rpt_Title = ""

            Dim RR As New Frm_Selection_From_Combo(Me.Name, VItemList, "")
            RR.ShowDialog()
            ' X_Return_Text is read after the modal dialog closes and before Dispose, and it is
            ' trimmed so that stray spaces do not break the exact-match tests below.
            Dim X_Item_Name As String = RR.X_Return_Text.ToString.Trim
            RR.Dispose()
            Rpt_Format_File_Name = Me.Name.Trim
            ' X_Ds is cleared before the branches, so a text matching no branch ends at "Report
            ' not created" instead of showing a dataset left by an earlier report.
            X_Ds = Nothing
            If X_Item_Name = "Summary" Then
                Rpt_Title = "Summary Tax+Service+Municipality Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format)
                ' Format names are the form's Name plus a suffix; for a form named
                ' Frm_Sale_Summary this gives Frm_Sale_Summary_09A.
                Rpt_Format_File_Name = Me.Name.Trim & "_09A"
                X_Ds = MTERM.Sale_Summary_FOR_DUBAI_MUNIPALICITY(Date_From, Date_To, "", False, XX_Date_Type, X_Error)
            ElseIf X_Item_Name = "Invoice Wise" Then
                Rpt_Title = "Invoice Wise Tax+Service+Municipality Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format)
                Rpt_Format_File_Name = Me.Name.Trim & "_09B"
                X_Ds = MTERM.Sale_Summary_FOR_DUBAI_MUNIPALICITY2(Date_From, Date_To, "", False, XX_Date_Type, X_Error)
            ElseIf X_Item_Name = "Item Wise (NEW REPORT)" Then
                Rpt_Title = "Item Wise Tax+Service+Municipality Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format)
                Rpt_Format_File_Name = Me.Name.Trim & "_09C"
                ' The three NEW REPORT choices and Category Summary call the same method and
                ' differ only in the mode string (Item Wise, Invoice Wise, Summary, Category
                ' Summary) and in the format suffix _09C, _09D, _09E or _10E.
                X_Ds = MTERM.Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(Date_From, Date_To, "", False, XX_Date_Type, "Item Wise", True, X_Error, "")
            ElseIf X_Item_Name = "Invoice Wise (NEW REPORT)" Then
                Rpt_Title = "Invoice Wise Tax+Service+Municipality Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format)
                Rpt_Format_File_Name = Me.Name.Trim & "_09D"
                X_Ds = MTERM.Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(Date_From, Date_To, "", False, XX_Date_Type, "Invoice Wise", True, X_Error, "")
            ElseIf X_Item_Name = "Summary (NEW REPORT)" Then
                Rpt_Title = "Summary Tax+Service+Municipality Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format)
                Rpt_Format_File_Name = Me.Name.Trim & "_09E"
                X_Ds = MTERM.Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(Date_From, Date_To, "", False, XX_Date_Type, "Summary", True, X_Error, "")
            ElseIf X_Item_Name = "Category Summary" Then
                Rpt_Title = "Category Summary Tax+Service+Municipality Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format)
                Rpt_Format_File_Name = Me.Name.Trim & "_10E"
                X_Ds = MTERM.Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(Date_From, Date_To, "", False, XX_Date_Type, "Category Summary", True, X_Error, "")
            End If


            ' The checks run in order: error text first, then a Nothing dataset, then an empty
            ' first table. Only Tables(0) is counted, so other tables in the set are not tested.
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            Else
                If X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Exit Sub
                Else
                    If X_Ds Is Nothing Then
                        MsgBox("Table not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                        Exit Sub
                    Else
                        If X_Ds.Tables(0).Rows.Count = 0 Then
                            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                            Exit Sub
                        Else
                            ' The viewer receives the title, the dataset and the format name, plus
                            ' the station and language ids; it is modal and is disposed once
                            ' closed.
                            Dim Report As New Frm_Report_Viewer(Rpt_Title, X_Ds, Rpt_Format_File_Name, XX_StationID, XX_LanguageID)
                            Report.ShowDialog()
                            Report.Dispose()
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds the consolidated summary: it picks locations on a server setup, applies the date-type
    ''' guard, then calls Consolidated_Summary with whole-day bounds and shows the result with the
    ''' format name Me.Name &amp; "Cons".
    ''' </summary>
    Private Sub Cmd_MB_Consolidated_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Consolidated_Summary.Click
        Dim XX_From_Date As String = ""
        Dim XX_To_Date As String = ""
        Dim XX_Ds As New DataSet
        Dim XX_Ds1 As New DataSet
        Dim XX_FilterString As String = ""
        ' On a setup where MCB is "SERVER", the location dialog opens pre-filled with
        ' XX_Selected_Locations.
        If M_Company_Data.MCB = "SERVER" Then
            Dim ZZ As New Frm_Selection_FI_LOC_MASTER(Me.XX_Selected_Locations)
            ZZ.ShowDialog()
            XX_FilterString = ZZ.xx_ReturnString
            ZZ.Dispose()
            ' An empty return leaves XX_Selected_Locations unchanged, so the next dialog reopens
            ' with the earlier choice, while this run passes the empty string as its filter.
            If XX_FilterString.Trim = "" Then
            Else
                Me.XX_Selected_Locations = XX_FilterString
            End If
        End If
        Dim XX_Date_Type As String = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If XX_Date_Type = "Sale Date" Then
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
        Else
            ' From starts at 00:00 and To ends at 23:59:59, so both end days are included in full;
            ' a one-day range covers the whole of that day.
            XX_From_Date = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            XX_To_Date = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
            Dim REPORTS As New Reports(Me.XX_POS_Local, Me.XX_IXBEVO_User_Name, Me.XX_IXBEVO_User_Password, Me.XX_Db_Type, Me.XX_DB_Name, Me.XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
            ' The date type passed here is the literal "Cashier Date", not the combo text, so any
            ' combo value that gets past the guard runs this report by cashier date.
            X_Ds = REPORTS.Consolidated_Summary(XX_From_Date, XX_To_Date, 0, XX_FilterString, False, "Cashier Date", X_Error, True, False)

            ' When the call returns Nothing, the message includes X_Error; when it returns a
            ' dataset, only a zero row count in the first table stops the viewer.
            If X_Ds Is Nothing Then
                MsgBox("Error : " & X_Error & " Sorry Record not found.....!", MsgBoxStyle.Information, M_MsgBox_Heading)
            Else
                If X_Ds.Tables(0).Rows.Count = 0 Then
                    MsgBox("Sorry Record not found.....!", MsgBoxStyle.Information, M_MsgBox_Heading)
                Else
                    ' The title has two parts split by "|". The first is a two-line heading with
                    ' the dates in M_Date_Format; the second holds both dates with a 12-hour time
                    ' and AM/PM joined by "_", then "at" and the current time as yyyyMMdd hhmmss.
                    Dim Report As New Frm_Report_Viewer("Consolidated Summary Fr. : " & Format(Dt_From.Value, M_Date_Format) & "" & vbCrLf & " To : " & Format(Dt_To.Value, M_Date_Format) & "|" & Format(Dt_From.Value, M_Date_Format & " hh:mm:tt") & "_" & Format(Dt_To.Value, M_Date_Format & " hh:mm:tt") & "at" & Format(Now, "yyyyMMdd hhmmss"), X_Ds, Me.Name.Trim & "Cons", Me.XX_StationID, Me.XX_LanguageID)
                    Report.ShowDialog()
                    Report.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the item group report in one of four layouts. The location filter is passed to
    ''' M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT, and the choice sets the format name
    ''' and the flag arguments.
    ''' </summary>
    Private Sub Cmd_MB_Item_Group_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Item_Group_Summary.Click
        Dim X_Menu_Name As String = ""
        Dim Report_Name As String = ""
        Dim XX_FilterString As String = ""
        Dim XX_Date_Type As String
        If M_Company_Data.MCB = "SERVER" Then
            Dim ZZ As New Frm_Selection_FI_LOC_MASTER(Me.XX_Selected_Locations)
            ZZ.ShowDialog()
            XX_FilterString = ZZ.xx_ReturnString
            ZZ.Dispose()
            If XX_FilterString.Trim = "" Then
            Else
                Me.XX_Selected_Locations = XX_FilterString
            End If
        End If
        XX_Date_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If XX_Date_Type = "Sale Date" Then
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
        Else
            Dim Reports As New Reports(True, "SA", "", Me.XX_Db_Type, Me.XX_DB_Name, Me.XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
            Dim VItemList As New ArrayList
            VItemList.Add("Summary")
            VItemList.Add("Detail")
            VItemList.Add("Summary+Mode")
            VItemList.Add("Detail+Mode")
            Dim RR As New Frm_Selection_From_Combo(Me.Name, VItemList, "")
            RR.ShowDialog()
            Dim X_Item_Name As String = RR.X_Return_Text.ToString.Trim
            RR.Dispose()
            ' The choices differ only in the sixth argument and the last two flags: Detail passes
            ' "No", False, False; Summary+Mode passes "No", True, True; Detail+Mode passes "No",
            ' True, False; any other text, Summary included, passes "Yes", False, False.
            If X_Item_Name = "Detail" Then
                Report_Name = Me.Name & "ItemGroupDetail"

                ' The from date carries no time, and the to date is extended with " 23:59:59".
                X_Ds = Reports.M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT(Format(Dt_From.Value, "dd-MMM-yyyy").ToString.Trim, Format(Dt_To.Value, "dd-MMM-yyyy") & " 23:59:59", "", "", X_Menu_Name, "No", False, False, "Collection", X_Error, False, 0, XX_FilterString, False, False)
            ElseIf X_Item_Name = "Summary+Mode" Then
                Report_Name = Me.Name & "ItemGroupSummary_Mode"

                X_Ds = Reports.M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT(Format(Dt_From.Value, "dd-MMM-yyyy").ToString.Trim, Format(Dt_To.Value, "dd-MMM-yyyy") & " 23:59:59", "", "", X_Menu_Name, "No", False, False, "Collection", X_Error, False, 0, XX_FilterString, True, True)
            ElseIf X_Item_Name = "Detail+Mode" Then
                Report_Name = Me.Name & "Detail_Mode"

                X_Ds = Reports.M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT(Format(Dt_From.Value, "dd-MMM-yyyy").ToString.Trim, Format(Dt_To.Value, "dd-MMM-yyyy") & " 23:59:59", "", "", X_Menu_Name, "No", False, False, "Collection", X_Error, False, 0, XX_FilterString, True, False)
            Else

                ' Summary and any unmatched text both land here, with the format name Me.Name &
                ' "Detail" and no separator, for example Frm_Sale_SummaryDetail.
                Report_Name = Me.Name & "Detail"

                X_Ds = Reports.M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT(Format(Dt_From.Value, "dd-MMM-yyyy").ToString.Trim, Format(Dt_To.Value, "dd-MMM-yyyy") & " 23:59:59", "", "", X_Menu_Name, "Yes", False, False, "Collection", X_Error, False, 0, XX_FilterString, False, False)
            End If
            ' Only a Nothing result is caught: X_Error is not shown, and a dataset with no rows
            ' goes to the viewer as it is.
            If X_Ds Is Nothing Then
                Dim MsgBox1 As New MsgBoxThinkSoft(M_MsgBox_Heading, "Sorry record not found...!", "", True)
                MsgBox1.ShowDialog()
                MsgBox1.Dispose()
                Exit Sub
            Else
                Dim Report As New Frm_Report_Viewer("Item Group Report. Fr. : " & Format(Dt_From.Value, M_Date_Format) & "" & vbCrLf & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Report_Name, Me.XX_StationID, Me.XX_LanguageID)
                Report.ShowDialog()
                Report.Dispose()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub Cmd_MB_Date_Detail_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Date_Detail.Click
    End Sub

    ''' <summary>
    ''' Builds the item value summary in one of four layouts, always over whole days, and names the
    ''' format file after the chosen text.
    ''' </summary>
    Private Sub Cmd_MB_Item_Value_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Item_Value_Summary.Click
        Dim XX_Report_Type As New ArrayList
        XX_Report_Type.Add("ItemName")
        XX_Report_Type.Add("ItemName+Rate")
        XX_Report_Type.Add("ItemName+Rate+Mode(All Item)")
        XX_Report_Type.Add("ItemName+Rate+Mode(Sale Item)")
        Dim XX_Get_Rpt_Type As String = ""
        Dim XX_Date_Type As String = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        Dim XX_FilterString As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim ZZ As New Frm_Selection_FI_LOC_MASTER(Me.XX_Selected_Locations)
            ZZ.ShowDialog()
            XX_FilterString = ZZ.xx_ReturnString
            ZZ.Dispose()
            If XX_FilterString.Trim = "" Then
            Else
                Me.XX_Selected_Locations = XX_FilterString
            End If
        End If
        ' The location dialog above runs before this guard, so a "Sale Date" choice still updates
        ' XX_Selected_Locations first; the same order holds in the other handlers that ask for
        ' locations.
        If XX_Date_Type = "Sale Date" Then
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
        Else
            ' The selection dialog is created before the Reports object but shown only after it.
            ' Its X_Return_Text is read once into XX_Get_Rpt_Type and once directly for the first
            ' test, and both reads give the same value.
            Dim Item_Name_F As New Frm_Selection_From_Combo(Me.ToString.Trim, XX_Report_Type, "")
            Dim REPORT As New Reports(Me.XX_POS_Local, Me.XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
            Item_Name_F.ShowDialog()
            XX_Get_Rpt_Type = Item_Name_F.X_Return_Text
            X_Error = ""
            Dim X_Report_Type As Boolean = False
            If Item_Name_F.X_Return_Text = "ItemName" Then
                X_Ds = REPORT.Item_Summary(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, True, XX_Date_Type, "", X_Error, XX_FilterString, False, True)
            ElseIf XX_Get_Rpt_Type = "ItemName+Rate" Then
                X_Ds = REPORT.Item_Summary_Rate(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, True, 0, XX_Date_Type, X_Error, XX_FilterString)
            Else
                ' Any text other than the first two choices reaches this branch. Only
                ' "ItemName+Rate+Mode(All Item)" sets the flag to True, so
                ' "ItemName+Rate+Mode(Sale Item)" and an empty return both run with False.
                If XX_Get_Rpt_Type = "ItemName+Rate+Mode(All Item)" Then
                    X_Report_Type = True
                End If
                ' Unlike the first two calls, this one is not given XX_FilterString, so a location
                ' picked on a server setup does not reach it.
                X_Ds = REPORT.Item_Summary_Rate_And_Mode(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, True, 0, XX_Date_Type, X_Report_Type, X_Error)
            End If
            ' The dialog is disposed only after all three branches have read its text.
            Item_Name_F.Dispose()

            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            Else
                If X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Exit Sub
                Else
                    If X_Ds.Tables(0).Rows.Count = 0 Then
                        MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                        Exit Sub
                    Else
                        ' The format name is the form's Name, an underscore and the chosen text,
                        ' for example Frm_Sale_Summary_ItemName+Rate for the second choice.
                        Dim REPORT1 As New Frm_Report_Viewer("Item Value Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_" & XX_Get_Rpt_Type, Me.XX_StationID, Me.XX_LanguageID)
                        REPORT1.ShowDialog()
                        REPORT1.Dispose()
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Either compares POS sale invoices with back-office ones through
    ''' Bill_Statement_With_Compare_BackOffice, or lists item-wise sales through
    ''' Sale_Item_Wise_for_compare_bom_consumption, over whole days and the chosen locations.
    ''' </summary>
    Private Sub Cmd_MB_Bill_Statement_Compare_BackOffice_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Bill_Statement_Compare_BackOffice.Click
        Dim X_FilterString As String = ""
        Dim XX_Date_Type As String
        If M_Company_Data.MCB = "SERVER" Then
            Dim ZZ As New Frm_Selection_FI_LOC_MASTER(Me.XX_Selected_Locations)
            ZZ.ShowDialog()
            X_FilterString = ZZ.xx_ReturnString
            ZZ.Dispose()
            If X_FilterString.Trim = "" Then
            Else
                Me.XX_Selected_Locations = X_FilterString
            End If
        End If
        XX_Date_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If XX_Date_Type = "Sale Date" Then
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
        Else
            Dim VItemList As New ArrayList
            VItemList.Add("All Invoice")
            VItemList.Add("Different Invoice Amount")
            VItemList.Add("Different Date")
            VItemList.Add("ItemWise Report (DETAIL)")
            VItemList.Add("ItemWise Report (SUMMARY)")
            Dim RR As New Frm_Selection_From_Combo(Me.Name, VItemList, "")
            RR.ShowDialog()
            Dim X_Item_Name As String = RR.X_Return_Text.ToString.Trim
            RR.Dispose()
            Dim XX_Report As New Reports(Me.XX_POS_Local, Me.XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
            '----------------------------------------------------------------------------------------------------------------------
            X_Error = ""
            Dim XX_From_Date As String = ""
            Dim XX_To_Date As String = ""
            XX_From_Date = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            ' Ends at 23:59:59, as the other handlers here use for cashier-date ranges.
            XX_To_Date = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
            ' The two ItemWise choices build their own Reports object and open the viewer after
            ' the call. They test X_Error, a Nothing dataset and a zero row count first.
            If X_Item_Name = "ItemWise Report (DETAIL)" Then
                Dim XX_Reports As New Reports(Me.XX_POS_Local, Me.XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
                ' Detail and Summary differ only in the mode string passed, in the title, and in
                ' the format suffix, _SaleDateItemWiseDetail or _SaleDateItemWiseSummary.
                X_Ds = XX_Reports.Sale_Item_Wise_for_compare_bom_consumption(XX_From_Date, XX_To_Date, XX_Date_Type, "Detail", X_Error, X_FilterString)
                ' Exit Sub on each failure keeps the viewer below from opening; after the three
                ' checks the first table has at least one row.
                If X_Error.Trim <> "" Then
                    MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Exit Sub
                ElseIf X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Exit Sub
                ElseIf X_Ds.Tables(0).Rows.Count = 0 Then
                    MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Exit Sub
                End If
                Dim Report As New Frm_Report_Viewer("Sale Invoice (POS) Item Wise From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_SaleDateItemWiseDetail", Me.XX_StationID, Me.XX_LanguageID)
                Report.ShowDialog()
                Report.Dispose()
                Exit Sub
            ElseIf X_Item_Name = "ItemWise Report (SUMMARY)" Then
                Dim XX_Reports As New Reports(Me.XX_POS_Local, Me.XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
                X_Ds = XX_Reports.Sale_Item_Wise_for_compare_bom_consumption(XX_From_Date, XX_To_Date, XX_Date_Type, "Summary", X_Error, X_FilterString)
                If X_Error.Trim <> "" Then
                    MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Exit Sub
                ElseIf X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Exit Sub
                ElseIf X_Ds.Tables(0).Rows.Count = 0 Then
                    MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Exit Sub
                End If
                Dim Report As New Frm_Report_Viewer("Sale Invoice (POS) Item Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_SaleDateItemWiseSummary", Me.XX_StationID, Me.XX_LanguageID)
                Report.ShowDialog()
                Report.Dispose()
                Exit Sub
            Else
                ' The three invoice choices, and any other returned text, pass X_Item_Name itself
                ' to Bill_Statement_With_Compare_BackOffice, so renaming a list entry changes what
                ' that call receives.
                X_Ds = XX_Report.Bill_Statement_With_Compare_BackOffice(XX_From_Date, XX_To_Date, XX_Date_Type, X_Error, X_Item_Name, X_FilterString)
                If X_Error.Trim <> "" Then
                    MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Exit Sub
                Else
                    If X_Ds Is Nothing Then
                        MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                        Exit Sub
                    Else
                        If X_Ds.Tables(0).Rows.Count = 0 Then
                            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                            Exit Sub
                        Else
                            ' All three invoice variants share this title and the format name
                            ' Me.Name & "_SaleBackOffice".
                            Dim Report As New Frm_Report_Viewer("Sale Invoice (POS) --- Sale Invoice (BackOffice) From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_SaleBackOffice", Me.XX_StationID, Me.XX_LanguageID)
                            Report.ShowDialog()
                            Report.Dispose()
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens Frm_Customer_Sale modally with the form's user, database, location, date format and
    ''' station settings, and disposes it once closed; no report is built here.
    ''' </summary>
    Private Sub Cmd_MB_Corporate_Delivery_Customer_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Corporate_Delivery_Customer.Click
        Dim XX_Frm_Sale As New Frm_Customer_Sale(True, Me.XX_IXBEVO_User_Name, Me.XX_IXBEVO_User_Password, Me.XX_Db_Type, Me.XX_DB_Name, Me.XX_SQL_SERVER_NM, Me.XX_Loc_Code, XX_DateFormat, Me.XX_StationID)
        XX_Frm_Sale.ShowDialog()
        XX_Frm_Sale.Dispose()
    End Sub

    Private Sub Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.Click
    End Sub
End Class
