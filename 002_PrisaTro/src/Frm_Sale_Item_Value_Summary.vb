''' <summary>
''' Windows form that builds item sales value reports for a date range and shows them in a report
''' viewer. The constructor stores connection and station settings, and the load handler fills the
''' date-basis and summary/detail choices. Each report button first asks for locations when running
''' as a server, then asks one or more follow-up dialogs. It calls a Reports method, stops with a
''' message on an error, a missing result or an empty first table, and otherwise opens the viewer.
''' The last dataset and the last non-empty location choice are kept in form fields between clicks.
''' </summary>
Public Class Frm_Sale_Item_Value_Summary
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_Ds As New DataSet
    Private XX_DateFormat As String
    Private XX_POS_Local As Boolean
    Private XX_Loc_Code As String
    Private XX_IXBEVO_User_Name As String
    Private XX_IXBEVO_User_Password As String
    Private XX_Db_Type As String
    Private XX_DB_Name As String
    Private XX_SQL_SERVER_NM As String
    Private XX_Action_Tag As String
    Private XX_StationID As Integer
    ''' <summary>
    ''' Last non-empty location selection. It pre-fills the location dialog on the next click of
    ''' either report button.
    ''' </summary>
    Dim XX_Selected_Locations As String
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, _
                                 ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer)

        ' This call is required by the designer.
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
        ' Loads system settings from the POS configuration before the pickers are defaulted.
        PrisaTroTrans.SystemCfg_FromPOSINI()

        ' Defaults the range to the whole of today, from 00:00 to 23:59.
        Dt_From.Value = Format(Now, "dd-MMM-yyyy") & " 00:00"
        Dt_To.Value = Format(Now, "dd-MMM-yyyy") & " 23:59"


    End Sub

    Private Sub Frm_Sale_Item_Value_Summary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Cashier Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Sale Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Settled Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Text = "Cashier Date"
        Cbo_Options.Items.Add("Summary")
        Cbo_Options.Items.Add("Details")
        Cbo_Options.Text = "Summary"

     End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Summary.Click
        Dim X_Data As String = ""
        Dim XXFlg_Detail_Rate As Boolean = True
        Dim X_Cashier_Date_Filter As Boolean = False
        ' The location dialog appears only in server mode. Otherwise X_Data stays empty when
        ' passed to the report.
        If M_Company_Data.MCB = "SERVER" Then
            Dim In_Data As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            In_Data.ShowDialog()
            X_Data = In_Data.xx_ReturnString
            In_Data.Dispose()
            ' An empty return leaves the stored selection unchanged, but the empty X_Data is still
            ' what gets passed to the report.
            If X_Data.Trim = "" Then
            Else
                XX_Selected_Locations = X_Data
            End If
        End If
        Dim RR As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        Dim MDT As New Frm_Mode_Selection()
        MDT.ShowDialog()
        ' Selected order modes. When not blank, the digits are turned into mode names for the
        ' report title.
        Dim XX_Mode As String = MDT.XX_Return_String.Trim
        MDT.Dispose()

        Dim Filter_Date As String = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        Dim Y_Report_Type As String
        If Cbo_Options.Text = "Summary" Then
            XXFlg_Detail_Rate = True
            Dim repote_typeli As New ArrayList
            repote_typeli.Add("ItemName")
            repote_typeli.Add("ItemName+Rate")
            ' Summary mode asks whether to group by item name alone or by item name and rate.
            Dim rtp As New Frm_Selection_From_Combo(Me.ToString.Trim, repote_typeli, "")
            rtp.ShowDialog()
            Y_Report_Type = rtp.X_Return_Text
            rtp.Dispose()
            ' Only "ItemName" leaves the flag False. "ItemName+Rate", or any other return such as
            ' an empty string, sets it True.
            If Y_Report_Type = "ItemName" Then
                X_Cashier_Date_Filter = False
            Else
                X_Cashier_Date_Filter = True
            End If
        Else
            XXFlg_Detail_Rate = False
            Y_Report_Type = "ItemWithDetails"
        End If
        Dim ST_Date As String = ""
        Dim En_Date As String = ""
        ' Settled Date keeps the picked times in 12-hour form. The other bases drop the times so
        ' the range covers whole days, ending at 23:59:59.
        If Filter_Date = "Settled Date" Then
            ST_Date = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            En_Date = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        Else
            ST_Date = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            En_Date = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
        End If
        X_Error = ""
        ' X_Error is cleared first so that only a message set by this call stops the report.
        X_Ds = RR.Item_Summary(ST_Date, En_Date, XXFlg_Detail_Rate, Filter_Date, XX_Mode, X_Error, X_Data, X_Cashier_Date_Filter, True)
        ' Checks run in this order: reported error, then no dataset, then no rows in the first
        ' table.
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
        Dim RPT_Name As String = "Item Value Summary" & " From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format)
        If XX_Mode.Trim <> "" Then
            ' Maps mode codes to names for the title, for example "2" becomes "Takeaway".
            XX_Mode = XX_Mode.Replace("1", "DineIN")
            XX_Mode = XX_Mode.Replace("2", "Takeaway")
            XX_Mode = XX_Mode.Replace("3", "Delivery")
            XX_Mode = XX_Mode.Replace("4", "Corporate")
            RPT_Name = RPT_Name & " Mode : " & XX_Mode
        End If
        ' The layout key combines the form name, "ItemValSummary" and the report type, for example
        ' ending in "ItemValSummaryItemWithDetails" for the Details option.
        Dim CC As New Frm_Report_Viewer(RPT_Name, X_Ds, Me.Name.Trim & "ItemValSummary" & Y_Report_Type, XX_StationID, 1)
        CC.ShowDialog()
        CC.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_Day_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_Day_Summary.Click
        ' The day-wise report is allowed only on the Cashier Date basis. Any other choice shows a
        ' message and returns.
        If Not Cbo_By_Cashier_Date_OR_Settled_Date.Text = "Cashier Date" Then
            Dim cd1 As New MsgBoxThinkSoft(M_MsgBox_Title, "This report is only for Cashier Date...!", "", True)
            cd1.ShowDialog()
            cd1.Dispose()
            Exit Sub
        End If
        Dim X_Data As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim In_Data As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            In_Data.ShowDialog()
            X_Data = In_Data.xx_ReturnString
            In_Data.Dispose()
            If X_Data.Trim = "" Then
            Else
                XX_Selected_Locations = X_Data
            End If
        End If
        Dim Filter_Date As String = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        Dim RR As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' Whole days again, but the end time here is 23:59 without seconds, unlike the summary
        ' button.
        X_Ds = RR.Item_Summary_DAY(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, True, X_Error, X_Data)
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
        ' Uses the form name alone as the layout key, so it stays separate from the summary report
        ' layouts.
        Dim CC As New Frm_Report_Viewer("Item Value Summary" & " From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim, XX_StationID, 1)
        CC.ShowDialog()
        CC.Dispose()
    End Sub
End Class
