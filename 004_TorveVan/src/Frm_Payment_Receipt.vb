''' <summary>
''' The main screen's Payment/Receipt (mode 105): the checked-in cashier pays out or takes in cash
''' other than sales. One row is saved into FI_PAY_REC_OTHERS through
''' M_Proc_Save_FI_PAY_REC_OTHERS (a payment stored negative), its voucher is printed on the
''' receipt printer (Print_FI_PAY_REC_OTHERS_VOUCHER) and the form closes.
''' </summary>
Public Class Frm_Payment_Receipt
    ''' <summary>
    ''' The text box the on-screen keyboard writes into. It starts at Txt_Pay_To and follows focus
    ''' between Txt_Pay_To and Txt_Pay_Notes only.
    ''' </summary>
    Dim X_Last_Activated_Object As Object

    Private Sub Frm_Payment_Receipt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X_Error As String = ""
        Cbo_Mode.Items.AddRange(New String() {"Payment", "Receipt"})
        Cbo_Mode.SelectedIndex = 0
        ' Only methods whose Active_InActive is empty or not "0" are offered, sorted by Order_By
        ' and then Code.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select Code,Name from FI_Payment_Method_Master where Active_InActive is null or Active_InActive<>? order by Order_By,Code", X_Error, "0")
        If X_Ds IsNot Nothing Then
            Cbo_Payment_Method.DisplayMember = "Name"
            Cbo_Payment_Method.ValueMember = "Code"
            Cbo_Payment_Method.DataSource = X_Ds.Tables(0)
        End If
        X_Last_Activated_Object = Txt_Pay_To
        ' The amount box is not tracked, so the keyboard never writes into it; the amount takes
        ' the keypad instead.
        AddHandler Txt_Pay_To.GotFocus, AddressOf X_Proc_Last_Activated_Object
        AddHandler Txt_Pay_Notes.GotFocus, AddressOf X_Proc_Last_Activated_Object
        Resize_Form(Me)
    End Sub

    Private Sub X_Proc_Last_Activated_Object(ByVal sender As Object, ByVal e As EventArgs)
        X_Last_Activated_Object = sender
    End Sub

    ''' <summary>
    ''' The amount is taken on the keypad.
    ''' </summary>
    Private Sub Txt_Amount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Amount.Click
        ' The keypad opens at the current amount, or empty when that is 0 or not a number. Its
        ' caption follows the chosen mode.
        Dim F_Amount As New Frm_Multi_Qty("Please Enter " & Cbo_Mode.Text & " Amount", Val(Txt_Amount.Text), False)
        F_Amount.ShowDialog()
        ' Exit on the keypad empties TextBox1, so cancelling, like entering nothing, keeps the
        ' amount as it was.
        If F_Amount.TextBox1.Text.Trim <> "" Then Txt_Amount.Text = F_Amount.TextBox1.Text.Trim
        F_Amount.Dispose()
    End Sub

    ''' <summary>
    ''' The on-screen keyboard for the last text box used, titled by its Tag; an empty answer
    ''' leaves the box as it was.
    ''' </summary>
    Private Sub Cmd_MB_Key_Board_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Key_Board.Click
        M_Frm_Key_Board_INPUT.Text = X_Last_Activated_Object.Tag & ""
        M_Frm_Key_Board_INPUT.Txt_input.Multiline = False
        M_Frm_Key_Board_INPUT.Txt_input.Text = X_Last_Activated_Object.Text.Trim
        M_Frm_Key_Board_INPUT.ShowDialog()
        If M_Frm_Key_Board_INPUT.Txt_input.Text.Trim <> "" Then X_Last_Activated_Object.Text = M_Frm_Key_Board_INPUT.Txt_input.Text.Trim
        ' The keyboard form is shared, so its text is cleared to keep it from showing in the next
        ' box it is opened for.
        M_Frm_Key_Board_INPUT.Txt_input.Text = ""
    End Sub

    Private Sub Cmd_MB_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Save.Click
        ' Val gives 0 for an empty or non-numeric amount, so both are refused here.
        If Val(Txt_Amount.Text) = 0 Then
            XX_Message("Please Enter Amount.....!")
            Exit Sub
        End If
        Dim X_DataSet As New DataSet("DS")
        Dim X_Table As DataTable = X_DataSet.Tables.Add("FI_PAY_REC_OTHERS")
        ' The whole amount goes as the amount without VAT, with VAT 0. Payment_Code is 0 when no
        ' method is selected.
        Dim X_Values As New Dictionary(Of String, Object) From {
            {"MODE", Cbo_Mode.Text.ToUpper}, {"Cashier_ID", M_Cashier_ID}, {"Record_ID_FI_Cashier_ID", M_Record_ID_FI_Cashier_IN_OUT_Log},
            {"Cashier_Name", M_Cashier_Name & ""}, {"Cashier_Process_date", Format(M_Cashier_IN_DateOnly, "dd-MMM-yyyy")},
            {"Server_DateTime", Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt")}, {"Amount", Val(Txt_Amount.Text)},
            {"Pay_To", Txt_Pay_To.Text.Trim}, {"Pay_Notes", Txt_Pay_Notes.Text.Trim}, {"Loc_code", M_Company_Data.LOC_CODE.Trim},
            {"Station_ID", M_FI_StationMaster.StationID}, {"Station_Name", M_FI_StationMaster.StationName & ""}, {"MONTHLY_OFFER_TRANS_Record_ID", 0},
            {"CustomerID", 0}, {"Payment_Code", Val(Cbo_Payment_Method.SelectedValue & "")}, {"Ref_Code", ""},
            {"Amount_WOVAT", Val(Txt_Amount.Text)}, {"VAT_Amount", 0}, {"TRN", ""}}
        For Each X_Pair In X_Values
            X_Table.Columns.Add(X_Pair.Key)
        Next
        ' Columns come from the keys and the row from the values. Both walk the same dictionary,
        ' so each value lands under its own key.
        X_Table.Rows.Add(X_Values.Values.ToArray)
        Dim X_Result As String = ""
        Dim X_Record_ID As Long = 0
        Dim ClsObj As New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        ' The row travels as the DataSet's XML, a DS root holding one FI_PAY_REC_OTHERS element.
        ' On refusal the routine's answer is shown and the form stays open with its entries.
        If ClsObj.M_Proc_Save_FI_PAY_REC_OTHERS(X_DataSet.GetXml, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Result, X_Record_ID, 0) = False Then
            XX_Message(X_Result)
            Exit Sub
        End If
        ' The record ID returned by the save picks the voucher to print.
        Print_FI_PAY_REC_OTHERS_VOUCHER(X_Record_ID)
        Me.Close()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Close()
    End Sub
End Class
