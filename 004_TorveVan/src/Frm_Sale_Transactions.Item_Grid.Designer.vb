Partial Class Frm_Sale_Transactions
    Inherits System.Windows.Forms.Form

    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid

End Class
