' Drives Delivery mode end to end from the main screen. Each form the program opens modally is
' answered by the script registered under its type name in answers.Scripts, so every script is set
' before ClickMode starts the chain. The driver dialog takes No Driver, and the customer dialog
' runs Create New twice through the Customer Master, first without and then with a mobile number.
' The bill screen rings an item and pays cash. The checks read the refusal message, whether the
' customer dialog stayed open, and the database rows that tie the saved customer to the settled
' bill.
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The Delivery mode's customer dialog (Frm_Select_Customer), driven as BillingTests drives the
''' main screen and the billing screen.
''' </summary>
Partial Public Class BillingTests

    ''' <summary>Create New in the customer dialog: the Customer Master refuses a customer without a
    ''' mobile number and the dialog stays; Ahmed, saved there, is the customer of the delivery
    ''' bill, which settles.</summary>
    <Fact>
    Public Sub Delivery_NewCustomerMadeInTheCustomerDialog_IsTheBillsCustomer()
        WithProgram(Sub(db, answers, mainScreen)
                        ' Set inside the customer dialog's script and read only after ClickMode
                        ' returns.
                        Dim stayed = False
                        CashierIn(answers, mainScreen)
                        answers.Scripts("Frm_Driver_Selection") = Sub(f) Press(f, "Cmd_MB_No_Driver")
                        answers.Scripts("Frm_Select_Customer") = Sub(f)
                                                                     ' The first Customer Master gets only a first name,
                                                                     ' so its save is refused for the missing mobile
                                                                     ' number; that message is checked below.
                                                                     answers.Scripts("Frm_Customer_Master") = Sub(m)
                                                                                                                 m.Controls.Find("Txt_Fname", True)(0).Text = "Ahmed"
                                                                                                                 Press(m, "Cmd_MB_Save")
                                                                                                                 Press(m, "Cmd_MB_Exit")
                                                                                                             End Sub
                                                                     Press(f, "Cmd_Mb_Create_Customer")
                                                                     ' Read right after the refused Create New, while the
                                                                     ' customer dialog should still be open.
                                                                     stayed = f.Visible
                                                                     ' Re-registered before the second Create New, so
                                                                     ' that Customer Master fills mobile number, name and
                                                                     ' address before saving.
                                                                     answers.Scripts("Frm_Customer_Master") = Sub(m)
                                                                                                                 m.Controls.Find("Txt_CallerID", True)(0).Text = "0501234567"
                                                                                                                 m.Controls.Find("Txt_Fname", True)(0).Text = "Ahmed"
                                                                                                                 m.Controls.Find("Txt_Addl1", True)(0).Text = "Villa 12, Al Wasl Road"
                                                                                                                 Press(m, "Cmd_MB_Save")
                                                                                                                 Press(m, "Cmd_MB_Exit")
                                                                                                             End Sub
                                                                     Press(f, "Cmd_Mb_Create_Customer")
                                                                 End Sub
                        answers.Scripts("Frm_Sale_Transactions") = Sub(bill)
                                                                       ClickItem(bill, "T01")
                                                                       Press(bill, "Cmd_MB_Cash")
                                                                       ' Delivery asks for the next bill's driver until LogOut.
                                                                       answers.Scripts("Frm_Driver_Selection") = Sub(f) Press(f, "Cmd_MB_Exit")
                                                                   End Sub
                        ' Mode 3 is Delivery; every script above runs inside this call as its form
                        ' opens.
                        ClickMode(mainScreen, "3")
                        Assert.Contains("MsgBoxThinkSoft: Please Enter Mobile Number.....!", answers.Opened)
                        Assert.True(stayed)
                        ' Caller_Type=0 together with all three typed fields picks out the
                        ' customer the second Customer Master saved.
                        Dim ahmed = db.Scalar("select CallerIDNumber from FI_Caller_Master where CallerID='0501234567' and FName='Ahmed' and Addl1='Villa 12, Al Wasl Road' and Caller_Type=0")
                        ' Both values go through CLng, so the comparison does not depend on the
                        ' column types Scalar returns.
                        Assert.Equal(CLng(ahmed), CLng(db.Scalar("select CustomerID from FI_giishead_SETTLED where OrderType=3")))
                    End Sub)
    End Sub

End Class
