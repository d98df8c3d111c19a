''' <summary>
''' Shows one item's description, second-language description, rate and ingredients, and lets the
''' user pick a quantity through a Frm_Multi_Qty dialog. Both buttons hide the form rather than
''' close it, so the caller can still read XX_Proceed_To_Order and Txt_Qty afterwards.
''' </summary>
Public Class Frm_Item_Detail_View

    ''' <summary>
    ''' Stays False when the user leaves through Exit; only Proceed sets it.
    ''' </summary>
    Public XX_Proceed_To_Order As Boolean = False
    Public Sub New(X_ItemCD As String, X_Item_ID As Integer, X_Item_Desc As String, X_Item_Desc_SL As String, X_Rate As Double, X_Item_Ingredients As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lbl_Item_Desc.Text = ""
        lbl_Item_Desc_SL.Text = ""

        lbl_Item_Desc.Text = X_Item_Desc
        lbl_Item_Desc_SL.Text = X_Item_Desc_SL


        ' The company's Rate_Decimal sets the decimal places, and TriState.True keeps the leading
        ' zero, so 0.5 with two places shows "0.50".
        DB_Rate.Text = FormatNumber(Val(X_Rate), M_Company_Data.Rate_Decimal, TriState.True)

        If X_Item_Ingredients.Trim = "" Then
            RTxt_Ingridents.Visible = False
        Else
            RTxt_Ingridents.Text = "Ingredients : " & X_Item_Ingredients
            RTxt_Ingridents.Visible = True
        End If
    End Sub

    Private Sub Frm_Item_Detail_View_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call Resize_Form(Me)
    End Sub


    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Change_Qty_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Change_Qty.Click
        Dim X As Frm_Multi_Qty
        Dim X_Message As String
        X_Message = "Please Entery Qty"
        X = New Frm_Multi_Qty(X_Message, 1, False)
        X.ShowDialog()
        ' A blank entry keeps the previous quantity; Val reads leading digits, so "3x" gives 3.
        If X.XX_Entered_String.Trim <> "" Then
            Txt_Qty.Text = Val(X.XX_Entered_String)
        End If
        X.Dispose()
        ' The button is recoloured after every dialog, even when nothing was entered.
        Cmd_MB_Change_Qty.BaseColor = Color.DarkOrange
    End Sub

    Private Sub Cmd_MB_Proceed_To_Order_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Proceed_To_Order.Click
        XX_Proceed_To_Order = True
        Me.Hide()
    End Sub
End Class
