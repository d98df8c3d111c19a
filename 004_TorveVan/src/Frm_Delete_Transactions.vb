''' <summary>
''' Deletes settled transactions, each after a confirmation: those settled between two dates
''' (PrisaTroTrans.M_Proc_Delete_FROM_TO_Transactions) or the bills whose numbers are typed,
''' comma-separated (M_Proc_Delete_SELECTED_INVOICE). Both keep a backup copy of what they delete.
''' </summary>
Public Class Frm_Delete_Transactions

    ''' <summary>
    ''' M_Date_Format governs only what the pickers display; the dates handed to the deletes get
    ''' their own fixed format below.
    ''' </summary>
    Private Sub Frm_Delete_Transactions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = M_Date_Format
        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = M_Date_Format
        Main.Resize_Form(Me)
    End Sub

    ''' <summary>
    ''' Returns True only when Yes is pressed; any other way of closing the box counts as No.
    ''' </summary>
    Private Function Confirmed(ByVal X_Question As String) As Boolean
        Dim X_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Question, "YesNo", True, 0, True)
        X_Msg.ShowDialog()
        ' 1 is the Yes answer.
        Confirmed = (X_Msg.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES)
        X_Msg.Dispose()
    End Function

    Private Sub Cmd_MB_Delete_From_To_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Delete_From_To.Click
        ' Comparing dates without times lets the same day in both pickers pass.
        If Dt_From.Value.Date > Dt_To.Value.Date Then
            Dim X_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, "From date is after To date......!", "", True, 0, True)
            X_Msg.ShowDialog()
            X_Msg.Dispose()
            Exit Sub
        End If
        ' The dates go to PrisaTroTrans as dd-MMM-yyyy text, whatever format the screen shows.
        Dim X_From As String = Format(Dt_From.Value, "dd-MMM-yyyy")
        ' The end date carries 23:59, so bills settled on the last day are included.
        Dim X_To As String = Format(Dt_To.Value, "dd-MMM-yyyy 23:59")
        If Not Confirmed("Are you sure to delete settled transactions from " & X_From & " to " & X_To & "......?") Then Exit Sub
        ' The request is logged before the delete runs, so it is recorded even when nothing gets
        ' deleted.
        M_Proc_Write_Report_Click_Record("Delete Transactions from " & X_From & " to " & X_To)
        Dim Class_PrisaTro As New PrisaTro.PrisaTroTrans(True, "", "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        Show_Result(Class_PrisaTro.M_Proc_Delete_FROM_TO_Transactions(X_From, X_To))
    End Sub

    Private Sub Cmd_MB_Delete_Invoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Delete_Invoice.Click
        If Txt_Invoice_No.Text.Trim = "" Then Exit Sub
        If Not Confirmed("Are you sure to delete invoice/s : " & Txt_Invoice_No.Text.Trim & "......?") Then Exit Sub
        M_Proc_Write_Report_Click_Record("Delete Invoice/s " & Txt_Invoice_No.Text.Trim)
        Dim Class_PrisaTro As New PrisaTro.PrisaTroTrans(True, "", "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        ' The typed text is passed whole, commas included, and the box is cleared whatever the
        ' result.
        Show_Result(Class_PrisaTro.M_Proc_Delete_SELECTED_INVOICE(Txt_Invoice_No.Text.Trim))
        Txt_Invoice_No.Text = ""
    End Sub

    Private Sub Show_Result(ByVal X_Done As Boolean)
        ' Both buttons come here whatever the result; False shows the nothing-deleted text, which
        ' mentions dates even for invoice numbers.
        M_Proc_Open_Connection_Gloablly()
        Dim X_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, If(X_Done, "SuccessFully Deleted Tranactions.........!", "Sorry, nothing deleted: please check the date/s......!"), "", True, 0, True)
        X_Msg.ShowDialog()
        X_Msg.Dispose()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Hide keeps the instance, so the typed values are still there when the form is shown
        ' again.
        Me.Hide()
    End Sub
End Class
