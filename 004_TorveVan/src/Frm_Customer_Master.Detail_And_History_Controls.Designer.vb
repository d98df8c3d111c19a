Partial Class Frm_Customer_Master
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_CallerID As System.Windows.Forms.TextBox
    Friend WithEvents Cbo_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbl_Addl5 As System.Windows.Forms.Label
    Friend WithEvents lbl_Addl4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Addl3 As System.Windows.Forms.Label
    Friend WithEvents lbl_Addl2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Addl1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Txt_Fname As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Mname As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Addl4 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Addl3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Addl2 As System.Windows.Forms.TextBox
    Friend WithEvents Cbo_Gender As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_Addl1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Lname As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Nationality As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Addl5 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CallerID_Number As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Fg_Caller_Hisotry As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents Fg_Bill_Hisotry As C1.Win.C1FlexGrid.C1FlexGrid
End Class
