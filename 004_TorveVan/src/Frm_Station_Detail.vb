Public Class Frm_Station_Detail

    Sub New(ByVal X_TextDetail As String)

        ' This call is required by the designer.
        Dim Sqr As String = ""
        Dim Ds As New DataSet
        Dim X_ErrStr As String = ""

        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Txt_Station_Details.Text = X_TextDetail.Trim

        ' Either flag ends the constructor early, so only the passed-in text is shown.
        If XXX_Is_Cloud_Restaurant_Sofware = True Then Exit Sub
        If M_MS_Sql_Database = False Then Exit Sub

        Sqr = "SELECT @@VERSION AS 'SQL_Server_Version'"
        Ds = GetDataSet(Sqr, X_ErrStr, "", True)

        ' The second query, for product version and edition, runs only when the first query
        ' returned a row.
        If Ds.Tables(0).Rows.Count > 0 Then
            Txt_Station_Details.Text = Txt_Station_Details.Text + vbCrLf + "SQL Version : " + Ds.Tables(0).Rows(0)(0).ToString.Trim

            Sqr = "select SERVERPROPERTY('ProductVersion') AS ProductVersion,SERVERPROPERTY('Edition') AS Edition"
            Ds = GetDataSet(Sqr, X_ErrStr, "", True)
            If Ds.Tables(0).Rows.Count > 0 Then
                ' This extra line break leaves a blank line between the SQL Version and DB Version
                ' entries.
                Txt_Station_Details.Text = Txt_Station_Details.Text + vbCrLf
                Txt_Station_Details.Text = Txt_Station_Details.Text + vbCrLf + "DB Version : " + Ds.Tables(0).Rows(0)(0).ToString.Trim + " - " + Ds.Tables(0).Rows(0)(1).ToString.Trim
            End If
        End If

        Ds.Dispose()
        Ds = Nothing

    End Sub


    Private Sub Frm_Station_Detail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub Cmd_Mb_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Mb_Exit.Click
        Call Me.Dispose()
    End Sub

    Private Sub Frm_Station_Detail_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub
End Class
