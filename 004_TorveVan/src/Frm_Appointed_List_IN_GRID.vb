' Lets the user pick a date range and view the appointments in it as a report. On load both date
' pickers are set to today; clicking Process builds a query over FI_App_Sch bounded by those
' dates, runs it through Main.GetDataSet, and then shows an error message, a not-found message or
' Frm_Report_Viewer with the result. X_Str, X_Error and X_DS are form fields reused by each click.
Imports PrisaTro
Imports PrisaTro.Main

Public Class Frm_Appointed_List_IN_GRID
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_DS As New DataSet
    '
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'RESIZE FORM ACCORDING TO SCREEN RESOLUTION
        Resize_Form(Me)

    End Sub

    Private Sub Cmd_MD_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Exit.Click
        Dispose()
    End Sub

    Private Sub Cmd_MD_Process_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Process.Click
        'GET DATA FROM DATABASE

        X_Str = "select  "
        X_Str &= "App_ID"
        X_Str &= ",Status"
        X_Str &= ",App_DateTime"
        X_Str &= ",Cust_ID"
        ' Each name column is a correlated subquery matched on the row's cust_id, SP_ID or ITEMID.
        X_Str &= ",(SELECT FName FROM FI_Caller_Master  where CallerIDNumber = a.cust_id) as [CustomerFirstName]"
        X_Str &= ",(SELECT LName FROM FI_Caller_Master  where CallerIDNumber = a.cust_id) as [CustomerLastName]"
        X_Str &= ",ItemID"
        X_Str &= ",(select item_desc from FI_ITMMAST WHERE ITEMID = A.ITEMID) AS [ServiceName]"
        X_Str &= ",SP_ID"
        X_Str &= ",(SELECT First_name FROM   FI_Service_Provider WHERE Service_Provider_ID=A.SP_ID) AS [ServiceProvider]"
        X_Str &= ",Created_Date,Notes,ComboID,App_ID_COMBO,App_DateTime_END"
        X_Str &= ",UserID,UserName"
        X_Str &= " from FI_App_Sch a"


        X_Str &= " where App_DateTime >=#" & Format(Dt_From.Value, "dd-MMM-yyyy") & "#"
        ' Ending at 23:59 takes in the whole To day, so From = To = today covers that day from
        ' midnight on.
        X_Str &= " And  App_DateTime <=#" & Format(Dt_To.Value, "dd-MMM-yyyy") & " 23:59#"
        X_Str &= " order by App_DateTime"


        'Replace Hash # by \'/' if is Sql Database.....
        If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
        ' Any non-blank X_Error after this call is treated as failure before X_DS is read.
        X_DS = Main.GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim <> "" Then
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
        Else
            If X_DS.Tables(0).Rows.Count = 0 Then
                X_Error = "Sorry Appointment Not Found For Selected Date.......!"
                Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                MsgBox.ShowDialog()
                MsgBox.Dispose()
            Else
                ' The form name and station ID are passed along with the data set.
                Dim frm As New PrisaTro.Frm_Report_Viewer("Appointment List", X_DS, Me.Name.ToString.Trim, M_FI_StationMaster.StationID, 1)
                frm.ShowDialog()
                frm.Dispose()
            End If

        End If
    End Sub

    Private Sub Frm_Appointed_List_IN_GRID_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dt_From.Value = Now()
        Dt_To.Value = Now()
    End Sub
End Class
