' Handles the station master form's buttons for the SMS booking message, the web configuration
' dialogs and the weighing-scale tools. The booking-message handler rewrites the Code 5 row of
' FI_SMS_PARAMETER by deleting it and then inserting it again. Each web button shows a notice and
' then opens its settings dialog modally. The scale buttons either open a PLU test form, given the
' field positions held in M_FI_StationMaster, or bring up Frm_Rongta_Weigh_Scale, reusing an
' instance that is already open.
Partial Public Class Frm_FI_StationMaster
    Inherits System.Windows.Forms.Form

    Private Sub Cmd_Std_Message_Appoint_Booking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Std_Message_Appoint_Booking.Click
        ' Deleting first means repeated saves leave one Code 5 row instead of piling up
        ' duplicates; an insert always follows, so the row is recreated on every click.
        X_Str = "delete from FI_SMS_PARAMETER where Code=5"
        ExecuteSQL(X_Str, X_Error)

        If Txt_Std_Message_Appoint_Booking.Text.Trim <> "" Then

            X_Str = "insert into FI_SMS_PARAMETER("
            X_Str = X_Str & " Code"
            X_Str = X_Str & ",Name"
            X_Str = X_Str & ",Parameter"
            X_Str = X_Str & ",Std_Message"
            X_Str = X_Str & ") values ("
            X_Str = X_Str & " 5"
            X_Str = X_Str & ",'Message After Booking '"
            X_Str = X_Str & ",'1'"
            ' Single quotes are doubled so the typed message stays inside its SQL string literal.
            X_Str = X_Str & ",'" & Txt_Std_Message_Appoint_Booking.Text.Replace("'", "''") & "'"
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)


        Else

            ' An empty box still writes the Code 5 row, holding a single space, so the row exists
            ' either way.
            X_Str = "insert into FI_SMS_PARAMETER("
            X_Str = X_Str & " Code"
            X_Str = X_Str & ",Name"
            X_Str = X_Str & ",Parameter"
            X_Str = X_Str & ",Std_Message"
            X_Str = X_Str & ") values ("
            X_Str = X_Str & " 5"
            X_Str = X_Str & ",'Message After Booking '"
            X_Str = X_Str & ",'1'"
            X_Str = X_Str & ",' '"
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)

        End If
        ' The result is judged only by what X_Error holds after the insert.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Critical, M_MsgBox_Title)
            Exit Sub
        End If
        MsgBox("SuccessFully Saved For Booking Message........!", MsgBoxStyle.Information, M_MsgBox_Title)

    End Sub

    Private Sub Cmd_Web_Settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Web_Settings.Click

        MsgBox("Please run this option where IIS install......", MsgBoxStyle.Information, M_MsgBox_Title)
        FI_Web_App_Config.ShowDialog()

    End Sub

    Private Sub Cmd_Web_Stations_Settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Web_Stations_Settings.Click

        MsgBox("Please run this option where IIS install......", MsgBoxStyle.Information, M_MsgBox_Title)
        FI_Web_Stations_Settings.ShowDialog()


    End Sub

    Private Sub Cmd_MB_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Test.Click
        ' Each start/length pair tells the test form where the item code, amount, weight and rate
        ' sit within a PLU code.
        Dim X_Frm_Test_PLU_Item_Code As New Frm_Test_PLU_Item_Code(M_FI_StationMaster.PLU_ITEM_CD_START, M_FI_StationMaster.PLU_ITEM_CD_LENGTH, _
                                                                    M_FI_StationMaster.PLU_AMOUNT_START, M_FI_StationMaster.PLU_AMOUNT_LENGTH, _
                                                                    M_FI_StationMaster.PLU_WEIGHT_START, M_FI_StationMaster.PLU_WEIGHT_LENGTH, _
                                                                    M_FI_StationMaster.PLU_RATE_START, M_FI_StationMaster.PLU_RATE_LENGTH)
        X_Frm_Test_PLU_Item_Code.ShowDialog()
        X_Frm_Test_PLU_Item_Code.Dispose()
        ' The button is recolored once the test dialog closes, whatever happened inside it.
        Me.Cmd_MB_Test.BackColor = Color.Tomato
    End Sub

    Private Sub Cmd_MB_Rongta_Settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Rongta_Settings.Click
        Dim X_Frm_Already_Open As Boolean = False
        Dim X_Frm_Rongta_Weigh_Scale As Form = Nothing
        ' Open forms are matched by Name through late binding on Object, and Exit For keeps the
        ' first match.
        For Each x As Object In Application.OpenForms
            If x.Name = "Frm_Rongta_Weigh_Scale" Then
                X_Frm_Already_Open = True
                X_Frm_Rongta_Weigh_Scale = x
                Exit For
            End If
        Next

        If X_Frm_Already_Open = True Then
            ' An instance that is already open is shown again rather than opened a second time; a
            ' new one is shown modally and disposed when it closes.
            X_Frm_Rongta_Weigh_Scale.Show()
        Else
            Dim x_Frm_Rongta_Weigh As New Frm_Rongta_Weigh_Scale()
            x_Frm_Rongta_Weigh.ShowDialog()
            x_Frm_Rongta_Weigh.Dispose()
        End If
    End Sub
End Class
