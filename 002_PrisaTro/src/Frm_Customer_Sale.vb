''' <summary>
''' Lets the user pick corporate or local customers from a check grid and then build a customer sale
''' report for a date range, or a report that needs no customer selection. The constructor stores
''' the connection and session settings in fields and also pushes them into module-level variables
''' and Write_Gloable_Variables before the form is used. Changing the customer type reloads the grid
''' through Load_Customer. Each report button formats the date pickers, calls a Reports method and
''' shows the returned DataSet in Frm_Report_Viewer. X_DS is shared: a grid load fills it with
''' customer rows and each report run replaces it with report data.
''' </summary>
Public Class Frm_Customer_Sale
    ''' <summary>
    ''' SQL text assembled by the loaders before it goes to GetDataSet.
    ''' </summary>
    Dim X_Str As String = ""
    ''' <summary>
    ''' Receives error text from GetDataSet and the Reports calls; the report buttons reset it to ""
    ''' first and test it right after the call.
    ''' </summary>
    Dim X_Error As String = ""
    Dim X_DS As New DataSet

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
    ''' Set to False by Load_Customer and read only by Load_Customer_BACKUP, where it limits grid
    ''' styling to the first load.
    ''' </summary>
    Dim X_First_Time_Load As Boolean = True

    ''' <summary>
    ''' Last non-blank location choice; it is handed back to the location dialog on the next report
    ''' run so the earlier choice carries over.
    ''' </summary>
    Dim XX_Selected_Locations As String
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String _
                   , ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer)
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
        ' The module-level server and database names are overwritten here, so other code that
        ' reads them uses this form's database.
        M_IXBEVO_SQL_DB_NAME = X_DB_Name
        M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM

        XX_StationID = X_StationID
        Write_Gloable_Variables(X_IXBEVO_User_Name, X_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name)
    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        ' Disposing the form closes it without any further cleanup.
        Me.Dispose()
    End Sub

    Private Sub Frm_Customer_Sale_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cbo_Customer_Type.Items.Add("Corporate")
        Cbo_Customer_Type.Items.Add("Local")
        Cbo_Customer_Type.Text = "Corporate"

        Cbo_Date_Filter.Items.Add("CashierLoginDate")
        Cbo_Date_Filter.Items.Add("Invoice Date")
        Cbo_Date_Filter.Items.Add("Settle Date")
        ' The date-filter text is passed as is to the Reports methods and also printed in the
        ' report heading.
        Cbo_Date_Filter.Text = "CashierLoginDate"


    End Sub


    Private Sub Cmd_Report_Click(sender As Object, e As EventArgs) Handles Cmd_Report.Click
        Dim X_Reports As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_FromDate As String = ""
        Dim X_ToDate As String = ""
        Dim X_Location_Code As String = ""

        ' The location dialog appears only when the company's MCB value is "SERVER"; otherwise
        ' X_Location_Code stays "" for the report call. A blank dialog result still goes to the
        ' report as "" but leaves the remembered selection unchanged.
        If M_Company_Data.MCB = "SERVER" Then
            Dim x_location As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            x_location.ShowDialog()
            X_Location_Code = x_location.xx_ReturnString
            x_location.Dispose()
            If X_Location_Code Is Nothing Then X_Location_Code = ""
            If X_Location_Code.Trim <> "" Then
                XX_Selected_Locations = X_Location_Code
            End If
        End If


        ' The range spans whole days: the from-date at 00:00 and the to-date at 23:59, both as
        ' day-month name-year text.
        X_FromDate = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
        X_ToDate = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        Dim X_Corporate_Customers As String = ""
        ' Row 0 is the header, so data rows start at 1. The cell is tested as both "True" and "1"
        ' because the select-all box and grid editing can leave either form. If customers 12 and
        ' 40 are checked, the list becomes "12,40," and then "12,40".
        For i As Integer = 1 To fg1_CUSTOMERS.Rows.Count - 1
            If fg1_CUSTOMERS(i, 1).ToString.Trim = "True" Or fg1_CUSTOMERS(i, 1).ToString.Trim = "1" Then
                X_Corporate_Customers = X_Corporate_Customers & fg1_CUSTOMERS(i, fg1_CUSTOMERS.Cols.IndexOf("CustomerID")) & ","
            End If
        Next
        If X_Corporate_Customers.Trim <> "" Then
            ' Drops the trailing comma. Because the string is only IDs and commas, the trimmed
            ' length matches the full length.
            X_Corporate_Customers = X_Corporate_Customers.Substring(0, X_Corporate_Customers.Trim.Length - 1)
        Else
            ' With no customer checked, a message is shown and no report is requested.
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Select Customer........!", "", True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
            Exit Sub
        End If
        Dim XX_Summary_Bill As Boolean = False

        If Chk_Only_Summary.Checked Then XX_Summary_Bill = True
        X_DS = X_Reports.Bill_Sale_For_Corporate_And_Delivery_Customer(X_FromDate, X_ToDate, X_Corporate_Customers, X_Error, XX_Summary_Bill, Cbo_Date_Filter.Text.Trim, X_Location_Code)

        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_DS Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            ' Only the first table is checked for rows; an empty result gets a message instead of
            ' the viewer.
            If X_DS.Tables(0).Rows.Count = 0 Then
                MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                Dim X_Selected_Param As String = "Customer Sale Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format) & " Filter : " & Cbo_Date_Filter.Text.Trim
                ' The viewer key is the form name plus "_01", keeping this report apart from the
                ' "_05" report on the other button.
                Dim X_Frm As New Frm_Report_Viewer(X_Selected_Param, X_DS, Me.Name.Trim & "_01", XX_StationID, 1)
                X_Frm.ShowDialog()
                X_Frm.Dispose()


            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch. It clears the data source and sets the column count to zero,
    ''' then queries customers with a constant '0' Select column in front. CallerIDNumber is aliased
    ''' as CustomerID, the column name Cmd_Report looks up. Caller_Type 1 is used for "Corporate"
    ''' and 0 for any other text.
    ''' </summary>
    Private Sub Load_Customer(ByVal X_Corporate_Local As String)
        Try
            fg1_CUSTOMERS.DataSource = Nothing
            fg1_CUSTOMERS.Clear()
            Me.fg1_CUSTOMERS.Cols.Count = 0

            X_Str = " select '0' AS [Select]"
            X_Str = X_Str & ",FName"
            X_Str = X_Str & ",MName"
            X_Str = X_Str & ",LName"
            X_Str = X_Str & ",CallerID"
            X_Str = X_Str & ",Addl1"
            X_Str = X_Str & ",Addl2"
            X_Str = X_Str & ",Addl3"
            X_Str = X_Str & ",City"
            X_Str = X_Str & ",Country"
            X_Str = X_Str & ",CallerIDNumber as [CustomerID] "

            X_Str = X_Str & " from FI_Caller_Master "
            If X_Corporate_Local = "Corporate" Then
                X_Str = X_Str & " where Caller_Type=1"
            Else
                X_Str = X_Str & " where Caller_Type=0"

            End If
            X_Str = X_Str & " order by FName"


            X_DS = GetDataSet(X_Str, X_Error, "", True)
            ' Any exception from here on, including a failed query that leaves X_DS without a
            ' table, is caught and discarded. The grid is then left empty or partly styled and no
            ' message is shown.
            fg1_CUSTOMERS.DataSource = X_DS.Tables(0)
            fg1_CUSTOMERS.Cols(0).DataType = GetType(System.Boolean)
            fg1_CUSTOMERS.Cols(0).AllowEditing = True
            ' Column 0 gets a narrow editable check column. All other columns are yellow and
            ' read-only, and column 1 is widened to 500.
            For i As Int16 = 0 To fg1_CUSTOMERS.Cols.Count - 1
                If i = 0 Then
                    fg1_CUSTOMERS.Cols(i).Width = 50
                    fg1_CUSTOMERS.Cols(i).AllowEditing = True
                    fg1_CUSTOMERS.Cols(i).Caption = "Select"
                Else
                    fg1_CUSTOMERS.Cols(i).StyleDisplay.BackColor = Color.Yellow
                    fg1_CUSTOMERS.Cols(i).AllowEditing = False

                End If

                If i = 1 Then fg1_CUSTOMERS.Cols(i).Width = 500
                If fg1_CUSTOMERS.Cols(i).Name = "partycode" Then fg1_CUSTOMERS.Cols(i).Visible = False
            Next

            Dim Ft As New Font("Arial", 16, FontStyle.Bold)
            ' Shared beautification runs first; the sorting, hidden column, fonts and header
            ' colours set after it take precedence.
            M_Proc_Fg_Beautification(fg1_CUSTOMERS, True)
            fg1_CUSTOMERS.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            fg1_CUSTOMERS.Cols(3).Visible = False
            fg1_CUSTOMERS.Font = Ft
            X_First_Time_Load = False
            Dim Ft_Grid_Header As New Font("Arial", 10, FontStyle.Bold)
            fg1_CUSTOMERS.Rows(0).StyleDisplay.Font = Ft_Grid_Header
            fg1_CUSTOMERS.Rows(0).HeightDisplay = 20
            fg1_CUSTOMERS.Cols(0).StyleDisplay.BackColor = Color.Red
            fg1_CUSTOMERS.Rows(0).StyleDisplay.BackColor = Color.Black
            fg1_CUSTOMERS.Rows(0).StyleDisplay.ForeColor = Color.White

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Older loader that fills the grid through M_Proc_Fill_CheckList_Box_In_FG_GridView from the
    ''' same query, but without the Select column or ordering. Its font and column styling apply
    ''' only while X_First_Time_Load is True.
    ''' </summary>
    Private Sub Load_Customer_BACKUP(ByVal X_Corporate_Local As String)
        Try
            fg1_CUSTOMERS.DataSource = Nothing
            fg1_CUSTOMERS.Clear()
            X_Str = " select FName"
            X_Str = X_Str & ",MName"
            X_Str = X_Str & ",LName"
            X_Str = X_Str & ",CallerID"
            X_Str = X_Str & ",Addl1"
            X_Str = X_Str & ",Addl2"
            X_Str = X_Str & ",Addl3"
            X_Str = X_Str & ",City"
            X_Str = X_Str & ",Country"
            X_Str = X_Str & ",CallerIDNumber as [CustomerID] "

            X_Str = X_Str & " from FI_Caller_Master "
            If X_Corporate_Local = "Corporate" Then
                X_Str = X_Str & " where Caller_Type=1"
            Else
                X_Str = X_Str & " where Caller_Type=0"

            End If

            X_DS = GetDataSet(X_Str, X_Error, "", True)
            fg1_CUSTOMERS.DataSource = X_DS.Tables(0)

            Call M_Proc_Fill_CheckList_Box_In_FG_GridView(X_Str, fg1_CUSTOMERS, 500)
            If X_First_Time_Load = True Then
                Dim Ft As New Font("Arial", 16, FontStyle.Bold)
                M_Proc_Fg_Beautification(fg1_CUSTOMERS, True)
                fg1_CUSTOMERS.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                fg1_CUSTOMERS.Cols(3).Visible = False
                fg1_CUSTOMERS.Font = Ft
                X_First_Time_Load = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Cbo_Customer_Type_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Customer_Type.SelectedIndexChanged
        ' Each change reloads the grid, which discards any customers already checked.
        Load_Customer(Cbo_Customer_Type.Text.Trim)
    End Sub

    Private Sub Chk_Select_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Select.CheckedChanged
        ' Sets column 1 of every data row; the string write is followed by the Boolean write,
        ' which is the value left in the cell.
        For i As Integer = 1 To fg1_CUSTOMERS.Rows.Count - 1
            If Chk_Select.Checked = True Then
                fg1_CUSTOMERS(i, 1) = "1"
                fg1_CUSTOMERS(i, 1) = True
            Else
                fg1_CUSTOMERS(i, 1) = "0"
                fg1_CUSTOMERS(i, 1) = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs a sale report with the same date range and filter but no customer list and no location,
    ''' so it needs no grid selection.
    ''' </summary>
    Private Sub Cmd_Check_Delivery_Without_Customer_Click(sender As Object, e As EventArgs) Handles Cmd_Check_Delivery_Without_Customer.Click
        Dim X_Reports As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_FromDate As String = ""
        Dim X_ToDate As String = ""
        X_FromDate = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
        X_ToDate = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        X_DS = X_Reports.Bill_Sale_For_Corporate_And_Delivery_Customer_with_No_Customer_Selection(X_FromDate, X_ToDate, X_Error, Cbo_Date_Filter.Text.Trim)

        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_DS Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            If X_DS.Tables(0).Rows.Count = 0 Then
                MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                Dim X_Selected_Param As String = "Customer Sale Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format) & " Filter : " & Cbo_Date_Filter.Text.Trim
                Dim X_Frm As New Frm_Report_Viewer(X_Selected_Param, X_DS, Me.Name.Trim & "_05", XX_StationID, 1)
                X_Frm.ShowDialog()
                X_Frm.Dispose()


            End If
        End If
    End Sub
End Class
