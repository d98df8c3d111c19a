' Handles the report buttons on the sale summary form. Each click turns the two date pickers and
' the date-basis combo into a pair of from/to strings, may ask for locations, fetches a DataSet
' from a Reports object and opens it in a modal Frm_Report_Viewer. Most handlers take the same
' steps in order: location choice (only when M_Company_Data.MCB is "SERVER"), date range, Reports
' call, then three checks that stop on error text, a Nothing dataset or an empty first table. The
' handlers share the form-level X_Ds and X_Error, and several also share XX_Selected_Locations, so
' a location choice made for one report seeds the picker for the next. The third viewer argument
' is a key built from the form's Name plus a suffix for each report.
Imports System.Data.SqlClient
Imports PrisaTro.MITEMSDAL
Imports PrisaTro.ClsMain
Imports System.Printing
Imports System.Drawing.Printing
Imports FPX_AXLib.FPX
Imports C1.Win.C1FlexGrid


Partial Public Class Frm_Sale_Summary
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the sale summary for the chosen range. The picker is seeded with the shared
    ''' XX_Selected_Locations, and any non-blank answer replaces it, so the next report that reads
    ''' that field starts from this choice. A Sale Date basis is turned away with a message before
    ''' any query runs.
    ''' </summary>
    Private Sub Cmd_MD_Sale_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Summary.Click
        Dim TmpDateFrom As String = ""
        Dim TmpDateTo As String = ""
        ' Error text for this report is kept in a local rather than in the shared X_Error that the
        ' other handlers use.
        Dim TmpError As String = ""
        Dim TmpSelectionLocation As String = ""

        ' The Reports object is built from the stored connection and login settings; nothing is
        ' queried until Sale_Summary2 is called.
        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        '*****************************Start Location Selection************************************
        If M_Company_Data.MCB = "SERVER" Then
            Dim aa As Frm_Selection_FI_LOC_MASTER
            aa = New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            aa.ShowDialog()
            TmpSelectionLocation = aa.xx_ReturnString
            aa.Dispose()
            ' A Nothing or blank answer leaves the shared selection untouched, but the query below
            ' still receives the picker's raw answer in TmpSelectionLocation, not the stored
            ' selection.
            If TmpSelectionLocation Is Nothing Then

            Else
                If TmpSelectionLocation.Trim = "" Then

                Else
                    XX_Selected_Locations = TmpSelectionLocation
                End If
            End If
        End If

        '******************************End Location Selection***********************************
        TmpError = ""
        Dim XX_FROM As String = ""
        Dim XX_CSD As String = ""
        XX_CSD = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        ' Cashier Date widens the range to whole days: the time of day on both pickers is dropped
        ' and replaced by literal 00:00 and 23:59:59. Any other basis keeps the picked times in
        ' 12-hour form, so a picked 14:30 becomes 02:30 PM.
        If XX_CSD = "Cashier Date" Then
            TmpDateFrom = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            TmpDateTo = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
        Else
            TmpDateFrom = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            TmpDateTo = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If
        If XX_CSD = "Sale Date" Then
            TmpDateFrom = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            TmpDateTo = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If
        ' Sale Date is turned away only after the strings are built, so the Sale Date formatting
        ' just above has no effect on this report.
        If XX_CSD = "Sale Date" Then
            MsgBox("Use only bill Satement...........!", MsgBoxStyle.Information, M_MsgBox_Title)
            Exit Sub
        End If
        XX_FROM = Me.Name.Trim
        ' The error text is read back from TmpError after the call. It is checked before the
        ' dataset, so a failed query shows its own message instead of "Report not created".
        X_Ds = X.Sale_Summary2(TmpDateFrom, TmpDateTo, 0, TmpSelectionLocation, False, XX_CSD, TmpError, True, False)
        If TmpError.Trim <> "" Then
            MsgBox(TmpError, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        ' Only the first table is tested for rows; any other tables go to the viewer as they are.
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        ' The title has two parts joined by "|". The first is a display heading with a line break
        ' before "To". The second is a compact tag of both dates in yyyy_MM_dd_hh:mm:tt form, then
        ' "at" and the current time as yyyyMMdd HHmmss. The key is the form's Name with no suffix,
        ' the same key the hour summary uses.
        Dim D As New Frm_Report_Viewer("Sale Rep. Fr. : " + Format(Dt_From.Value, M_Date_Format + " hh:mm:tt") + vbCrLf + " To : " + Format(Dt_To.Value, M_Date_Format + " hh:mm:tt") + "|" + Format(Dt_From.Value, "yyyy_MM_dd_hh:mm:tt") + "_" + Format(Dt_To.Value, "yyyy_MM_dd_hh:mm:tt") + "at" + Format(Now, "yyyyMMdd HHmmss"), X_Ds, XX_FROM, XX_StationID, XX_LanguageID)
        D.ShowDialog()
        D.Dispose()
    End Sub

    ''' <summary>
    ''' Bill statement for the chosen range. The location picker starts empty every time and its
    ''' answer stays local, so XX_Selected_Locations is neither read nor changed here.
    ''' </summary>
    Private Sub Cmd_MB_Bill_Statement_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Bill_Statement.Click
        Dim TmpDateFrom As String = ""
        Dim TmpDateTo As String = ""
        Dim TmpSelectionLocation As String = ""
        Dim TmpReturnLocations As String = ""

        '*****************************Start Location Selection************************************
        If M_Company_Data.MCB = "SERVER" Then
            Dim aa As Frm_Selection_FI_LOC_MASTER
            aa = New Frm_Selection_FI_LOC_MASTER(TmpSelectionLocation)
            aa.ShowDialog()
            TmpReturnLocations = aa.xx_ReturnString
            aa.Dispose()
            ' A blank answer leaves TmpSelectionLocation empty. Outside SERVER mode both location
            ' strings stay empty.
            If TmpReturnLocations.Trim = "" Then

            Else
                TmpSelectionLocation = TmpReturnLocations
            End If
        End If

        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        '******************************End Location Selection***********************************
        X_Error = ""
        Dim XX_CSD As String = ""
        XX_CSD = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        ' Cashier Date covers whole days ending at 23:59, without the seconds that the sale
        ' summary adds.
        If XX_CSD = "Cashier Date" Then
            TmpDateFrom = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            TmpDateTo = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        Else
            TmpDateFrom = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            TmpDateTo = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If
        If XX_CSD = "Sale Date" Then
            TmpDateFrom = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            TmpDateTo = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If
        Dim XX_TYPE As String = ""
        ' Sale Date runs a separate query that receives the picker's raw answer and uses the
        ' report key suffix _01SaleDate. Every other basis uses the _01 key and the location
        ' string, which stays empty when the answer was blank.
        If XX_CSD = "Sale Date" Then
            XX_TYPE = Me.Name.Trim + "_01SaleDate"
            X_Ds = X.Sale_Summary2_Bill_Statement_Filter_On_Sale_Date(TmpDateFrom, TmpDateTo, XX_CSD, False, X_Error, TmpReturnLocations)
        Else
            XX_TYPE = Me.Name.Trim + "_01"
            X_Ds = X.Sale_Summary2_Bill_Statement(TmpDateFrom, TmpDateTo, XX_CSD, False, TmpSelectionLocation, X_Error)
        End If
        ' X_Error was reset to empty before the query, so any text here comes from this call.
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

        Dim D As New Frm_Report_Viewer("Sale Report From : " + Format(Dt_From.Value, M_Date_Format + " hh:mm:tt") + " To : " + Format(Dt_To.Value, M_Date_Format + " hh:mm:tt"), X_Ds, XX_TYPE, XX_StationID, XX_LanguageID)
        D.ShowDialog()
        D.Dispose()
    End Sub

    ''' <summary>
    ''' Bill statement with item lines. Location handling matches the plain bill statement: the
    ''' picker starts empty and the shared selection is left alone.
    ''' </summary>
    Private Sub Cmd_MB_Bill_Statement_with_item_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Bill_Statement_with_item.Click
        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim TmpDateFrom As String = ""
        Dim TmpDateTo As String = ""
        Dim TmpSelectionLocation As String = ""
        Dim TmpReturnLocations As String = ""
        Dim XX_CSD As String = ""
        '*****************************Start Location Selection************************************
        If M_Company_Data.MCB = "SERVER" Then
            Dim aa As Frm_Selection_FI_LOC_MASTER
            aa = New Frm_Selection_FI_LOC_MASTER(TmpSelectionLocation)
            aa.ShowDialog()
            TmpReturnLocations = aa.xx_ReturnString
            aa.Dispose()
            If TmpReturnLocations.Trim = "" Then

            Else
                TmpSelectionLocation = TmpReturnLocations
            End If
        End If

        '******************************End Location Selection***********************************
        XX_CSD = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If XX_CSD = "Cashier Date" Then
            TmpDateFrom = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            TmpDateTo = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        Else
            TmpDateFrom = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            TmpDateTo = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If
        If XX_CSD = "Sale Date" Then
            TmpDateFrom = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            TmpDateTo = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If
        ' The Sale Date query takes no location argument, so in SERVER mode the picked locations
        ' reach only the item-wise query used for the other bases.
        If XX_CSD = "Sale Date" Then
            X_Ds = X.Sale_Summary2_Bill_Statement_Filter_On_Sale_Date_With_Item_Detail(TmpDateFrom, TmpDateTo, XX_CSD, False, X_Error)
        Else
            X_Ds = X.Sale_Summary2_Bill_Statement_Item_Wise(TmpDateFrom, TmpDateTo, XX_CSD, TmpSelectionLocation, X_Error)
        End If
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

        ' Both branches open the viewer with the _02 key, which the item payment report also uses.
        Dim D As New Frm_Report_Viewer("Sale Report From : " + Format(Dt_From.Value, M_Date_Format + " hh:mm:tt") + " To : " + Format(Dt_To.Value, M_Date_Format + " hh:mm:tt"), X_Ds, Me.Name.Trim + "_02", XX_StationID, XX_LanguageID)
        D.ShowDialog()
        D.Dispose()
    End Sub

    ''' <summary>
    ''' Hourly sale summary. The shared location selection seeds the picker and is replaced by any
    ''' non-blank answer.
    ''' </summary>
    Private Sub Cmd_MB_Hour_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Hour_Summary.Click
        Dim TmpSelectionLocation As String = ""
        '*****************************Start Location Selection************************************
        If M_Company_Data.MCB = "SERVER" Then
            Dim aa As Frm_Selection_FI_LOC_MASTER
            aa = New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            aa.ShowDialog()
            TmpSelectionLocation = aa.xx_ReturnString
            aa.Dispose()
            If TmpSelectionLocation.Trim = "" Then

            Else
                XX_Selected_Locations = TmpSelectionLocation
            End If
        End If

        '******************************End Location Selection***********************************
        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim XX_CSD As String = ""
        XX_CSD = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        ' Sale Date is turned away only after the location picker has already been shown;
        ' XX_Report_Message is displayed in the custom message box instead of a report.
        If XX_CSD = "Sale Date" Then
            Dim a As MsgBoxThinkSoft
            a = New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
            a.ShowDialog()
            a.Dispose()
            Exit Sub
        End If
        ' The range always spans whole days, from 00:00 on the first day to 23:59 on the last,
        ' whatever basis is chosen. The basis itself is not passed to this query, and the picker's
        ' raw answer is used as the location.
        X_Ds = X.Sale_Hour_Summary(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, TmpSelectionLocation, False, X_Error, 0)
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
        ' The title shows dates only, because this query ignores the picked times of day.
        Dim D As New Frm_Report_Viewer("Sale Report From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim, XX_StationID, XX_LanguageID)
        D.ShowDialog()
        D.Dispose()
    End Sub

    ''' <summary>
    ''' Item payment report. The location choice goes through
    ''' M_Proc_Selection_Location_For_Server_Mode with the shared selection, and the query then
    ''' reads XX_Selected_Locations directly rather than a local copy.
    ''' </summary>
    Private Sub Cmd_MN_Item_Payment_Report_Click(sender As Object, e As EventArgs) Handles Cmd_MN_Item_Payment_Report.Click
        M_Proc_Selection_Location_For_Server_Mode(XX_Selected_Locations)

        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim XX_CSD As String = ""
        XX_CSD = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        ' Sale Date is turned away before any date string is built.
        If XX_CSD = "Sale Date" Then
            Dim a As MsgBoxThinkSoft
            a = New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
            a.ShowDialog()
            a.Dispose()
            Exit Sub
        End If
        Dim XX_From_Date As String = ""
        Dim XX_To_Date As String = ""
        ' Cashier Date gives whole days ending at 23:59. Any other basis keeps the picked times in
        ' 12-hour AM/PM form.
        If XX_CSD = "Cashier Date" Then
            XX_From_Date = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            XX_To_Date = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        Else
            XX_From_Date = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            XX_To_Date = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If
        X_Ds = X.Sale_Summary2_Item_Payment(XX_From_Date, XX_To_Date, XX_CSD, XX_Selected_Locations, X_Error)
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
        Dim D As New Frm_Report_Viewer("Sale Report From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_02", XX_StationID, XX_LanguageID)
        D.ShowDialog()
        D.Dispose()
    End Sub

    ''' <summary>
    ''' Discounted bill report. After the location and the date range, it asks up to three questions
    ''' through Frm_Selection_From_Combo: whether to show item detail, which discounted bills to
    ''' include and, for Cashier Date only, whether to limit to cash.
    ''' </summary>
    Private Sub Cmd_MDiscounted_Bill_Click(sender As Object, e As EventArgs) Handles Cmd_MDiscounted_Bill.Click
        Dim XX_CSD As String = ""
        XX_CSD = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If XX_CSD = "Sale Date" Then

        End If
        ' Cash_Only has no initializer, so it stays False unless the Cashier Date question below
        ' is answered with Cash Only.
        Dim Cash_Only As Boolean
        Dim TmpSelectionLocation As String = ""
        '*****************************Start Location Selection************************************
        If M_Company_Data.MCB = "SERVER" Then
            Dim aa As Frm_Selection_FI_LOC_MASTER
            aa = New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            aa.ShowDialog()
            TmpSelectionLocation = aa.xx_ReturnString
            aa.Dispose()
            If TmpSelectionLocation.Trim = "" Then

            Else
                XX_Selected_Locations = TmpSelectionLocation
            End If
        End If

        Dim TmpDateFrom As String = ""
        Dim TmpDateTo As String = ""
        If XX_CSD = "Cashier Date" Then
            TmpDateFrom = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            TmpDateTo = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        Else
            TmpDateFrom = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            TmpDateTo = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If

        ' The chosen text is passed to the query as it is and is also appended to the viewer key,
        ' so changing these option strings changes both the query argument and the report key.
        Dim A1 As New ArrayList
        A1.Add("Without Items")
        A1.Add("With Items (Itemwise discount)")
        Dim Frm As New Frm_Selection_From_Combo(Me.Name, A1, "")
        Frm.ShowDialog()
        Dim XX_WMT As String = Frm.X_Return_Text.ToString.Trim
        Frm.Dispose()

        Dim A11 As New ArrayList
        A11.Add("Discount Given After Bill Print")
        A11.Add("ALL")
        Dim Frm1 As New Frm_Selection_From_Combo(Me.Name, A11, "")
        Frm1.ShowDialog()
        ' Only the exact text "Discount Given After Bill Print" sets Bill_Type; ALL or any other
        ' answer leaves it False.
        Dim Bill_Type As Boolean = False
        Dim XX_TYPE As String = Frm1.X_Return_Text.ToString.Trim
        If XX_TYPE = "Discount Given After Bill Print" Then
            Bill_Type = True
        End If
        Frm1.Dispose()
        ' The cash question is asked only for Cashier Date; for any other basis Cash_Only stays
        ' False.
        If XX_CSD = "Cashier Date" Then
            Dim A As New ArrayList
            A.Add("ALL")
            A.Add("Cash Only")
            Dim Frm2 As New Frm_Selection_From_Combo(Me.Name, A, "")
            Frm2.ShowDialog()
            Dim XX_SO As String = Frm2.X_Return_Text.ToString.Trim
            Frm2.Dispose()
            If XX_SO = "Cash Only" Then
                Cash_Only = True
            End If
        End If
        ' The Reports object is created only after all the dialogs have closed, just before the
        ' query.
        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_Ds = X.Sale_Bill_Statement_Discounted_Bill(TmpDateFrom, TmpDateTo, X_Error, XX_WMT, XX_CSD, TmpSelectionLocation, Bill_Type, Cash_Only)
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
        ' The key is the form Name, then _01, then the first answer. Picking Without Items gives
        ' <Name>_01Without Items, and a blank answer would give the same _01 key that the bill
        ' statement uses.
        Dim D As New Frm_Report_Viewer("Sale Report From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_01" + XX_WMT, XX_StationID, XX_LanguageID)
        D.ShowDialog()
        D.Dispose()
    End Sub

    ''' <summary>
    ''' KOT printing records. The picker starts empty and its answer stays local. The query receives
    ''' the raw answer and always a whole-day range, so the date-basis combo does not change the
    ''' result.
    ''' </summary>
    Private Sub Cmd_KOT_Printing_Records_Click(sender As Object, e As EventArgs) Handles Cmd_KOT_Printing_Records.Click
        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim XX_CSD As String = ""
        XX_CSD = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        Dim TmpSelectionLocation As String = ""
        Dim TmpReturnLocations As String = ""
        '*****************************Start Location Selection************************************
        If M_Company_Data.MCB = "SERVER" Then
            Dim aa As Frm_Selection_FI_LOC_MASTER
            aa = New Frm_Selection_FI_LOC_MASTER(TmpSelectionLocation)
            aa.ShowDialog()
            TmpReturnLocations = aa.xx_ReturnString
            aa.Dispose()
            If TmpReturnLocations.Trim = "" Then

            Else
                TmpSelectionLocation = TmpReturnLocations
            End If
        End If

        '******************************End Location Selection***********************************

        X_Ds = X.KOT_Printing_Records(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, TmpReturnLocations, X_Error)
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
        ' This report opens the viewer with the _03 key.
        Dim D As New Frm_Report_Viewer("KOT Printing Records with date and time   From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_03", XX_StationID, XX_LanguageID)
        D.ShowDialog()
        D.Dispose()
    End Sub

    ''' <summary>
    ''' Report of bills whose cashier date and settled date differ. Unlike the hour summary, it
    ''' turns Sale Date away before the location picker opens, so no location is asked for in that
    ''' case.
    ''' </summary>
    Private Sub Cmd_Cashier_Date_And_Settled_date_Diff_Click(sender As Object, e As EventArgs) Handles Cmd_Cashier_Date_And_Settled_date_Diff.Click
        Dim XX_CSD As String = ""
        XX_CSD = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If XX_CSD = "Sale Date" Then
            Dim a As MsgBoxThinkSoft
            a = New MsgBoxThinkSoft(M_MsgBox_Title, XX_Report_Message, "", True)
            a.ShowDialog()
            a.Dispose()
            Exit Sub
        End If
        Dim TmpSelectionLocation As String = ""
        '*****************************Start Location Selection************************************
        If M_Company_Data.MCB = "SERVER" Then
            Dim aa As Frm_Selection_FI_LOC_MASTER
            aa = New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            aa.ShowDialog()
            TmpSelectionLocation = aa.xx_ReturnString
            aa.Dispose()
            ' A non-blank answer replaces the shared XX_Selected_Locations so later reports start
            ' from it.
            If TmpSelectionLocation.Trim = "" Then

            Else
                XX_Selected_Locations = TmpSelectionLocation
            End If
        End If

        '******************************End Location Selection***********************************
        Dim X As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' The range spans whole days, as in the hour summary. The picker's answer is passed rather
        ' than the stored selection, so a blank answer sends an empty location string even when
        ' XX_Selected_Locations holds an earlier choice.
        X_Ds = X.Cashier_And_Settled_Different_Date(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, TmpSelectionLocation, X_Error)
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
        ' This report opens the viewer with the _08 key.
        Dim D As New Frm_Report_Viewer("Cashier Date And Settled Date Different Report   From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_08", XX_StationID, XX_LanguageID)
        D.ShowDialog()
        D.Dispose()
    End Sub
End Class
