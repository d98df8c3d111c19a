''' <summary>
''' Settles one open bill: each payment-method button takes an amount on the keypad and saves it as
''' one FI_Payment row (M_Proc_Settle_Invoice). Once the payments cover the bill it
''' is moved to the settled tables, the receipt prints (M_Proc_After_Receipt) and the form closes;
''' before that Exit leaves the bill open with the payments made so far.
''' </summary>
Public Class Frm_Receipt_Settlement
    Dim XX_Invoice_No As Long
    Dim XX_Net_Amount As Double
    Dim XX_Balance As Double
    Dim X_Payment_Button() As ThinkSoftLib001.ThinkSoftLib001

    Public Sub New(ByVal X_Invoice_No As Long, ByVal X_Invoice_Type As String, ByVal X_Mode_Ref As String, ByVal X_Invoice_Date As Date, ByVal X_Gross_Amount As Double, ByVal X_Disc_Amount As Double, ByVal X_Net_Amount As Double, ByVal X_Tax_Amount As Double)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_Invoice_No = X_Invoice_No
        XX_Net_Amount = X_Net_Amount
        lbl_Invoice.Text = "Bill No : " & X_Invoice_No & "   " & X_Invoice_Type & " : " & X_Mode_Ref & "   " & Format(X_Invoice_Date, M_Date_Format & " HH:mm")
        lbl_Amounts.Text = "Gross : " & FormatNumber(X_Gross_Amount, M_Company_Data.Rate_Decimal, TriState.True) & _
            "   Discount : " & FormatNumber(X_Disc_Amount, M_Company_Data.Rate_Decimal, TriState.True) & _
            "   Tax : " & FormatNumber(X_Tax_Amount, M_Company_Data.Rate_Decimal, TriState.True)
        lbl_Net.Text = "Net : " & FormatNumber(X_Net_Amount, M_Company_Data.Rate_Decimal, TriState.True)
    End Sub

    Private Sub Frm_Receipt_Settlement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X_Error As String = ""
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select Code,Name,Conversion from FI_Payment_Method_Master where Active_InActive is null or Active_InActive<>? order by Order_By,Code", X_Error, "0")
        If X_Ds IsNot Nothing Then
            ReDim X_Payment_Button(X_Ds.Tables(0).Rows.Count)
            For I As Integer = 0 To X_Ds.Tables(0).Rows.Count - 1
                X_Payment_Button(I) = New ThinkSoftLib001.ThinkSoftLib001()
                X_Payment_Button(I).Width = 130
                X_Payment_Button(I).Height = 60
                ' Three methods to a row.
                X_Payment_Button(I).Left = (I Mod 3) * 135
                X_Payment_Button(I).Top = (I \ 3) * 65
                X_Payment_Button(I).Radius = 10
                X_Payment_Button(I).BaseColor = Color.DarkGreen
                X_Payment_Button(I).ForeColor = Color.White
                X_Payment_Button(I).Font = New Font("Arial", 12.0F, FontStyle.Bold)
                X_Payment_Button(I).TabStop = False
                X_Payment_Button(I).Text = X_Ds.Tables(0).Rows(I).Item("Name").ToString.Trim
                X_Payment_Button(I).Tag = X_Ds.Tables(0).Rows(I)
                AddHandler X_Payment_Button(I).Click, AddressOf Payment_Action
                Pnl_Payment_Methods.Controls.Add(X_Payment_Button(I))
            Next
        End If
        Load_Payments()
        Main.Resize_Form(Me)
    End Sub

    ''' <summary>
    ''' Lists the bill's payments and works out the balance; a payment counts at its amount in the
    ''' base currency (BC_Amount_Tendered, the conversion times the amount tendered), as the
    ''' receipts count it.
    ''' </summary>
    Private Sub Load_Payments()
        Dim X_Error As String = ""
        Dim X_Str As String = "select (select Name from FI_Payment_Method_Master where Code=a.Payment_Code) as [Method]"
        X_Str = X_Str & ",FC_Amount_Tendered as [Amount],Currency_Conversion as [Conversion],BC_Amount_Tendered,BC_AmountPaid as [Paid]"
        X_Str = X_Str & " from FI_Payment a where Invoice_ID=? order by Payment_ID"
        Dim X_Ds As DataSet = GetDataSet_With_Parameters(X_Str, X_Error, XX_Invoice_No)
        If X_Ds Is Nothing Then Exit Sub
        XX_Balance = XX_Net_Amount
        For Each X_Row As DataRow In X_Ds.Tables(0).Rows
            XX_Balance = XX_Balance - Val(X_Row.Item("BC_Amount_Tendered").ToString)
        Next
        XX_Balance = Math.Round(XX_Balance, M_Company_Data.Rate_Decimal)
        fg1.DataSource = X_Ds.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)
        fg1.AllowEditing = False
        fg1.Cols(fg1.Cols.IndexOf("BC_Amount_Tendered")).Visible = False
        lbl_Balance.Text = "Balance : " & FormatNumber(Math.Max(XX_Balance, 0), M_Company_Data.Rate_Decimal, TriState.True)
    End Sub

    Private Sub Payment_Action(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim X_Method As DataRow = CType(sender.Tag, DataRow)
        Dim X_Conversion As Double = Val(X_Method.Item("Conversion").ToString)
        If X_Conversion = 0 Then X_Conversion = 1
        ' The keypad starts at the balance in the method's own currency.
        Dim X_Input As New Frm_Multi_Qty("Amount in " & X_Method.Item("Name").ToString.Trim & ", Balance : " & FormatNumber(Math.Max(XX_Balance, 0), M_Company_Data.Rate_Decimal, TriState.True), Math.Round(Math.Max(XX_Balance, 0) / X_Conversion, M_Company_Data.Rate_Decimal), False)
        X_Input.ShowDialog()
        Dim X_Amount As Double = Val(X_Input.XX_Entered_String)
        X_Input.Dispose()
        If X_Amount <= 0 Then Exit Sub

        ' The payment is saved through M_Proc_Settle_Invoice, which checks the demo limit and the
        ' cashier log-in first and tells the user itself when one of them refuses.
        Dim X_Return_String As String = ""
        Dim R_Ref_No As Integer = 0
        If M_Proc_Settle_Invoice(X_Method.Item("Code").ToString.Trim & "|" & X_Method.Item("Name").ToString.Trim.Replace("|", " ") & "||" & X_Conversion.ToString(Globalization.CultureInfo.InvariantCulture) & "|" & X_Amount.ToString(Globalization.CultureInfo.InvariantCulture), XX_Invoice_No, X_Return_String, "", "", R_Ref_No) = False Then
            If X_Return_String.Trim <> "" Then
                Dim X_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Return_String, "", True, 0, True)
                X_Msg.ShowDialog()
                X_Msg.Dispose()
            End If
            Exit Sub
        End If
        M_Proc_Open_Connection_Gloablly()

        ' A settled bill has left FI_giishead.
        Dim X_Error As String = ""
        Dim X_Open As DataSet = GetDataSet_With_Parameters("select OrderType from FI_giishead where REF_NO=?", X_Error, XX_Invoice_No)
        If X_Open Is Nothing Then Exit Sub
        If X_Open.Tables(0).Rows.Count > 0 Then
            Load_Payments()
            Exit Sub
        End If
        X_Open = GetDataSet_With_Parameters("select OrderType from FI_giishead_SETTLED where REF_NO=?", X_Error, XX_Invoice_No)
        ' The receipt's copies follow the bill's own mode.
        If X_Open IsNot Nothing AndAlso X_Open.Tables(0).Rows.Count > 0 Then M_Mode_Type = CType(CInt(Val(X_Open.Tables(0).Rows(0).Item(0).ToString)), Mode_Type)
        M_Proc_After_Receipt(XX_Invoice_No, "Print", XX_Net_Amount, 0, True)
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Hide()
    End Sub
End Class
