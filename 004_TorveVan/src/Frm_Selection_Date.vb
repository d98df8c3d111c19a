' A dialog that either returns a From/To date range to its caller or reprints the last settled
' invoice and logs that reprint. Process only hides the form. The Exit and reprint buttons set
' XX_Return_Message to "Exit" and dispose the form. The parameterless constructor hides both of
' those buttons, leaving only the date choice.
Imports System.Windows.Forms

Public Class Frm_Selection_Date
    Private XX_Pass_User_ID As Int16
    Public XX_Return_Message As String = ""

    Private X_For_Date_ISOnly As Boolean = False
    Public Sub New(ByVal X_Called_Form_Name As String, ByVal X_Pass_User_ID As Int16)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        XX_Pass_User_ID = X_Pass_User_ID
    End Sub
    ''' <summary>
    ''' XX_Pass_User_ID stays 0 here, so the user-name lookup is never set up for this form.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        X_For_Date_ISOnly = True
        Cmd_MB_Exit.Visible = False
        Cmd_MB_Print_Last_Settled_Invoice.Visible = False
    End Sub

    Private Sub Cmd_Process_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Process.Click
        ' Hiding keeps the form alive, so Dt_From and Dt_To can still be read after the dialog
        ' returns.
        Me.Hide()
    End Sub

    Private Sub Frm_Selection_Date_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dt_From.Value = Now
        Dt_To.Value = Now
    End Sub

    Private Sub Cmd_MB_Print_Last_Settled_Invoice_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Print_Last_Settled_Invoice.Click
        Dim X_SQLS As String = ""
        Dim X_Error_Message As String = ""
        Dim X_DataSet As New DataSet
        ' Zero is treated as no invoice settled yet.
        If MM_Last_Settled_Invoice_No = 0 Then
            MsgBox("Sorry there is no last settled invoice found.......", MsgBoxStyle.Information, M_MsgBox_Title)
        Else
            M_Proc_Print_Receipt(CStr(MM_Last_Settled_Invoice_No))
            Dim XX_UserName As String = ""
            X_SQLS = "SELECT FIRST_NAME FROM FI_USERMAST WHERE USER_ID = " & XX_Pass_User_ID
            X_DataSet = GetDataSet(X_SQLS, X_Error_Message, "", True)
            ' If the query fails or finds no user, the reprint is logged with an empty user name.
            If X_Error_Message.Trim = "" Then
                If X_DataSet.Tables(0).Rows.Count > 0 Then
                    XX_UserName = X_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim
                End If
            End If

            Dim PP_Printer_Name As String = M_FI_StationMaster.ReceiptPrinterName.Trim

            If PP_Printer_Name.Trim = "" Then
                ' A blank printer name is stored as a non-breaking space instead of an empty
                ' string.
                PP_Printer_Name = ChrW(160)
            End If
            X_SQLS = "INSERT INTO RECEIPT_REPRINT_RECORDS (BILL_NO,PRINTER_NAME,COMP_NAME,USER_NAME,DATE_AND_TIME) VALUES("
            ' Doubling single quotes keeps names with apostrophes from breaking the SQL literal.
            ' The time uses a 12-hour clock with AM/PM.
            X_SQLS = X_SQLS & MM_Last_Settled_Invoice_No & ",'" & PP_Printer_Name.Replace("'", "''") & "','" & My.Computer.Name.Trim.Replace("'", "''") & "','" & XX_UserName.Trim.Replace("'", "''") & "','" & Format(Now(), "dd-MMM-yyyy hh:mm:ss tt") & "')"
            ExecuteSQL(X_SQLS, X_Error_Message)
            If X_Error_Message.Trim <> "" Then
                Dim MyP As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
                MyP.ShowDialog()
                MyP.Dispose()
            End If
            ' "Exit" marks that the dialog closed without returning a date range.
            XX_Return_Message = "Exit"
            Me.Dispose()
        End If
    End Sub


    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        XX_Return_Message = "Exit"
        Me.Dispose()
    End Sub
End Class
