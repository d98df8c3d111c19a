' Shows food consumption, costing, stock and profit reports for a date range picked on the form,
' and can rewrite the menu cost stored on settled sale lines. Each button reads Dt_From and Dt_To
' and turns them into text bounds from midnight of the first day to 23:59:59 of the last. It then
' fetches a DataSet, either through a new Reports object or by building SQL for GetDataSet, and
' shows it in Frm_Report_Viewer as a modal dialog. When the company mode is SERVER, several
' handlers first ask for locations, and the last non-blank choice is kept in XX_Selected_Locations
' for the next report.
Imports ThinkSoftLib001.ThinkNetLib
Public Class Frm_Consumption_Details

    '-- Common Data
    Dim X_Str As String = ""
    ''' <summary>
    ''' Error text filled by the Reports methods and GetDataSet. Handlers treat any text that is
    ''' non-blank after trimming as a failure: they show it and stop before a viewer opens. The
    ''' Reports-based handlers set it to empty before each call.
    ''' </summary>
    Dim X_Error As String = ""
    ''' <summary>
    ''' Holds the DataSet of the latest report. Every handler assigns it before reading it, so
    ''' nothing depends on what it held after an earlier click.
    ''' </summary>
    Dim X_Ds As New DataSet
    Dim XX_DateFormat As String
    Dim XX_POS_Local As Boolean     '-- Indicate that access data phisically at same place or in  at remote
    ''' <summary>
    ''' Location given by the caller. Only the three food costing and food sale handlers use it, and
    ''' they use it in place of the location picker.
    ''' </summary>
    Dim XX_Loc_Code As String
    ''' <summary>
    ''' The user name, database type, database name and server name kept here are forwarded
    ''' unchanged to each new Reports object.
    ''' </summary>
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    ''' <summary>
    ''' Passed as the station argument to every Frm_Report_Viewer opened from this form.
    ''' </summary>
    Dim XX_StationID As Int32
    ''' <summary>
    ''' Passed to each location picker and replaced only when the picker returns a non-blank string,
    ''' so a cancelled picker keeps the last choice for the next report. It is Nothing until a first
    ''' choice is made.
    ''' </summary>
    Dim XX_Selected_Locations As String

    '---- Initializing Class 
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String _
                   , ByVal X_IXBEVO_User_Password As String _
                   , ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String)

        '-- This call is required by the Windows Form Designer.
        InitializeComponent()

        '-- Add any initialization after the InitializeComponent() call.
        XX_POS_Local = x_pos_local
        ' The arguments are only stored here; each report button later builds its own Reports
        ' object from them.
        XX_Loc_Code = X_Loc_Code
        PrisaTroTrans.SystemCfg_FromPOSINI()
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM



    End Sub

    Private Sub Frm_Consumption_Details_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both pickers start at today with the time at midnight. The text from Format is converted
        ' back to a date on assignment. Only the day part matters, because every query formats its
        ' own time bounds.
        Dt_From.Value = Format(Now, "dd-MMM-yyyy") & " 00:00"
        Dt_To.Value = Format(Now, "dd-MMM-yyyy") & " 00:00"


    End Sub


    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Dispose closes and releases the form at once, so the picked dates and remembered
        ' locations go with it.
        Dispose()
    End Sub

    ''' <summary>
    ''' Builds the open cash drawer history for the picked days. On a SERVER company the location
    ''' picker runs first and its raw return string goes to Cash_Drawer_History. In other modes an
    ''' empty string is passed.
    ''' </summary>
    Private Sub Cmd_MB_Open_CashDrawer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim bb As Reports

        Dim xx_ReturnString As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim Pfrm As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            Pfrm.ShowDialog()
            xx_ReturnString = Pfrm.xx_ReturnString
            Pfrm.Dispose()
            ' A blank result counts as a cancel, so the remembered selection is kept. The blank
            ' string is still what this report receives.
            If xx_ReturnString.Trim = "" Then
                '-- User Cancelled The Selection
            Else
                XX_Selected_Locations = xx_ReturnString
            End If

        End If


        ' A new Reports object is built per click from the stored connection fields and the global
        ' SQL credentials, so nothing carries over between runs.
        bb = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        ' The To bound here ends at 23:59:59, as in the other reports.
        X_Ds = bb.Cash_Drawer_History(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, 0, X_Error, xx_ReturnString)
        ' Three outcomes stop short of the viewer, in this order: error text, a missing DataSet,
        ' then an empty first table. The order matters because Tables(0) cannot be read from a
        ' DataSet that is Nothing.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            ' The title shows both dates in M_Date_Format. The third argument, the form name plus
            ' a suffix, tells this viewer call apart from the others on the form.
            Dim Rbw As New Frm_Report_Viewer("Open Cash Drawer Without Settled Bill History : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "2", XX_StationID, 1)
            ' ShowDialog blocks until the viewer is closed, and the viewer is disposed right
            ' after.
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Asks for locations (SERVER only) and a report level, then loads Consumption_Details with the
    ''' location string, the level text and the day bounds. The level text is also mapped to a
    ''' viewer name that borrows the day item profit suffixes and renames them.
    ''' </summary>
    Private Sub Cmd_MD_Consumption_Details_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MD_Consumption_Details.Click
        Dim X_LocCode As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim Pfrm As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            Pfrm.ShowDialog()
            X_LocCode = Pfrm.xx_ReturnString
            Pfrm.Dispose()
            If X_LocCode.Trim = "" Then
                '-- User Cancelled The Selection
            Else
                XX_Selected_Locations = X_LocCode
            End If

        End If

        Dim Report_Date As String
        '-- Ask from user about report type
        Dim K As New ArrayList
        K.Add("Details")
        K.Add("Location+Department+Date+Item Summary")

        K.Add("Location+Department+Date Summary")
        K.Add("Location+Department Summary")
        ' The chosen entry comes back in X_Return_Text and is trimmed before it is compared.
        Dim Pfrm2 As New Frm_Selection_From_Combo(Me.Name, K, "")
        Pfrm2.ShowDialog()
        Report_Date = Pfrm2.X_Return_Text.ToString.Trim
        Pfrm2.Dispose()

        Dim bb As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type _
                , XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)


        X_Error = ""
        Dim x_report_File_Name As String = ""
        ' Each level maps to a name ending in _Details, _LDDIS, _LDDS or _LDS. Any other returned
        ' text leaves the name empty.
        If Report_Date = "Details" Then
            x_report_File_Name = Me.Name.Trim & "Cmd_MB_Day_Item_Profit_Summary_Details"
        End If
        If Report_Date = "Location+Department+Date+Item Summary" Then
            x_report_File_Name = Me.Name.Trim & "Cmd_MB_Day_Item_Profit_Summary_LDDIS"
        End If
        If Report_Date = "Location+Department+Date Summary" Then
            x_report_File_Name = Me.Name.Trim & "Cmd_MB_Day_Item_Profit_Summary_LDDS"
        End If
        If Report_Date = "Location+Department Summary" Then
            x_report_File_Name = Me.Name.Trim & "Cmd_MB_Day_Item_Profit_Summary_LDS"
        End If
        ' Renames the borrowed part of the name. For example, Details gives Me.Name &
        ' "Cmd_MB_Day_Item_Profit_Summary_Details", which becomes Me.Name &
        ' "Cmd_MD_Consumption_Details_Details". An empty name stays empty.
        x_report_File_Name = x_report_File_Name.Replace("Cmd_MB_Day_Item_Profit_Summary", "Cmd_MD_Consumption_Details")

        ' X_LocCode is passed rather than XX_Selected_Locations. A cancelled picker or a
        ' non-SERVER company therefore sends an empty location string, even when an earlier
        ' selection is remembered.
        X_Ds = bb.Consumption_Details(X_LocCode, Report_Date, Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim Rbw As New Frm_Report_Viewer("Consumption Detail Report From  : " & _
                            Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, x_report_File_Name, XX_StationID, 1)
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If


    End Sub
    ''' <summary>
    ''' The three food handlers call the same Reports method with XX_Loc_Code. They differ only in
    ''' the mode text (SUMMARY, DETAIL01, DETAIL02), the title and the viewer suffix 5, 6 or 7.
    ''' </summary>
    Private Sub Cmd_MB_Food_Costing_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Food_Costing.Click

        Dim bb As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type _
                , XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        ' Uses the location given to the constructor; no picker is shown, whatever the company
        ' mode.
        X_Ds = bb.ClosingValue_And_SaleValue_Details_as_Per_ISSUED_By_DO(XX_Loc_Code, Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, "SUMMARY", X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim Rbw As New Frm_Report_Viewer("Food Dept. Costing Report From  : " & _
                            Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "5", XX_StationID, 1)
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Same call as the costing summary, with mode DETAIL01 and viewer suffix 6.
    ''' </summary>
    Private Sub Cmd_MB_Food_Costing_DETAIL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Food_Costing_DETAIL.Click


        Dim bb As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type _
                , XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        X_Ds = bb.ClosingValue_And_SaleValue_Details_as_Per_ISSUED_By_DO(XX_Loc_Code, Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, "DETAIL01", X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim Rbw As New Frm_Report_Viewer("Food Dept. Costing Report From  : " & _
                            Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "6", XX_StationID, 1)
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' Same call again, with mode DETAIL02, a sale report title and viewer suffix 7.
    ''' </summary>
    Private Sub Cmd_MB_Food_Sale_Detail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Food_Sale_Detail.Click

        Dim bb As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type _
                , XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        X_Ds = bb.ClosingValue_And_SaleValue_Details_as_Per_ISSUED_By_DO(XX_Loc_Code, Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, "DETAIL02", X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim Rbw As New Frm_Report_Viewer("Food Dept. Sale Report From  : " & _
                            Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "7", XX_StationID, 1)
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' Loads the recipe of a fixed item code through Recipe_Of_An_Item_BOM. The picked dates play
    ''' no part in it or in its title.
    ''' </summary>
    Private Sub Cmd_MB_Recip_Of_An_Item_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Recip_Of_An_Item.Click


        Dim bb As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type _
                , XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        X_Ds = bb.Recipe_Of_An_Item_BOM("115")
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim Rbw As New Frm_Report_Viewer("Recipe For An Item ", X_Ds, Me.Name.Trim & "Recipe", XX_StationID, 1)
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Stock summary for the day bounds with no location argument. The IN/OUT button below makes
    ''' the same call with DETAIL instead of SUMMARY.
    ''' </summary>
    Private Sub Cmd_MD_Stock_Report_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MD_Stock_Report.Click

        Dim bb As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type _
                , XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        X_Ds = bb.Stock_Report_Summary_Detail(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, "SUMMARY", X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim Rbw As New Frm_Report_Viewer("Stock  Report From  : " & _
                            Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "StockRep", XX_StationID, 1)
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Shares the StockRep viewer suffix with the stock summary, so the two reports reach the
    ''' viewer under the same name and differ only in DataSet and title.
    ''' </summary>
    Private Sub Cmd_MD_Stock_IN_OUT_Details_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MD_Stock_IN_OUT_Details.Click
        Dim bb As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type _
                , XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        X_Ds = bb.Stock_Report_Summary_Detail(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, "DETAIL", X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim Rbw As New Frm_Report_Viewer("Stock IN/OUT Detail From  : " & _
                            Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "StockRep", XX_StationID, 1)
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Lists each sale item linked to a raw item, with the raw item's name and unit, the conversion
    ''' factor and the sale item's group and department. It is read straight from the database with
    ''' no date range.
    ''' </summary>
    Private Sub Cmd_Recipe_Definition_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Recipe_Definition.Click
        Dim X_Sql As String = ""
        Dim X_Err As String = ""
        Dim X_Ds As New DataSet
        X_Sql = " SELECT A.ITEM_CD,ITEM_DESC,UNIT,SALE_PRICE"
        X_Sql = X_Sql & ",IXBEVO_ITEM_CD AS [RawCode]"
        ' Each correlated subquery looks up one value by code. No match gives NULL in that column
        ' without dropping the row, since only the A to B join filters rows, while more than one
        ' match makes the query fail.
        X_Sql = X_Sql & ",(SELECT ITEM_DESC FROM ITMMAST WHERE ITEM_CD  = A.IXBEVO_ITEM_CD) AS [RawName]"
        X_Sql = X_Sql & ",CONVERSION_FACTOR"
        X_Sql = X_Sql & ",(SELECT UNIT FROM ITMMAST WHERE ITEM_CD  = A.IXBEVO_ITEM_CD) AS [UOM]"
        X_Sql = X_Sql & ",(SELECT GRP_SNAME FROM FI_GRP_MASTER WHERE GRP_CD = B.GRP_CD) AS [GroupName]"
        X_Sql = X_Sql & ",(SELECT Food_Dept_Name FROM fi_food_dept WHERE Food_Dept_Code = B.Food_Dept_Code) AS [DeptName]"
        X_Sql = X_Sql & " FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST  a"
        X_Sql = X_Sql & ",FI_ITMMAST B  "
        X_Sql = X_Sql & " WHERE A.ITEM_CD = B.ITEM_CD "
        ' Sorted by sale item and then raw name, so the raw items of one recipe stay together.
        X_Sql = X_Sql & " order by a.item_cd,[RawName] "
        ' Uses the local X_Err and X_Ds, so the form's shared fields keep their earlier values.
        X_Ds = GetDataSet(X_Sql, X_Err, "", True)
        Dim Rbw As New Frm_Report_Viewer("Recipe Definition", X_Ds, Me.Name.Trim & "Receipe_List", XX_StationID, 1)
        Rbw.ShowDialog()
        Rbw.Dispose()

    End Sub

    ''' <summary>
    ''' Bill wise consumption for the day bounds. No location is asked for or passed, and the viewer
    ''' suffix is 1BillWise.
    ''' </summary>
    Private Sub Cmd_MD_Consumption_Details_BillWise_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MD_Consumption_Details_BillWise.Click


        Dim bb As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type _
                , XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)

        X_Error = ""
        X_Ds = bb.Consumption_Details_POS_BillWise(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report Not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record Not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim Rbw As New Frm_Report_Viewer("Consumption Detail (POS Bill Wise) Report From  : " & _
                            Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "1BillWise", XX_StationID, 1)
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Shows one row per sale line with price, cost and profit, using SQL built here over settled
    ''' and unsettled sales. A notice comes first, then the optional location picker. The query text
    ''' is adjusted to the database type before GetDataSet runs it.
    ''' </summary>
    Private Sub Cmd_Mb_Menu_Item_Costing_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Mb_Menu_Item_Costing.Click
        X_Str = "Before taking report ensure to run utility the Raw Material Average Cost Calculation at Backoffice...."
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & "The Sale Price Is taken without VAT/TAX And After Overall Discount "
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & "The Repot Is basis on Sale Date Not Cashier Date "
        MsgBox(X_Str, MsgBoxStyle.Information, M_MsgBox_Heading)

        Dim X_LocCode As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim Pfrm As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            Pfrm.ShowDialog()
            X_LocCode = Pfrm.xx_ReturnString
            Pfrm.Dispose()
            If X_LocCode.Trim = "" Then
                '-- User Cancelled The Selection
            Else
                XX_Selected_Locations = X_LocCode
            End If

        End If

        ' The first half reads settled lines tagged 'Settled', and the second half reads
        ' fi_giisftr with the same columns tagged 'UnSettled'. For UNION ALL, both halves must
        ' keep the same column count and order.
        X_Str = "Select loc_code as [Location]"
        X_Str = X_Str & ",ref_no as [InvoiceNo]"
        X_Str = X_Str & ",ftr_ref_date as [InvoiceDate]"
        X_Str = X_Str & ",a.item_cd as [MenuItemCode]"
        X_Str = X_Str & ",a.item_desc as [MenuItemName]"
        X_Str = X_Str & ",qty as [Quantity]"
        X_Str = X_Str & ",a.rate as [MenuItemPrice]"
        X_Str = X_Str & ",rate_WOT as [NetSalePrice]"
        X_Str = X_Str & ",avg_cost as [NetSaleCost]"
        ' Values are computed in SQL. For example, qty 2, rate_WOT 150 and avg_cost 90 give
        ' NetSalePriceValue 300, MenuItemCostValue 180 and ProfitAmount 120. On settled lines,
        ' avg_cost is the value the Recalculate button writes.
        X_Str = X_Str & ",(a.rate_WOT*qty) as [NetSalePriceValue]"
        X_Str = X_Str & ",(qty*avg_cost) as [MenuItemCostValue]"
        X_Str = X_Str & ",((qty*rate_WOT)-(qty*avg_cost)) as [ProfitAmount]"
        X_Str = X_Str & ",(select Food_Dept_Name from fi_food_dept where Food_Dept_Code = b.Food_Dept_Code) as [DepartmentName]"
        X_Str = X_Str & ",'Settled' as [Status] "
        X_Str = X_Str & ",Record_No"
        X_Str = X_Str & " from fi_giisftr_settled a "
        X_Str = X_Str & " ,fi_itmmast b "
        X_Str = X_Str & " where a.item_cd = b.item_cd "
        ' Dates go in as # literals, with a From bound at midnight and a To bound at 23:59:59, so
        ' both end days are fully included. The second half repeats the same bounds.
        X_Str = X_Str & " and ftr_ref_date >=#" & Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim & "#"
        X_Str = X_Str & " and   ftr_ref_date <=#" & Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim & "#"
        If X_LocCode.Trim = "" Then

        Else
            ' The picker's string is placed inside IN (...) as is, so it must already be a comma
            ' list of quoted codes, for example 'A','B'. A blank value adds no filter and covers
            ' every location.
            X_Str = X_Str & " and loc_code in (" & X_LocCode & ")"
        End If
        X_Str = X_Str & " union all"

        X_Str = X_Str & " Select loc_code as [Location]"
        X_Str = X_Str & ",ref_no as [InvoiceNo]"
        X_Str = X_Str & ",ftr_ref_date as [InvoiceDate]"
        X_Str = X_Str & ",a.item_cd as [MenuItemCode]"
        X_Str = X_Str & ",a.item_desc as [MenuItemName]"
        X_Str = X_Str & ",qty as [Quantity]"
        X_Str = X_Str & ",a.rate as [MenuItemPrice] "
        X_Str = X_Str & ",rate_WOT as [NetSalePrice]"
        X_Str = X_Str & ",avg_cost as [NetSaleCost]"
        X_Str = X_Str & ",(a.rate_WOT*qty) as [NetSalePriceValue]"
        X_Str = X_Str & ",(qty*avg_cost) as [MenuItemCostValue]"
        X_Str = X_Str & ",((qty*rate_WOT)-(qty*avg_cost)) as [ProfitAmount]"
        X_Str = X_Str & ",(select Food_Dept_Name from fi_food_dept where Food_Dept_Code = b.Food_Dept_Code) as [DepartmentName]"
        X_Str = X_Str & ",'UnSettled' as [Status] "
        X_Str = X_Str & ",Record_No"

        X_Str = X_Str & " from fi_giisftr a "
        X_Str = X_Str & " ,fi_itmmast b "
        X_Str = X_Str & " where a.item_cd = b.item_cd "
        X_Str = X_Str & " and ftr_ref_date >=#" & Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim & "#"
        X_Str = X_Str & " and ftr_ref_date <=#" & Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim & "#"
        If X_LocCode.Trim = "" Then

        Else
            X_Str = X_Str & " and loc_code in (" & X_LocCode & ")"
        End If
        ' A single ORDER BY at the end sorts the combined union by location and invoice number, so
        ' settled and unsettled rows are interleaved.
        X_Str = X_Str & " order by loc_code, ref_no"

        ' On SQL Server every # becomes a single quote, turning the date literals into quoted
        ' strings. Any other # in the text would be changed as well.
        If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")


        ' The SQL runs through GetDataSet rather than a Reports object and is followed by the same
        ' three checks as the Reports-based handlers.
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim Rbw As New Frm_Report_Viewer("Menu item Costing  From  : " & _
                            Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "Menu_Costing", XX_StationID, 1)
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' After a Yes, totals raw material cost per POS sale line into a temporary table, copies those
    ''' totals into avg_cost of the matching settled lines, then drops the table. An error stops the
    ''' run, but once the table exists the drop is tried even if the update fails.
    ''' </summary>
    Private Sub Cmd_Mb_Recalculate_Menu_Item_Cost_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Mb_Recalculate_Menu_Item_Cost.Click
        Dim Z_Reply As Int16 = MsgBox("Are you sure to process for Recaculate Menu Cost......?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        ' Any reply other than Yes, including closing the box, leaves every table untouched.
        If Z_Reply = MsgBoxResult.Yes Then
            Dim Temp_abc_cost As String
            ' The table name comes from M_Proc_Generate_Temp_File_Name with the user name and a
            ' fixed tag. SELECT ... INTO creates the table, so that name must not already exist.
            Temp_abc_cost = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "ReclcMenuCost")
            ' Create temp table
            X_Str = "select "
            X_Str = X_Str & " pos_loc_code"
            X_Str = X_Str & ",pos_ref_no"
            X_Str = X_Str & ",pos_record_no"
            X_Str = X_Str & ",pos_item_cd"
            ' Each POS line (location, ref, record number, item) gets the total of
            ' qty*raw_avg_cost over its raw rows. For example, rows of 0.2 at 50 and 0.1 at 30
            ' give 10 + 3 = 13.
            X_Str = X_Str & ",sum(qty*raw_avg_cost) as [Menu_Avg_Cost] "
            X_Str = X_Str & " into " & Temp_abc_cost
            X_Str = X_Str & " from FI_GIISFTR_RM_CONSUMPTION"
            ' 24/02/2013 : Add Condition                 
            X_Str = X_Str & " where qty <> 0 and raw_avg_cost <> 0"
            X_Str = X_Str & " group by "
            X_Str = X_Str & " FI_GIISFTR_RM_CONSUMPTION.pos_loc_code"
            X_Str = X_Str & ",FI_GIISFTR_RM_CONSUMPTION.pos_ref_no"
            X_Str = X_Str & ",FI_GIISFTR_RM_CONSUMPTION.pos_record_no"
            X_Str = X_Str & ",FI_GIISFTR_RM_CONSUMPTION.pos_item_cd"
            X_Error = ""
            ' If the temp table cannot be created, the run stops here before any settled line is
            ' touched.
            ExecuteSQL(X_Str, X_Error)
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If
            ' Re Compute avg cost of every sale item
            X_Str = "Update fi_giisftr_settled "
            ' The placeholder Temp_abc_cost appears in six places and the Replace below swaps each
            ' for the generated name. This UPDATE ... FROM form matches a settled line to its temp
            ' row on all four key columns.
            X_Str = X_Str & " set fi_giisftr_settled.avg_cost = Temp_abc_cost.Menu_avg_cost "
            X_Str = X_Str & " from Temp_abc_cost "
            X_Str = X_Str & " where fi_giisftr_settled.loc_code = Temp_abc_cost.pos_loc_code"
            X_Str = X_Str & " and fi_giisftr_settled.ref_no=Temp_abc_cost.pos_ref_no"
            X_Str = X_Str & " and fi_giisftr_settled.record_no=Temp_abc_cost.pos_record_no"
            X_Str = X_Str & " and fi_giisftr_settled.item_cd=Temp_abc_cost.pos_item_cd"
            ' Replace is case sensitive, so only the exact spelling Temp_abc_cost is substituted.
            X_Str = X_Str.Replace("Temp_abc_cost", Temp_abc_cost)

            X_Error = ""
            ' Only fi_giisftr_settled is rewritten. Unsettled fi_giisftr lines, and settled lines
            ' with no temp row, keep their avg_cost.
            ExecuteSQL(X_Str, X_Error)
            ' The update error is copied first because the drop call is passed X_Error as well.
            ' The drop must run whether or not the update succeeded, so the temp table is not left
            ' behind.
            Dim Z_Update_Error As String = X_Error
            'drop temp table
            X_Str = "drop table " & Temp_abc_cost
            ExecuteSQL(X_Str, X_Error)
            If Z_Update_Error.Trim <> "" Then
                MsgBox(Z_Update_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Exit Sub
            End If
            MsgBox("SuccessFully done.............!", MsgBoxStyle.Information, M_MsgBox_Heading)
        End If

    End Sub


    ''' <summary>
    ''' Location and day totals of sale value without VAT and of cost, from settled and unsettled
    ''' sales, built as SQL in the same way as the menu costing report.
    ''' </summary>
    Private Sub Mnu_Day_Profit_Summary_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Mnu_Day_Profit_Summary.Click
        X_Str = "Before taking report ensure to run utility the Raw Material Average Cost Calculation at Backoffice...."
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & "The Sale Price is taken without VAT/TAX and After Overall Discount "
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & "The Repot is basis on Sale Date not Cashier Date "
        MsgBox(X_Str, MsgBoxStyle.Information, M_MsgBox_Heading)

        Dim X_LocCode As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim Pfrm As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            Pfrm.ShowDialog()
            X_LocCode = Pfrm.xx_ReturnString
            Pfrm.Dispose()
            If X_LocCode.Trim = "" Then
                '-- User Cancelled The Selection
            Else
                XX_Selected_Locations = X_LocCode
            End If

        End If


        X_Str = "Select  loc_code As [Location]"
        ' Converting ftr_ref_date to text with style 102 keeps only the date, and casting that
        ' back to date drops the time. Every line of one calendar day thus falls into one group,
        ' and the GROUP BY repeats the same expression.
        X_Str = X_Str & ",CAST(CONVERT(VARCHAR(40),ftr_ref_date,102) as date ) as [InvoiceDate]"
        ' Totals are per location and day within each half. For example, qty 2 at rate_wot 150
        ' plus qty 1 at 100 on one day gives SaleValueWithoutVAT 400.
        X_Str = X_Str & ",sum(qty*rate_wot) as [SaleValueWithoutVAT]"
        X_Str = X_Str & ",sum(qty*avg_cost) as [CostValue]"
        X_Str = X_Str & " From fi_giisftr_settled "
        X_Str = X_Str & " where ftr_ref_date >=#" & Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim & "#"
        X_Str = X_Str & " and   ftr_ref_date <=#" & Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim & "#"
        If X_LocCode.Trim = "" Then

        Else
            X_Str = X_Str & " and loc_code in (" & X_LocCode & ")"
        End If
        X_Str = X_Str & " group by loc_code, CAST(Convert(VARCHAR(40), ftr_ref_date, 102) As Date )"

        ' UNION ALL keeps settled and unsettled totals as separate rows, so a location and day
        ' with both kinds of sale appears twice.
        X_Str = X_Str & " union all"

        X_Str = X_Str & " Select  loc_code As [Location]"
        X_Str = X_Str & ",CAST(CONVERT(VARCHAR(40),ftr_ref_date,102) as date ) as [InvoiceDate]"
        X_Str = X_Str & ",sum(qty*rate_wot) as [SaleValueWithoutVAT]"
        X_Str = X_Str & ",sum(qty*avg_cost) as [CostValue]"
        X_Str = X_Str & " From fi_giisftr "

        X_Str = X_Str & " where ftr_ref_date >=#" & Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim & "#"
        X_Str = X_Str & " and   ftr_ref_date <=#" & Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim & "#"
        If X_LocCode.Trim = "" Then

        Else
            X_Str = X_Str & " and loc_code in (" & X_LocCode & ")"
        End If
        X_Str = X_Str & " group by loc_code, CAST(Convert(VARCHAR(40), ftr_ref_date, 102) As Date )"

        ' The closing ORDER BY sorts the combined rows by location, then by day.
        X_Str = X_Str & " order by loc_code, CAST(Convert(VARCHAR(40), ftr_ref_date, 102) As Date )"
        ' Same # to quote swap as in the menu costing report.
        If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")


        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim Rbw As New Frm_Report_Viewer("Day Profit Summary (Location Wise)  From  : " & _
                            Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "Location_Day_Profit_Summary", XX_StationID, 1)
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Offers the same four report levels as the consumption button and loads
    ''' Location_Wise_Dept_Wise_Profit_Report. It then opens the viewer under a name chosen from the
    ''' level.
    ''' </summary>
    Private Sub Cmd_MB_Day_Item_Profit_Summary_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Day_Item_Profit_Summary.Click
        X_Str = "Before taking report ensure to run utility the Raw Material Average Cost Calculation at Backoffice...."
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & "The Sale Price is taken without VAT/TAX and After Overall Discount "
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & "The Repot is basis on Sale Date not Cashier Date "
        MsgBox(X_Str, MsgBoxStyle.Information, M_MsgBox_Heading)

        Dim X_LocCode As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim Pfrm As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            Pfrm.ShowDialog()
            X_LocCode = Pfrm.xx_ReturnString
            Pfrm.Dispose()
            If X_LocCode.Trim = "" Then
                '-- User Cancelled The Selection
            Else
                XX_Selected_Locations = X_LocCode
            End If

        End If

        Dim Bb As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type _
                , XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        Dim frmdate As String = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
        Dim todate As String = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim

        ' These locals hide the form's X_Error and X_Ds fields, so this report leaves the shared
        ' fields unchanged.
        Dim X_Error As String = ""
        Dim X_Ds As New DataSet
        Dim Xn_String As New ArrayList
        Dim Report_Type As String
        Xn_String.Add("Details")
        Xn_String.Add("Location+Department+Date+Item Summary")
        Xn_String.Add("Location+Department+Date Summary")
        Xn_String.Add("Location+Department Summary")

        Dim Pfrm2 As New Frm_Selection_From_Combo(Me.Name, Xn_String, "")
        Pfrm2.ShowDialog()
        Report_Type = Pfrm2.X_Return_Text.ToString.Trim
        Pfrm2.Dispose()

        ' XX_Selected_Locations is passed rather than X_LocCode. A cancelled picker, or a
        ' non-SERVER company, therefore reuses the last choice, or Nothing if none has been made.
        X_Ds = Bb.Location_Wise_Dept_Wise_Profit_Report(XX_Selected_Locations, frmdate, todate, Report_Type, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        ' Same mapping as the consumption button but without its rename, so Details gives Me.Name
        ' & "Cmd_MB_Day_Item_Profit_Summary_Details". Unmatched text leaves the name empty.
        Dim X_File_Name_String As String = ""
        If Report_Type = "Details" Then
            X_File_Name_String = Me.Name.Trim & "Cmd_MB_Day_Item_Profit_Summary_Details"
        End If
        If Report_Type = "Location+Department+Date+Item Summary" Then
            X_File_Name_String = Me.Name.Trim & "Cmd_MB_Day_Item_Profit_Summary_LDDIS"
        End If
        If Report_Type = "Location+Department+Date Summary" Then
            X_File_Name_String = Me.Name.Trim & "Cmd_MB_Day_Item_Profit_Summary_LDDS"
        End If
        If Report_Type = "Location+Department Summary" Then
            X_File_Name_String = Me.Name.Trim & "Cmd_MB_Day_Item_Profit_Summary_LDS"
        End If
        Dim Rbw As New Frm_Report_Viewer("Day Profit Summary  From  : " & _
                            Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, X_File_Name_String, XX_StationID, 1)
        Rbw.ShowDialog()
        Rbw.Dispose()
    End Sub

    ''' <summary>
    ''' Same day totals as the location-wise summary, but without loc_code in the select and GROUP
    ''' BY. The picked locations are therefore merged into one row per day within each half of the
    ''' union.
    ''' </summary>
    Private Sub Cmd_Day_Summary_All_Locations_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Day_Summary_All_Locations.Click
        X_Str = "Before taking report ensure to run utility the Raw Material Average Cost Calculation at Backoffice...."
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & "The Sale Price is taken without VAT/TAX and After Overall Discount "
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & vbCrLf
        X_Str = X_Str & "The Repot is basis on Sale Date not Cashier Date "
        MsgBox(X_Str, MsgBoxStyle.Information, M_MsgBox_Heading)

        Dim X_LocCode As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            Dim Pfrm As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            Pfrm.ShowDialog()
            X_LocCode = Pfrm.xx_ReturnString
            Pfrm.Dispose()
            If X_LocCode.Trim = "" Then
                '-- User Cancelled The Selection
            Else
                XX_Selected_Locations = X_LocCode
            End If

        End If


        X_Str = "Select  "
        X_Str = X_Str & " CAST(CONVERT(VARCHAR(40),ftr_ref_date,102) as date ) as [InvoiceDate]"
        X_Str = X_Str & ",sum(qty*rate_wot) as [SaleValueWithoutVAT]"
        X_Str = X_Str & ",sum(qty*avg_cost) as [CostValue]"
        X_Str = X_Str & " From fi_giisftr_settled "
        X_Str = X_Str & " where ftr_ref_date >=#" & Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim & "#"
        X_Str = X_Str & " and   ftr_ref_date <=#" & Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim & "#"
        If X_LocCode.Trim = "" Then

        Else
            X_Str = X_Str & " and loc_code in (" & X_LocCode & ")"
        End If
        X_Str = X_Str & " group by  CAST(Convert(VARCHAR(40), ftr_ref_date, 102) As Date )"

        ' A day with both settled and unsettled sales still gives two rows here, one from each
        ' half.
        X_Str = X_Str & " union all"

        X_Str = X_Str & " Select  "
        X_Str = X_Str & " CAST(CONVERT(VARCHAR(40),ftr_ref_date,102) as date ) as [InvoiceDate]"
        X_Str = X_Str & ",sum(qty*rate_wot) as [SaleValueWithoutVAT]"
        X_Str = X_Str & ",sum(qty*avg_cost) as [CostValue]"
        X_Str = X_Str & " From fi_giisftr "

        X_Str = X_Str & " where ftr_ref_date >=#" & Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim & "#"
        X_Str = X_Str & " and   ftr_ref_date <=#" & Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim & "#"
        If X_LocCode.Trim = "" Then

        Else
            X_Str = X_Str & " and loc_code in (" & X_LocCode & ")"
        End If
        X_Str = X_Str & " group by  CAST(Convert(VARCHAR(40), ftr_ref_date, 102) As Date )"

        ' Sorted by day only, since no location column is returned.
        X_Str = X_Str & " order by  CAST(Convert(VARCHAR(40), ftr_ref_date, 102) As Date )"
        If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")


        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        '-- If No Record, Display MSG
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            Dim Rbw As New Frm_Report_Viewer("Day Profit Summary  From  : " & _
                            Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "Day_Profit_Summary_All_Location", XX_StationID, 1)
            Rbw.ShowDialog()
            Rbw.Dispose()
        End If

    End Sub
End Class
