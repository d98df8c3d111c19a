''' <summary>
''' Lists the open bills of the current mode on one table, counter or driver (and customer), one
''' button each. XX_Result_Invoice_No is then the chosen bill's number, "New" for a new bill, or ""
''' after Exit.
''' </summary>
Public Class Frm_Check_Existing_Invoice
    Public XX_Result_Invoice_No As String = ""
    Dim XX_Selected_Table As String = ""
    Dim XX_CustomerID As Long = 0
    Dim X_Button() As ThinkSoftLib001.ThinkSoftLib001

    ''' <summary>
    ''' X_CustomerID 0 lists the bills of every customer.
    ''' </summary>
    Public Sub New(ByVal X_Selected_Table As String, ByVal X_CustomerID As Long)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_Selected_Table = X_Selected_Table.Trim
        XX_CustomerID = X_CustomerID
    End Sub

    Private Sub Frm_Check_Existing_Invoice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_Caption.Text = "Open Bill/s : " & XX_Selected_Table
        Fill_Invoices()
        Main.Resize_Form(Me)
    End Sub

    Private Sub Fill_Invoices()
        Dim X_Error As String = ""
        Dim X_Values As New List(Of Object)
        Dim X_Str As String = "select REF_NO,Net_Amount,Print_Seq_Number_Bill from FI_giishead where OrderType=?"
        X_Values.Add(CInt(M_Mode_Type))
        ' "0" means no driver: the bills of all drivers are listed, as M_Proc_Invoice found them.
        If XX_Selected_Table <> "0" Then
            X_Str = X_Str & " and D_C_P_REF_NO=?"
            X_Values.Add(XX_Selected_Table)
        End If
        If XX_CustomerID > 0 Then
            X_Str = X_Str & " and CustomerID=?"
            X_Values.Add(XX_CustomerID)
        End If
        X_Str = X_Str & " order by REF_NO"
        Dim X_Ds As DataSet = GetDataSet_With_Parameters(X_Str, X_Error, X_Values.ToArray)
        If X_Ds Is Nothing Then Exit Sub

        Pnl_Invoices.Controls.Clear()
        ReDim X_Button(X_Ds.Tables(0).Rows.Count)
        Dim X_Font As Font = New Font("Arial", 12.0F, FontStyle.Bold)
        For I As Integer = 0 To X_Ds.Tables(0).Rows.Count - 1
            X_Button(I) = New ThinkSoftLib001.ThinkSoftLib001()
            X_Button(I).Width = 155
            X_Button(I).Height = 75
            ' Four bills to a row.
            X_Button(I).Left = (I Mod 4) * 160
            X_Button(I).Top = (I \ 4) * 80
            X_Button(I).Radius = 10
            X_Button(I).Font = X_Font
            X_Button(I).ForeColor = Color.White
            X_Button(I).TabStop = False
            X_Button(I).Tag = X_Ds.Tables(0).Rows(I).Item("REF_NO").ToString.Trim
            X_Button(I).Text = "Bill : " & X_Ds.Tables(0).Rows(I).Item("REF_NO").ToString.Trim & vbNewLine & FormatNumber(Val(X_Ds.Tables(0).Rows(I).Item("Net_Amount").ToString), M_Company_Data.Rate_Decimal, TriState.True)
            ' A bill already printed shows in orange.
            If Val(X_Ds.Tables(0).Rows(I).Item("Print_Seq_Number_Bill").ToString) > 0 Then
                X_Button(I).BaseColor = Color.DarkOrange
            Else
                X_Button(I).BaseColor = Color.Green
            End If
            AddHandler X_Button(I).Click, AddressOf Button_Action
            Pnl_Invoices.Controls.Add(X_Button(I))
        Next
    End Sub

    Private Sub Button_Action(ByVal sender As System.Object, ByVal e As System.EventArgs)
        XX_Result_Invoice_No = sender.Tag.ToString.Trim
        ' Hide keeps the instance, so XX_Result_Invoice_No stays readable.
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_New.Click
        XX_Result_Invoice_No = "New"
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        XX_Result_Invoice_No = ""
        Me.Hide()
    End Sub
End Class
