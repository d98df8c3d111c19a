''' <summary>
''' A price-check screen where pressing Enter in the scan box looks up the typed item code in
''' fi_itmmast, shows its code, description and sale price, and then clears the scan box for the
''' next item.
''' </summary>
Public Class Frm_Price_Check
    Private Sub Frm_Price_Check_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Resize_Form(Me)
    End Sub
    Private Sub Txt_Item_CD_Scan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Item_CD_Scan.KeyPress

        Dim Item_CD, Sqcode As String
        Dim dshow As New DataSet
        Item_CD = "" : Sqcode = ""

        ' Only Enter (character 13) starts the lookup, so any other key simply goes into the scan
        ' box.
        If e.KeyChar = Chr(13) Then
            ' Single quotes are doubled so that a code such as A'1 becomes 'A''1' inside the SQL
            ' literal.
            Item_CD = "select item_cd,item_desc,sale_price from fi_itmmast where item_cd='" + Replace(Txt_Item_CD_Scan.Text.Trim, "'", "''") + "'"
            dshow = GetDataSet(Item_CD, Sqcode, "", True)
            If dshow.Tables(0).Rows.Count = 0 Then
                ' When nothing matches, the scanned code is still shown and the price is blanked,
                ' so the previous item's price is not left on screen.
                Txt_Item_CD.Text = Txt_Item_CD_Scan.Text.Trim
                Txt_Item_Name.Text = "Not Found"
                Txt_Sale_Price.Text = ""
            Else
                Txt_Item_CD.Text = dshow.Tables(0).Rows(0).Item("item_cd").ToString.Trim
                Txt_Item_Name.Text = dshow.Tables(0).Rows(0).Item("item_desc").ToString.Trim
                ' FormatNumber with 2 decimals shows a stored price of 12.5 as 12.50.
                Txt_Sale_Price.Text = FormatNumber(dshow.Tables(0).Rows(0).Item("sale_price").ToString.Trim, 2)
            End If
            ' Clearing the box and returning focus lets the next scan start in an empty box.
            Txt_Item_CD_Scan.Text = ""
            Txt_Item_CD_Scan.Focus()
            dshow.Dispose()
        Else

        End If
    End Sub
    Private Sub Txt_Item_CD_Scan_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Item_CD_Scan.TextChanged

    End Sub
    Private Sub Cmd_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click
        Me.Dispose()
    End Sub
End Class
