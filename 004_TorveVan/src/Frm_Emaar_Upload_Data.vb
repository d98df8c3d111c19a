' Reads the saved upload address and unit no into the fields, then fills the grid with the
' day-wise sale for today. The upload reads the sale again for the dates on screen, checks the
' address, unit no and rows, saves both settings, and posts every day in one request. The mall's
' reply or the error is shown in one message box.
Imports Newtonsoft.Json
''' <summary>
''' Sends the day-wise sale of the chosen dates to the mall's server: one JSON record per day (unit
''' no, date, bills, gross, discount and net amount) posted to the upload address. The address and
''' the unit no are this station's settings (EmaarSettings); without an address nothing is sent.
''' </summary>
Public Class Frm_Emaar_Upload_Data
    ''' <summary>
    ''' Last sale read by Fill_Data. The upload posts these rows, so it refreshes them first.
    ''' </summary>
    Dim XX_Ds As DataSet

    Private Sub Frm_Emaar_Upload_Data_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dt_From.Value = Today
        Dt_To.Value = Today
        Txt_Upload_URL.Text = GetSetting(Application.ProductName, "EmaarSettings", "URL", "")
        Txt_Unit_No.Text = GetSetting(Application.ProductName, "EmaarSettings", "UnitNo", "")
        Fill_Data()
    End Sub

    Private Sub Fill_Data()
        Dim X_Error As String = ""
        XX_Ds = Frm_VOX_Report.Day_Wise_Sale(Dt_From.Value, Dt_To.Value, X_Error)
        ' On an error the grid keeps its previous rows.
        If X_Error.Trim <> "" Then Exit Sub
        fg1.DataSource = XX_Ds.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)
        For J As Int16 = 0 To fg1.Cols.Count - 1
            fg1.Cols(J).AllowEditing = False
        Next
    End Sub

    Private Sub Cmd_MD_Fill_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Fill_Data.Click
        Fill_Data()
    End Sub

    Private Sub Cmd_MB_Upload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Upload.Click
        Dim X_Message As String = ""
        ' Reading again makes the posted rows follow the dates now on screen, even if Fill Data
        ' was not pressed after they changed.
        Fill_Data()
        If Txt_Upload_URL.Text.Trim = "" Then
            X_Message = "Please enter Upload Address........!"
        ElseIf Txt_Unit_No.Text.Trim = "" Then
            X_Message = "Please enter Unit / Lease No........!"
        ElseIf XX_Ds Is Nothing OrElse XX_Ds.Tables(0).Rows.Count = 0 Then
            X_Message = "Sorry no sale found for the given dates........!"
        Else
            ' The settings are stored before the post, so they are kept even when the upload
            ' fails.
            SaveSetting(Application.ProductName, "EmaarSettings", "URL", Txt_Upload_URL.Text.Trim)
            SaveSetting(Application.ProductName, "EmaarSettings", "UnitNo", Txt_Unit_No.Text.Trim)
            Dim X_Records As New List(Of Dictionary(Of String, Object))
            For Each X_Row As DataRow In XX_Ds.Tables(0).Rows
                ' The keys read the grid's column captions from Day_Wise_Sale, so renaming a
                ' column there breaks this. The date is sent as yyyy-MM-dd text.
                X_Records.Add(New Dictionary(Of String, Object) From {
                    {"UnitNo", Txt_Unit_No.Text.Trim}, {"SaleDate", Format(CDate(X_Row("Sale Date")), "yyyy-MM-dd")},
                    {"Bills", X_Row("Bills")}, {"GrossAmount", X_Row("Gross Amount")},
                    {"DiscountAmount", X_Row("Discount Amount")}, {"NetAmount", X_Row("Net Amount")}})
            Next
            Try
                Using X_Client As New Net.WebClient
                    X_Client.Headers(Net.HttpRequestHeader.ContentType) = "application/json"
                    ' The list is sent as one JSON array. The server's reply text is kept and
                    ' shown under the success line.
                    X_Message = X_Client.UploadString(Txt_Upload_URL.Text.Trim, "POST", JsonConvert.SerializeObject(X_Records))
                End Using
                X_Message = "Successfully uploaded sale of " & X_Records.Count & " day(s)........!" & vbCrLf & X_Message
            Catch ex As Exception
                ' A network or HTTP failure shows only the exception text.
                X_Message = ex.Message
            End Try
        End If
        Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Message, "", True, 0, True)
        X_MsgBox.ShowDialog()
        X_MsgBox.Dispose()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Close()
    End Sub

End Class
