' Lets the user set the company's Gmail address together with its client ID, client secret and
' refresh token. The address is stored locally, and the credentials go to a second database
' reached through the _EVVOTIA helpers. On load, an address already held in M_Company_Data is used
' to fetch the stored credentials and validity dates into the form. Save validates the fields and
' asks for confirmation. It then updates the local company table and M_Company_Data, opens the
' second connection, looks the address up, and either updates the matching row or inserts a new
' one before closing that connection.
Imports TorveVan.Main
Imports TorveVan.General_Variables
Public Class Frm_Update_Gmail_ID_At_Evvotia

    Private Sub Cmd_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_Exit.Click
        ' Disposing the form closes it, and anything typed but not saved is discarded.
        Dispose()
    End Sub

    Private Sub Cmd_Save_Click(sender As Object, e As EventArgs) Handles Cmd_Save.Click
        Dim M_SQL_Quer As String = ""
        Dim M_Error_Msg As String = ""
        Dim DsTemp As New DataSet
        ' The checks run in order and stop at the first failure, moving focus to that box. Each
        ' value is trimmed first, so a box holding only spaces counts as empty.
        If Txt_Gmail_Id.Text.Trim = "" Then
            MsgBox("Please Enter Gmail ID............!", MsgBoxStyle.Information, M_MsgBox_Title)
            Txt_Gmail_Id.Focus()
            Exit Sub
        ElseIf ISEmailAddress(Txt_Gmail_Id.Text.Trim) = False Then
            MsgBox("Sorry Wrong Email format............!", MsgBoxStyle.Information, M_MsgBox_Title)
            Txt_Gmail_Id.Focus()
            Exit Sub
        ElseIf Txt_Client_ID.Text.Trim = "" Then
            MsgBox("Please Enter Client ID............!", MsgBoxStyle.Information, M_MsgBox_Title)
            Txt_Client_ID.Focus()
            Exit Sub
        ElseIf Txt_Client_Secret.Text.Trim = "" Then
            MsgBox("Please Enter Client Secret............!", MsgBoxStyle.Information, M_MsgBox_Title)
            Txt_Client_Secret.Focus()
            Exit Sub
        ElseIf Txt_Refresh_Token.Text.Trim = "" Then
            MsgBox("Please Refresh Token............!", MsgBoxStyle.Information, M_MsgBox_Title)
            Txt_Refresh_Token.Focus()
            Exit Sub
        End If

        Dim FRM As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to update....?", "YesNo", False, 0, True)
        FRM.ShowDialog()
        ' Only a Yes answer continues; any other answer cancels before anything is written.
        If FRM.X_Return_Value <> MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
            FRM.Dispose()
            Exit Sub
        Else
            FRM.Dispose()
        End If

        Dim M_Current_Dt As DateTime = DateAndTime.Now
        Dim M_Current_Next_Dt As DateTime = DateAndTime.Now

        ' Doubling each single quote keeps the value inside the SQL string literal, so a'b is sent
        ' as 'a''b'. If this local update reports an error, the method stops before the second
        ' database is touched.
        M_SQL_Quer = "update FI_Company_MASTER set Gmail_Id='" & Me.Txt_Gmail_Id.Text.Trim.Replace("'", "''") & "'"

        ExecuteSQL(M_SQL_Quer, M_Error_Msg)
        If M_Error_Msg.Trim <> "" Then
            MsgBox(M_Error_Msg, vbExclamation, M_MsgBox_Title)
            Exit Sub
        End If
        ' Updating the shared company record here makes the lookup and the update below use the
        ' newly entered address.
        M_Company_Data.Gmail_ID = Me.Txt_Gmail_Id.Text.Trim

        Call M_Proc_Open_Connection_EVVOTIA()
        ' The central row is looked up by the address held in M_Company_Data, which now matches
        ' the text box.
        M_SQL_Quer = "select valid_From_dt,Valid_To_Dt from Gmail_Link_To_Pos_Rest where Gmail_Id='" & M_Company_Data.Gmail_ID.Replace("'", "''") & "'"

        DsTemp = GetDataSet_EVVOTIA(M_SQL_Quer, M_Error_Msg, "", True)
        ' If the lookup fails, nothing is written centrally and the error is shown, and the
        ' connection is still closed below.
        If M_Error_Msg.Trim = "" Then
            ' When a row exists, it keeps its validity dates and only its three credentials are
            ' replaced. When there is no row, a new one is inserted that also records the company
            ' name and a validity window.
            If DsTemp.Tables(0).Rows.Count > 0 Then
                M_SQL_Quer = "update Gmail_Link_To_Pos_Rest set"
                M_SQL_Quer = M_SQL_Quer & " client_id ='" & Txt_Client_ID.Text.Trim.Replace("'", "''") & "'"
                M_SQL_Quer = M_SQL_Quer & ",client_secret='" & Txt_Client_Secret.Text.Trim.Replace("'", "''") & "'"
                M_SQL_Quer = M_SQL_Quer & ",refresh_token='" & Txt_Refresh_Token.Text.Trim.Replace("'", "''") & "'"
                M_SQL_Quer = M_SQL_Quer & " where Gmail_Id ='" & M_Company_Data.Gmail_ID.Trim.Replace("'", "''") & "'"

                ExecuteSQL_EVVOTIA(M_SQL_Quer, M_Error_Msg)
                If M_Error_Msg.Trim <> "" Then
                    MsgBox(M_Error_Msg, vbExclamation, M_MsgBox_Title)
                Else
                    MsgBox("Updated Sucessfully", MsgBoxStyle.Information, M_MsgBox_Title)
                End If
            Else
                M_SQL_Quer = "insert into Gmail_Link_To_Pos_Rest("
                M_SQL_Quer = M_SQL_Quer & " Gmail_Id"
                M_SQL_Quer = M_SQL_Quer & ",Company_Name"
                M_SQL_Quer = M_SQL_Quer & ",valid_From_dt"
                M_SQL_Quer = M_SQL_Quer & ",Valid_To_Dt"
                M_SQL_Quer = M_SQL_Quer & ",client_id"
                M_SQL_Quer = M_SQL_Quer & ",client_secret"
                M_SQL_Quer = M_SQL_Quer & ",refresh_token"
                M_SQL_Quer = M_SQL_Quer & ") values ("
                M_SQL_Quer = M_SQL_Quer & "'" & Txt_Gmail_Id.Text.Trim.Replace("'", "''") & "'"
                M_SQL_Quer = M_SQL_Quer & ",'" & M_Company_Data.Name.Trim.Replace("'", "''") & "'"
                ' The window runs from the current day to five days later, and both dates are
                ' written as dd-MMM-yyyy text.
                M_SQL_Quer = M_SQL_Quer & ",'" & Format(Now, "dd-MMM-yyyy") & "'"
                M_SQL_Quer = M_SQL_Quer & ",'" & Format(Now.AddDays(5), "dd-MMM-yyyy") & "'"
                M_SQL_Quer = M_SQL_Quer & ",'" & Txt_Client_ID.Text.Trim.Replace("'", "''") & "'"
                M_SQL_Quer = M_SQL_Quer & ",'" & Txt_Client_Secret.Text.Trim.Replace("'", "''") & "'"
                M_SQL_Quer = M_SQL_Quer & ",'" & Txt_Refresh_Token.Text.Trim.Replace("'", "''") & "'"
                M_SQL_Quer = M_SQL_Quer & ")"

                ExecuteSQL_EVVOTIA(M_SQL_Quer, M_Error_Msg)
                If M_Error_Msg.Trim <> "" Then
                    MsgBox(M_Error_Msg, vbExclamation, M_MsgBox_Title)
                Else
                    MsgBox("Updated Sucessfully", MsgBoxStyle.Information, M_MsgBox_Title)
                End If
            End If
        Else
            MsgBox(M_Error_Msg, vbExclamation, M_MsgBox_Title)
        End If
        ' This line is reached on every path after the connection was opened, because none of the
        ' error branches above exits early.
        M_Proc_Close_Connection_EVVOTIA()
    End Sub

    ''' <summary>
    ''' The fields are filled only when M_Company_Data already holds an address and
    ''' Get_Gmail_ID_Credentials returns True. A False result clears the validity label, and with no
    ''' stored address the form opens blank.
    ''' </summary>
    Private Sub Frm_Update_Gmail_ID_At_Evvotia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim M_SQL_Quer As String = ""
        Dim M_Error_Mgg As String = ""
        Dim M_Client_ID As String
        Dim M_Client_Secret As String
        Dim M_Refresh_Token As String
        Dim M_Valid_From_DT As DateTime
        Dim M_Valid_To_DT As DateTime
        Dim M_Return As Boolean = False
        If M_Company_Data.Gmail_ID.Trim <> "" Then
            M_Client_ID = ""
            M_Client_Secret = ""
            M_Refresh_Token = ""
            M_Return = Get_Gmail_ID_Credentials(M_Company_Data.Gmail_ID, M_Client_ID, M_Client_Secret, M_Refresh_Token, M_Valid_From_DT, M_Valid_To_DT, M_Error_Mgg)
            If M_Return = True Then
                Txt_Gmail_Id.Text = M_Company_Data.Gmail_ID
                Txt_Client_ID.Text = M_Client_ID
                Txt_Client_Secret.Text = M_Client_Secret
                Txt_Refresh_Token.Text = M_Refresh_Token
                ' Both validity dates returned by the lookup are shown on one label in dd-MMM-yyyy
                ' format.
                Dim M_Validity As String = "Valid Dt. From : " & Format(M_Valid_From_DT, "dd-MMM-yyyy") & "  To : " & Format(M_Valid_To_DT, "dd-MMM-yyyy")
                Lbl_Validity.Text = M_Validity
            Else
                Lbl_Validity.Text = ""
            End If
        End If
        ' Resizing runs in every case, after any fields have been filled.
        Call Resize_Form(Me)
    End Sub

    Private Sub Cmd_Show_Procedure_Click(sender As Object, e As EventArgs) Handles Cmd_Show_Procedure.Click
        ' The procedures dialog is shown modally and disposed once it closes.
        Dim FRM As New Frm_Gmail_Sync_Procedures
        FRM.ShowDialog()
        FRM.Dispose()
    End Sub
End Class
