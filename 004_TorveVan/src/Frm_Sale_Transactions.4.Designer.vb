Partial Class Frm_Sale_Transactions
    Inherits System.Windows.Forms.Form

End Class
