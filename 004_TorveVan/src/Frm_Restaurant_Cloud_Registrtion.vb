''' <summary>
''' Registers this installation for the restaurant cloud by the e-mail ID that the cloud server holds
''' a subscription for (cust_rec_Restaurant_Cloud on the EVVOTIA report database). IsRegistered is set
''' and the ID kept (RestaurantCloudSettings, EmailID) only when the server has a row for that ID
''' whose subscription is not over. Opened with an e-mail ID, the form shows that registration.
''' </summary>
Public Class Frm_Restaurant_Cloud_Registrtion
    Public IsRegistered As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal X_Email_ID As String)
        InitializeComponent()
        Txt_Email_ID.Text = X_Email_ID
        Txt_Email_ID.ReadOnly = True
        Cmd_MB_Register.Visible = False
    End Sub

    Private Sub Frm_Restaurant_Cloud_Registrtion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Txt_Email_ID.ReadOnly = True Then Get_Cloud_Record(Txt_Email_ID.Text.Trim)
    End Sub

    ''' <summary>
    ''' The cloud record of X_Email_ID, shown in the detail boxes; Nothing (boxes empty) when the
    ''' server has none or cannot be read, the error shown.
    ''' </summary>
    Private Function Get_Cloud_Record(ByVal X_Email_ID As String) As DataRow
        Dim X_Ds As New DataSet
        Dim X_Error As String = ""
        For Each X_Text As TextBox In New TextBox() {Txt_From_Dt, Txt_To_Dt, Txt_DB_Server, Txt_DB_Name}
            X_Text.Text = ""
        Next
        M_Proc_Open_Connection_EVVOTIA()
        Try
            Dim X_Command As New SqlClient.SqlCommand("select from_dt,to_dt,dbserver,dbname from cust_rec_Restaurant_Cloud where login_id=@login_id", gSQLCnn_EVVOTIA)
            X_Command.Parameters.AddWithValue("@login_id", X_Email_ID)
            Using X_Adapter As New SqlClient.SqlDataAdapter(X_Command)
                X_Adapter.Fill(X_Ds)
            End Using
        Catch ex As Exception
            X_Error = ex.Message
        End Try
        M_Proc_Close_Connection_EVVOTIA()
        If X_Error = "" AndAlso X_Ds.Tables(0).Rows.Count = 0 Then X_Error = "Sorry Email ID : " & X_Email_ID & " not registered at cloud server........!"
        If X_Error <> "" Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
            Return Nothing
        End If
        Dim X_Row As DataRow = X_Ds.Tables(0).Rows(0)
        Txt_From_Dt.Text = Format(X_Row("from_dt"), "dd-MMM-yyyy")
        Txt_To_Dt.Text = Format(X_Row("to_dt"), "dd-MMM-yyyy")
        Txt_DB_Server.Text = X_Row("dbserver").ToString.Trim
        Txt_DB_Name.Text = X_Row("dbname").ToString.Trim
        Return X_Row
    End Function

    Private Sub Cmd_MB_Register_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Register.Click
        If Txt_Email_ID.Text.Trim = "" Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Please enter registered Email ID........!", "", True, 0, True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
            Exit Sub
        End If
        Dim X_Row As DataRow = Get_Cloud_Record(Txt_Email_ID.Text.Trim)
        If X_Row Is Nothing Then Exit Sub
        ' Only the date counts, so the subscription is still valid on its to_dt day itself.
        If CDate(X_Row("to_dt")).Date < Today Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry your subscription is over........!", "", True, 0, True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
            Exit Sub
        End If
        SaveSetting(Application.ProductName, "RestaurantCloudSettings", "EmailID", Txt_Email_ID.Text.Trim)
        IsRegistered = True
        Me.Close()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Close()
    End Sub

End Class
