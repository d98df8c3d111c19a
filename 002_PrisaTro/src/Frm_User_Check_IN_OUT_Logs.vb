''' <summary>
''' Lets the user choose a date range and view user or employee check-in and check-out log reports,
''' with further report handlers built the same way. The constructor copies connection, location,
''' station and date-format settings into fields, and Load then sets both date pickers to that
''' format and to the whole of today. Most handlers build a Reports object from those fields plus
''' module-level credentials and turn the picker values into text. They then fetch a DataSet, check
''' in turn for error text, a Nothing result and an empty first table, and show it in
''' Frm_Report_Viewer under a key built from the form name. XX_Selected_Locations carries the last
''' non-blank location choice from one click to the next on a "SERVER" setup.
''' </summary>
Public Class Frm_User_Check_IN_OUT_Logs
    '
    Dim X_Str As String = ""
    ''' <summary>
    ''' Each handler clears this before calling Reports and treats any non-blank text afterwards as
    ''' a failure, so a message left by an earlier report cannot stop the next one.
    ''' </summary>
    Dim X_Error As String = ""
    ''' <summary>
    ''' Shared by all handlers; each fetch overwrites whatever the previous report left here.
    ''' </summary>
    Dim X_Ds As New DataSet
    ''' <summary>
    ''' Custom display format for both date pickers, supplied by the caller and applied in Load.
    ''' </summary>
    Dim XX_DateFormat As String
    '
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
    ''' Not set in the constructor, so it starts as Nothing. It is handed to the location picker as
    ''' the current selection and replaced only when the picker returns non-blank text, so an empty
    ''' return keeps the earlier choice.
    ''' </summary>
    Dim XX_Selected_Locations As String
    ''' <summary>
    ''' InitializeComponent runs first so the pickers and buttons exist. The arguments are kept in
    ''' fields because Load and every click handler read them later, not here.
    ''' </summary>
    Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String,
            ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer)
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
    End Sub
    Private Sub Frm_User_Check_IN_OUT_Logs_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Both pickers use the caller's format, so the date shown matches the rest of the
        ' application.
        Dt_From.Format = DateTimePickerFormat.Custom : Dt_From.CustomFormat = XX_DateFormat : Dt_To.Format = DateTimePickerFormat.Custom : Dt_To.CustomFormat = XX_DateFormat
        ' Today's date is formatted as text with a literal "00:00" or "23:59" added and then
        ' converted back to a Date on assignment. This makes the default range run from midnight
        ' to one minute before the next midnight.
        Dt_From.Value = Format(Now(), "dd-MMM-yyyy") & " 00:00" : Dt_To.Value = Format(Now(), "dd-MMM-yyyy") & " 23:59"
    End Sub
    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        ' Dispose both closes the window and releases its controls, so the form cannot be shown
        ' again afterwards.
        Me.Dispose()
    End Sub
    Private Sub Cmd_MB_Bill_Statement_Click(sender As Object, e As EventArgs)
        Dim MyRep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_SubTitle As String = ""
        Dim X_Loc_Names As String = ""
        '
        If M_Company_Data.MCB = "SERVER" Then
            Dim tFrm As New Frm_Selection_FI_LOC_MASTER(X_SubTitle)
            tFrm.ShowDialog() : X_Loc_Names = tFrm.xx_ReturnString : tFrm.Dispose()
            If X_Loc_Names.Trim = "" Then
            Else
                X_SubTitle = X_Loc_Names
            End If
        End If
        '
        Dim X_Date_Option As String
        Dim X_Format_Start_Time As String = ""
        Dim X_Format_End_Time As String = ""
        If X_Date_Option = "Cashier Date" Then
            ' In a .NET custom date format, "0" is not a specifier, so "00:00" is copied
            ' literally. Any picker time is dropped and the start becomes midnight of the chosen
            ' day.
            X_Format_Start_Time = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            X_Format_End_Time = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        Else
            X_Format_Start_Time = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            ' Unlike the start, the end keeps the picker's real time of day in 12-hour form with
            ' AM/PM; for example, 14:30 becomes "02:30 PM".
            X_Format_End_Time = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If
        X_Ds = MyRep.Sale_Summary2_Bill_Statement(X_Format_Start_Time, X_Format_End_Time, X_Date_Option, False, X_SubTitle, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        Dim tFrm1 As New Frm_Report_Viewer("Sale Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_01", XX_StationID, 1)
        tFrm1.ShowDialog() : tFrm1.Dispose()
    End Sub
    ''' <summary>
    ''' This is the click handler for the check-out logs button, whatever its name suggests.
    ''' </summary>
    Private Sub Cmd_MB_Bill_Statement_with_item_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Check_OUT_Logs.Click
        Dim MyRep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' "hh:mm tt" keeps the time of day set in the pickers, so this report covers the exact
        ' range shown rather than whole days. For example, a picker at 09:05 gives "09:05 AM".
        Dim X_Format_Start_Time As String = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
        Dim X_Format_End_Time As String = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        ' An empty string goes in the location slot, so this report gets no location choice from
        ' the form, unlike the check-in report.
        X_Ds = MyRep.Check_OUT_Logs_Report(X_Format_Start_Time, X_Format_End_Time, "", True, X_Error)
        ' The three checks must stay in this order: error text first, then Nothing, then
        ' Tables(0). Reading Tables(0) on a Nothing result would throw.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        ' vbCrLf splits the viewer title over two lines. The "_Cmd_MD_Check_OUT" suffix is the key
        ' passed to the viewer alongside the station ID.
        Dim tFrm1 As New Frm_Report_Viewer("User / Employee Check OUT Logs  Fr. : " & Format(Dt_From.Value, M_Date_Format) & vbCrLf & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_Cmd_MD_Check_OUT", XX_StationID, 1)
        tFrm1.ShowDialog() : tFrm1.Dispose()
    End Sub
    Private Sub Cmd_MB_Hour_Summary_Click(sender As Object, e As EventArgs)
        Dim bFrm As New MsgBoxThinkSoft(M_MsgBox_Title, "As Of Now Under Process...!", "", True) : bFrm.ShowDialog() : bFrm.Dispose()
    End Sub
    Private Sub Cmd_MN_Item_Payment_Report_Click(sender As Object, e As EventArgs)
        Dim MyRep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Report_Type As String
        Dim X_SubTitle As String = ""
        Dim X_Loc_Code_Name As String = ""
        Dim X_Loc_Codes As Object
        X_Ds = MyRep.Sale_Summary2_Item_Payment(X_SubTitle, X_Loc_Code_Name, X_Report_Type, X_Loc_Codes, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        Dim tFrm As New Frm_Report_Viewer("Sale Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_02", XX_StationID, 1)
        tFrm.ShowDialog() : tFrm.Dispose()
    End Sub
    Private Sub Cmd_MDiscounted_Bill_Click(sender As Object, e As EventArgs)
        Dim X_Date_Option As String
        Dim X_Format_Start_Time As String = ""
        Dim X_Format_End_Time As String = ""
        '
        Dim MyArr As New ArrayList
        ' The choice is passed to the report call as the trimmed text returned by the combo form,
        ' not as an index.
        MyArr.Add("Without Items") : MyArr.Add("With Items")
        Dim tFrm As New Frm_Selection_From_Combo(Me.Name, MyArr, "")
        tFrm.ShowDialog()
        Dim X_Print_Items As String = tFrm.X_Return_Text.Trim
        tFrm.Dispose()
        Dim X_Loc_Names As String = ""
        '
        If M_Company_Data.MCB = "SERVER" Then
            Dim TFrm1 As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            TFrm1.ShowDialog() : X_Loc_Names = TFrm1.xx_ReturnString : TFrm1.Dispose()
            If X_Loc_Names.Trim = "" Then
            Else
                XX_Selected_Locations = X_Loc_Names
            End If
        End If
        '
        Dim MyRep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' The location text from this click is passed even when it is blank, while the remembered
        ' selection keeps the previous non-blank one.
        X_Ds = MyRep.Sale_Bill_Statement_Discounted_Bill(X_Format_Start_Time, X_Format_End_Time, X_Error, X_Print_Items, X_Date_Option, X_Loc_Names, False, False)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        Dim tFrm2 As New Frm_Report_Viewer("Sale Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_01", XX_StationID, 1)
        tFrm2.ShowDialog() : tFrm2.Dispose()
    End Sub
    Private Sub Cmd_Cashier_Date_And_Settled_date_Diff_Click(sender As Object, e As EventArgs)
        Dim X_Loc_Names As String = ""
        '
        If M_Company_Data.MCB = "SERVER" Then
            Dim TFrm As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            TFrm.ShowDialog() : X_Loc_Names = TFrm.xx_ReturnString : TFrm.Dispose()
            If X_Loc_Names.Trim = "" Then
            Else
                XX_Selected_Locations = X_Loc_Names
            End If
        End If
        '
        Dim MyRep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        ' Whole days are forced here through the literal "00:00" and "23:59" suffixes, so picker
        ' times have no effect on this report.
        X_Ds = MyRep.Cashier_And_Settled_Different_Date(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, X_Loc_Names, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        ' The "_08" suffix on the form name tells the viewer which report this data set belongs
        ' to.
        Dim tFrm1 As New Frm_Report_Viewer("Cashier Date And Settled Date Different Report   From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_08", XX_StationID, 1)
        tFrm1.ShowDialog() : tFrm1.Dispose()
    End Sub
    Private Sub Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY_Click(sender As Object, e As EventArgs)
        Dim MyRep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Report_Type As String
        Dim X_Loc_Codes As String
        Dim MyArr As New ArrayList
        MyArr.Add("Summary") : MyArr.Add("Invoice Wise")
        Dim tFrm As New Frm_Selection_From_Combo(Me.Name, MyArr, "")
        tFrm.ShowDialog() : X_Report_Type = tFrm.X_Return_Text.Trim : tFrm.Dispose()
        Dim X_New_Name As String = Me.Name.Trim
        Dim X_Date_Option As String = ""
        Dim X_Loc_Code As String = ""
        ' Only the exact text "Summary" takes the first branch. Any other returned text, including
        ' an empty one, takes the invoice-wise branch with the "_09B" key.
        If X_Report_Type = "Summary" Then
            X_New_Name = Me.Name.Trim & "_09A"
            X_Ds = MyRep.Sale_Summary_FOR_DUBAI_MUNIPALICITY(X_Date_Option, X_Loc_Code, "", False, X_Loc_Codes, X_Error)
        Else
            X_New_Name = Me.Name.Trim & "_09B"
            X_Ds = MyRep.Sale_Summary_FOR_DUBAI_MUNIPALICITY2(X_Date_Option, X_Loc_Code, "", False, X_Loc_Codes, X_Error)
        End If
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Table not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        ' X_New_Name was set in the branch above, so the viewer gets the key that matches the
        ' method that produced the data.
        Dim tFrm1 As New Frm_Report_Viewer("Sale Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, X_New_Name, XX_StationID, 1)
        tFrm1.ShowDialog() : tFrm1.Dispose()
    End Sub
    Private Sub Cmd_MD_Check_IN_Logs_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Check_IN_Logs.Click
        Dim MyRep As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Format_Start_Time As String = ""
        Dim X_Format_End_Time As String = ""
        Dim X_Loc_Codes As String = ""
        '
        If M_Company_Data.MCB = "SERVER" Then
            Dim tFrm As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            tFrm.ShowDialog() : X_Loc_Codes = tFrm.xx_ReturnString : tFrm.Dispose()
            ' If the picker returns blank, the stored selection is left as it was, but this click
            ' still sends the blank text in X_Loc_Codes to the report.
            If X_Loc_Codes.Trim = "" Then
            Else
                XX_Selected_Locations = X_Loc_Codes
            End If
        End If
        '
        X_Format_Start_Time = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
        X_Format_End_Time = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        ' The chosen location text goes in the third argument, which is the same slot where the
        ' check-out handler passes an empty string.
        X_Ds = MyRep.Check_IN_Logs_Report(X_Format_Start_Time, X_Format_End_Time, X_Loc_Codes, True, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        ' Only the first table is checked for rows; if it has any, the whole DataSet is handed to
        ' the viewer.
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title) : Exit Sub
        End If
        ' The title mirrors the check-out one, and the "_Cmd_MD_Check_IN" suffix keeps the two
        ' reports apart in the viewer.
        Dim tFrm1 As New Frm_Report_Viewer("User / Employee Check IN Logs  Fr. : " & Format(Dt_From.Value, M_Date_Format) & vbCrLf & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_Cmd_MD_Check_IN", XX_StationID, 1)
        tFrm1.ShowDialog() : tFrm1.Dispose()
    End Sub
End Class
