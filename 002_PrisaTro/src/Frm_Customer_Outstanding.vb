' Lists customers whose Caller_Type is 1 in a checkable grid, then builds a pending-bill report
' for the ticked customers over a chosen date range. The constructor stores connection settings
' and pushes them into module-level globals before Load queries the database. Report generation
' reads the check column of the grid, collects the CustomerID values into a comma-separated
' string, and asks the user for detail or summary. It then gets a DataSet from Reports and shows
' it in Frm_Report_Viewer. The select-all box writes into the same check column that report
' generation reads.
Imports System.Math

Public Class Frm_Customer_Outstanding
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_DS As New DataSet
    Dim XX_DateFormat As String
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, _
        XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, XX_Action_Tag As String

    Dim XX_StationID As Int32
    ''' <summary>
    ''' Sets M_IXBEVO_SQL_DB_NAME and M_IXBEVO_SQL_SERVER_NAME and calls Write_Gloable_Variables
    ''' here, so the connection globals are in place before the Load handler runs its query.
    ''' </summary>
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String _
                   , ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Int32)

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
        M_IXBEVO_SQL_DB_NAME = X_DB_Name
        M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM
        XX_StationID = X_StationID
        Write_Gloable_Variables(X_IXBEVO_User_Name, X_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name)
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Disposing the form closes it.
        Me.Dispose()
    End Sub

 
    Private Sub Frm_Customer_Outstanding_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CallerIDNumber is aliased as CustomerID because the report handler finds that column by
        ' name through Cols.IndexOf.
        X_Str = " select FName,MName,LName,CallerID,Addl1,Addl2,Addl3,City,Country,CallerIDNumber as [CustomerID] from FI_Caller_Master where Caller_Type=1 order by FName"
        X_DS = GetDataSet(X_Str, X_Error, "", True)
        M_Proc_Fill_CheckList_Box_In_FG_GridView(X_Str, fg1_CUSTOMERS, 500)

        Dim Ft_Fg1_Upto_D_FONT As New Font("Arial", 16, FontStyle.Bold)
        M_Proc_Fg_Beautification(fg1_CUSTOMERS, True)
        fg1_CUSTOMERS.AllowSorting = False
        fg1_CUSTOMERS.Cols(3).Visible = False
        fg1_CUSTOMERS.Font = Ft_Fg1_Upto_D_FONT

 End Sub

    Private Sub Cmd_Report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Report.Click
        Dim X_From_Date, X_To_Date, X_Customer_Str As String
        Dim R As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, _
                              XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        X_From_Date = ""
        X_To_Date = ""

        ' The start date gets 00:00 and the end date gets 23:59, so every record on the last
        ' selected day falls inside the range.
        X_From_Date = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
        X_To_Date = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim

        X_Customer_Str = ""
        ' Row 0 is the header, so data starts at row 1. A row counts as ticked when column 1 reads
        ' "True" or "1", which builds a string such as "101,205,".
        For Y As Integer = 1 To fg1_CUSTOMERS.Rows.Count - 1
            If fg1_CUSTOMERS.Item(Y, 1).ToString.Trim = "True" Or fg1_CUSTOMERS.Item(Y, 1).ToString.Trim = "1" Then
                X_Customer_Str = X_Customer_Str & Convert.ToString(fg1_CUSTOMERS.Item(Y, fg1_CUSTOMERS.Cols.IndexOf("CustomerID"))).Trim & ","
            End If
        Next Y

        If X_Customer_Str.Trim <> "" Then
            ' Drops the trailing comma, so "101,205," becomes "101,205".
            X_Customer_Str = X_Customer_Str.Substring(0, X_Customer_Str.Trim.Length - 1)
        Else
            ' If no customer is ticked, the user gets a message and the handler stops before the
            ' option dialog opens.
            Dim x_Msgbox As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Select Customer........!", "", True)
            x_Msgbox.ShowDialog()
            x_Msgbox.Dispose()
            Exit Sub
        End If

        Dim X_Array_List As New ArrayList
        X_Array_List.Add("With Invoice Detail")
        X_Array_List.Add("Summary")

        Dim f_Combo As New Frm_Selection_From_Combo(Me.Name, X_Array_List, "")
        Dim X_Selected_Option As String
        f_Combo.ShowDialog()
        ' Only the exact text "With Invoice Detail" picks the detailed report. Any other return
        ' text, including an empty one, falls through to the summary branch.
        X_Selected_Option = f_Combo.X_Return_Text.ToString.Trim
        f_Combo.Dispose()


        If X_Selected_Option = "With Invoice Detail" Then
            ' The fourth argument is "No" for the invoice-detail report and "Yes" for the summary
            ' report.
            X_DS = R.Bill_Pending_For_Corporate_Customer(X_From_Date, X_To_Date, X_Customer_Str, "No", X_Error)
        Else
            X_DS = R.Bill_Pending_For_Corporate_Customer(X_From_Date, X_To_Date, X_Customer_Str, "Yes", X_Error)

        End If

       
        ' Each check here shows a message and exits without opening the viewer: first the error
        ' text, then a missing DataSet, then an empty first table.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_DS Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_DS.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        ' The title shows both dates in M_Date_Format, and the report key passed to the viewer is
        ' the form name followed by "_01".
        Dim f As New Frm_Report_Viewer("Pending Bill From : " + Format(Dt_From.Value, M_Date_Format) + " To : " + Format(Dt_To.Value, M_Date_Format), _
                                       X_DS, _
                                       Me.Name.Trim & "_01", XX_StationID, 1)
        f.ShowDialog()
        f.Dispose()


    End Sub

    Private Sub Chk_select_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_select_All.CheckedChanged
        ' Writes into the same column 1 that the report handler reads. Unticking therefore clears
        ' every row, including rows ticked one by one.
        If Chk_select_All.Checked = True Then
            For i As Int16 = 1 To fg1_CUSTOMERS.Rows.Count - 1
                fg1_CUSTOMERS.Item(i, 1) = True
            Next
        Else
            For i As Int16 = 1 To fg1_CUSTOMERS.Rows.Count - 1
                fg1_CUSTOMERS.Item(i, 1) = False
            Next
        End If
    End Sub
End Class
