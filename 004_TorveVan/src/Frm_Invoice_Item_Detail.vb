' Shows one invoice's items and totals: the constructor sets up the grid columns, then passes the
' bill number, location code and display controls to Main.M_Proc_LoadInvoice to fill them.
Imports System.Data.SqlClient
Imports TorveVan.Main
Public Class Frm_Invoice_Item_Detail


    Public Sub New(ByVal X_Bill_No As String, ByVal Loc_Code As String)

        ' This call is required by the designer.
        InitializeComponent()
        Main.Define_Grid_Header_Invoice_Item_Detail(fg1)
        ' Balance_due is only passed as an argument; nothing on this form displays it.
        Dim Balance_due As String = ""

        Main.M_Proc_LoadInvoice(X_Bill_No, fg1, lbl_bill_no, lbl_Bill_Date, lbl_pax, lbl_Station_ID, lbl_tables, lbl_user_name, lbl_Gross_Value, lbl_Discount_Value, lbl_Net_Value, lbl_pax_caption, lbl_tables_caption, lbl_CustomerID, False, lbl_Bill_Note, Balance_due, lbl_TAX_Value, Nothing, Txt_Disc_Remark_H, Loc_Code)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Frm_Invoice_Item_Detail_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        ' Disposing the form closes it and releases its controls.
        Me.Dispose()
    End Sub
End Class
