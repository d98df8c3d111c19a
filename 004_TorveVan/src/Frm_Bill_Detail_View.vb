''' <summary>
''' Shows one bill read-only: the constructor defines the item grid's columns, fills the grid and
''' the summary labels through M_Proc_LoadInvoice for the given bill number, and then sizes the
''' columns. On load the form is resized, and Exit hides it.
''' </summary>
Public Class Frm_Bill_Detail_View
    Public Sub New(ByVal X_Bill_No As String, ByVal Un_Settle As Boolean)

        ' This call is required by the designer.
        InitializeComponent()
        Define_Grid_Header_Invoice_Item_Detail(fg1)
        Dim X_Source As String = ""

        ' Un_Settle is passed straight through, and X_Source stays empty before the call.
        Call M_Proc_LoadInvoice(X_Bill_No, fg1, lbl_bill_no, lbl_Bill_Date, lbl_pax, lbl_Station_ID, lbl_tables, lbl_user_name, lbl_Gross_Value, _
                         lbl_Discount_Value, lbl_Net_Value, _
                         lbl_pax_caption, lbl_tables_caption, _
                         lbl_CustomerID, Un_Settle, lbl_bill_note, X_Source, lbl_TAX_Value, Nothing, Txt_Disc_Remark_H, "") ' 02/29/2024

        ' Each width is looked up by column name, so these names must match those that
        ' Define_Grid_Header_Invoice_Item_Detail creates.
        fg1.Cols(fg1.Cols.IndexOf("Name")).Width = 300
        fg1.Cols(fg1.Cols.IndexOf("Qty")).Width = 75
        fg1.Cols(fg1.Cols.IndexOf("Rate")).Width = 75
        fg1.Cols(fg1.Cols.IndexOf("Amount")).Width = 75
        fg1.Cols(fg1.Cols.IndexOf("Punch D.Time")).Width = 125
    End Sub
    Private Sub Frm_Bill_Detail_View_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Resize_Form(Me)
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Hide leaves the form instance undisposed, unlike Close.
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Memories_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Memories.Click

    End Sub
End Class
