Imports System.Drawing.Printing
Partial Public Class Frm_Location_Information
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the non-blank company header lines, invoice layout first, then receipt. Each line
    ''' starts with a line break, so any non-empty result begins with vbCrLf. Returns "" when no
    ''' line has text.
    ''' </summary>
    Private Function Make_String() As String
        Dim X_Str As String = ""
        Dim l_Ds1 As DataSet
        Dim L_Sql As String
        Dim L_ErrStr As String
        L_Sql = ""
        L_ErrStr = ""

        l_Ds1 = New DataSet

        L_Sql = "select F_NAME,F_TEXT from FI_BILL_FORMAT_DESIGN WHERE F_NAME IN ('TXT_CO_LINE1','TXT_CO_LINE2','TXT_CO_LINE3','TXT_CO_LINE4','TXT_CO_LINE5')"
        ' Sorting by F_NAME keeps TXT_CO_LINE1 to TXT_CO_LINE5 in order.
        L_Sql = L_Sql & " ORDER BY F_NAME"
        l_Ds1 = GetDataSet(L_Sql, L_ErrStr, "", True)

        If l_Ds1.Tables(0).Rows.Count > 0 Then
            For I As Integer = 0 To l_Ds1.Tables(0).Rows.Count - 1
                If IsDBNull(l_Ds1.Tables(0).Rows(I)("F_TEXT")) = False Then
                    If l_Ds1.Tables(0).Rows(I)("F_TEXT").ToString.Trim <> "" Then
                        ' Example: "Invoice TXT_CO_LINE2  :  Main Road". Rows whose F_TEXT is null
                        ' or whitespace are skipped.
                        X_Str = X_Str & vbCrLf & "Invoice " & l_Ds1.Tables(0).Rows(I)("F_NAME").ToString.Trim & "  :  " & l_Ds1.Tables(0).Rows(I)("F_TEXT").ToString.Trim
                    End If
                End If
            Next
        End If


        L_Sql = "select F_NAME,F_TEXT from FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME IN ('TXT_CO_LINE1','TXT_CO_LINE2','TXT_CO_LINE3','TXT_CO_LINE4','TXT_CO_LINE5')"
        L_Sql = L_Sql & " ORDER BY F_NAME"
        l_Ds1 = GetDataSet(L_Sql, L_ErrStr, "", True)

        If l_Ds1.Tables(0).Rows.Count > 0 Then
            For I As Integer = 0 To l_Ds1.Tables(0).Rows.Count - 1
                If IsDBNull(l_Ds1.Tables(0).Rows(I)("F_TEXT")) = False Then
                    If l_Ds1.Tables(0).Rows(I)("F_TEXT").ToString.Trim <> "" Then
                        X_Str = X_Str & vbCrLf & "Receipt " & l_Ds1.Tables(0).Rows(I)("F_NAME").ToString.Trim & "  :  " & l_Ds1.Tables(0).Rows(I)("F_TEXT").ToString.Trim
                    End If
                End If
            Next
        End If

        l_Ds1.Dispose()

        Return X_Str

    End Function
    Private Sub SendAutoEmailForOTP_Selvivio_veldenor(ByVal X_OTP As String, ByVal X_POP_Message_Required As Boolean)
        'Only for the fixed OTP sender account, includes html body
        Dim L_Str As String

        Dim x_Msg As String
        Dim x_Title As String
        Dim x_SentFrom As String
        Dim X_Str_MailBody As String
        Dim X_Str_HTMLBody As String
        Dim X_SmtpServer As String
        Dim X_Port_No As String
        Dim X_SSL_needs As Boolean
        Dim X_Send_CC_EmailsAddress As String


        x_SentFrom = "otp.sender@company.example"
        L_Str = "<SMTP_PASSWORD>"
        X_Send_CC_EmailsAddress = "otp.copy@partner.example"

        x_Title = ""
        x_Msg = ""

        X_SmtpServer = "mail.company.example"
        X_Port_No = "587"
        X_SSL_needs = False
        X_Str_MailBody = ""
        X_Str_HTMLBody = ""

        X_Str_MailBody = "OTP : " & X_OTP
        ' Make_String's leading break leaves a blank line between the OTP and the header lines.
        X_Str_MailBody = X_Str_MailBody & vbCrLf & Make_String()

        ' The HTML body carries only the OTP, not the header lines.
        X_Str_HTMLBody = "OTP : " & X_OTP


        If X_Str_MailBody.Trim = "" Then Exit Sub

        Dim l_Err_Str As String
        l_Err_Str = ""

        If M_Proc_Email_CHECK_SMPT_ADDRESS(X_SmtpServer, L_Str, x_SentFrom, X_Send_CC_EmailsAddress, X_Port_No, X_SSL_needs, _
                                           x_Title.Trim, x_Msg.Trim, X_Str_HTMLBody.Trim, X_Str_MailBody.Trim, "", l_Err_Str) = True Then
            ' When X_POP_Message_Required is False, neither success nor l_Err_Str is shown.
            If X_POP_Message_Required Then
                With New MsgBoxThinkSoft(M_MsgBox_Title, "SuccessFully Sent Email.......", "", True)
                    .ShowDialog()
                    .Dispose()
                End With
            End If
        Else
            If X_POP_Message_Required Then
                With New MsgBoxThinkSoft(M_MsgBox_Title, l_Err_Str, "", True)
                    .ShowDialog()
                    .Dispose()
                End With
            End If
        End If

    End Sub
    Private Sub Cmd_Save_Credit_Card_And_Approv_Code_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Save_Credit_Card_And_Approv_Code.Click
        Dim X_SQLString As String = ""
        Dim ErrorMessage As String = ""

        ' There is no WHERE clause, so both values are written to every row of FI_Company_MASTER.
        X_SQLString = "update FI_Company_MASTER set "
        ' Doubling single quotes keeps combo text containing a quote inside the SQL literal.
        X_SQLString = X_SQLString & " Credit_Card_Detail_Required='" & Cbo_Credit_Card_Detail_Required.Text.Replace("'", "''") & "'"
        X_SQLString = X_SQLString & ",Credit_Card_Approve_Code_Required='" & Cbo_Credit_Card_Approve_Code_Required.Text.Replace("'", "''") & "'"
        ExecuteSQL(X_SQLString, ErrorMessage)

        ' Success is judged only by ExecuteSQL leaving ErrorMessage blank.
        If ErrorMessage.Trim <> "" Then
            MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, M_MsgBox_Heading)
        Else
            MsgBox("SuccessFully Saved...", MsgBoxStyle.Information, M_MsgBox_Heading)
        End If
    End Sub

    Private Sub X_Proc_Last_Activated_Object(ByVal sender As Object, ByVal e As System.EventArgs)
        X_Last_Activated_Object = sender
    End Sub

    ''' <summary>
    ''' The button keeps the colour picked for it while the pointer moves over it.
    ''' </summary>
    Private Sub X_Cmd_Mb_Button_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sender.BaseColor = X_Button_Color
    End Sub

    Private Sub DT_Shop_Open_Time_ValueChanged(sender As Object, e As EventArgs) Handles DT_Shop_Open_Time.ValueChanged, DT_Shop_Close_Time.ValueChanged
        Calc_Hour_Time()
    End Sub

    ''' <summary>
    ''' Shows how long the shop is open; a close time at or before the open time runs into the
    ''' next day.
    ''' </summary>
    Private Sub Calc_Hour_Time()
        Dim X_Open_Span As TimeSpan = DT_Shop_Close_Time.Value.TimeOfDay - DT_Shop_Open_Time.Value.TimeOfDay
        If X_Open_Span.Ticks <= 0 Then X_Open_Span = X_Open_Span.Add(TimeSpan.FromDays(1))
        TextBox1.Text = Format(Int(X_Open_Span.TotalHours), "00") & ":" & Format(X_Open_Span.Minutes, "00") & " Hours"
    End Sub

End Class
