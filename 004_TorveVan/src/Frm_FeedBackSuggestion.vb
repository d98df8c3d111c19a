''' <summary>
''' Collects a customer complaint from the form's text boxes, checks the required fields in a fixed
''' order, and emails the complaint through M_Proc_Email_CHECK_SMPT_ADDRESS using fixed SMTP
''' settings. Validation stops at the first failing field, shows a MsgBoxThinkSoft dialog and moves
''' focus to that field. When the send call returns True, the fields are cleared and the success is
''' logged through Logevent. Otherwise the returned error text is shown and logged, and the input is
''' kept. Loading the form only calls Resize_Form.
''' </summary>
Public Class Frm_FeedBackSuggestion

    Private Sub Cmd_Mb_Button_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Mb_Button_Exit.Click
        ' Disposing closes the form, and any text the user entered is discarded.
        MyBase.Dispose()
    End Sub

    Private Sub Cmd_Mb_Button_Send_Email_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Mb_Button_Send_Email.Click

        Dim M_To_Email_ID, S_Password, M_From_Email_ID, M_User_Email_ID, M_Copy_To, M_Host, M_Port As String
        Dim M_EnableSsl As Boolean
        Dim M_Subject, M_Message, M_Errormsg As String

        ' Checks run in screen order, and Trim makes whitespace-only input count as empty. Dealer
        ' name is the only field that is not required.
        If RTxt_Company_Details.Text.Trim = "" Then
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Provide your company detail.......!", "", True, 0, True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
            RTxt_Company_Details.Focus()
            Exit Sub
        End If
        If RTxt_Mobile_No.Text.Trim = "" Then
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Provide your Mobile Number.......!", "", True, 0, True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
            RTxt_Mobile_No.Focus()
            Exit Sub
        End If
        If RTxt_Complaint.Text.Trim = "" Then
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Write Complaint.......!", "", True, 0, True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
            RTxt_Complaint.Focus()
            Exit Sub
        End If
        ' The email check runs last, so an invalid address is reported only after the three other
        ' required fields are filled.
        If Not ValidEmail(RTxt_EmailID.Text.Trim) Then
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Wrong Email ID.......!", "", True, 0, True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
            RTxt_EmailID.Focus()
            Exit Sub
        End If

        M_To_Email_ID = "support@company.example"
        S_Password = "<SMTP_PASSWORD>"
        M_From_Email_ID = "support@company.example"
        ' The customer's address is passed as its own argument and is not the recipient.
        M_User_Email_ID = RTxt_EmailID.Text.Trim
        M_Copy_To = ""
        M_Host = "mail.emirates.net.ae"
        M_Port = "587"
        M_EnableSsl = True
        M_Subject = "Complaint From Customer"

        ' Each field goes on its own line, joined by vbCrLf. Dealer Name is included even when it
        ' is blank, giving the line "Dealer Name : ".
        M_Message = ""
        M_Message = "Company Details : " & RTxt_Company_Details.Text.Trim
        M_Message = M_Message & vbCrLf & "Dealer Name : " & RTxt_Dealer.Text.Trim
        M_Message = M_Message & vbCrLf & "Mobile No : " & RTxt_Mobile_No.Text.Trim
        M_Message = M_Message & vbCrLf & "Email ID : " & RTxt_EmailID.Text.Trim
        M_Message = M_Message & vbCrLf & "Complaint : " & RTxt_Complaint.Text.Trim
        ' Starts empty, so the failure branch shows only text set by the send call.
        M_Errormsg = ""
        ' Success is judged only by the Boolean result of the send call.
        If M_Proc_Email_CHECK_SMPT_ADDRESS(M_Host, S_Password, M_To_Email_ID, M_From_Email_ID, M_Port, M_EnableSsl, M_User_Email_ID.Trim, M_Copy_To.Trim, M_Subject.Trim, M_Message.Trim, "", M_Errormsg) Then
            RTxt_Company_Details.Text = ""
            RTxt_Complaint.Text = ""
            RTxt_Dealer.Text = ""
            RTxt_Mobile_No.Text = ""
            RTxt_EmailID.Text = ""
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "SuccessFully Sent Email.......", "", True, 0, True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
            Logevent("Successfully sent Email FOR COMPLAINT")
        Else
            Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, M_Errormsg, "", True, 0, True)
            MsgBox.ShowDialog()
            MsgBox.Dispose()
            Logevent("Error Create While sending the COMPLAINT email : " & M_Errormsg)
        End If

    End Sub

    Private Sub Frm_FeedBackSuggestion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Resize_Form(Me)
    End Sub
End Class
