Imports System.Data
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The billing screen's PKG and Discount buttons on a bill not saved yet, driven as BillingTests
''' drives the screen (its fixture: the program started on a fresh database, the windows answered).
''' </summary>
Partial Public Class BillingTests

    ''' <summary>A customer picked on the bill (its customer button) who has bought no package.</summary>
    <Fact>
    Public Sub Package_ForACustomerWithoutAPackage_ReturnsToTheBill()
        WithProgram(Sub(db, answers, mainScreen)
                        db.Execute("insert into FI_Caller_Master(CallerIDNumber,CallerID,FName,Caller_Type,Status) values(7,'0501112222','Sara',0,1)")
                        answers.Scripts("Frm_Select_Customer") = Sub(f) Press(f, "Cmd_MB_Select")
                        Dim lines = -1
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T01")
                                                              Press(bill, "Cmd_MB_Mode")
                                                              ' No to the offer of the package history.
                                                              answers.Scripts("MsgBoxThinkSoft") = Sub(f) Press(f, "Cmd_MB_No")
                                                              Press(bill, "Cmd_Mb_Take_Package")
                                                              lines = Grid(bill).Rows.Count - 1
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        Assert.Contains("MsgBoxThinkSoft: Sorry No any Pending items from Pakcage, Do you want to see History........!", answers.Opened)
                        Assert.DoesNotContain(answers.Opened, Function(o) o.StartsWith("Error") OrElse o.StartsWith("FI_Package_Selection"))
                        Assert.Equal(1, lines)
                        Assert.Equal(7, CInt(db.Scalar("select CustomerID from FI_giishead")))
                    End Sub)
    End Sub

    ''' <summary>10% on a new bill of 15.00: the bill's lines are saved before the discount is
    ''' checked against them, so the bill saves 1.50 off with its rate.</summary>
    <Fact>
    Public Sub PercentageDiscount_OnANewBill_IsGivenOnItsLines()
        WithProgram(Sub(db, answers, mainScreen)
                        db.Execute("insert into Discount_Remark(Remarks) values(@p0)", "Regular guest")
                        answers.Scripts("Frm_Discount_By_Percentage_OR_By_Amount") = Sub(f) Press(f, "Cmd_MB_Percentage")
                        CounterOrder(answers, mainScreen, Sub(bill)
                                                              ClickItem(bill, "T02")
                                                              ClickItem(bill, "T02")
                                                              answers.Amounts.Enqueue("10")
                                                              Press(bill, "Cmd_MB_Define_Discount")
                                                              Press(bill, "Cmd_Save")
                                                          End Sub)
                        Assert.DoesNotContain(answers.Opened, Function(o) o.Contains("exceed"))
                        Dim head = db.Query("select Gross_Amount,Disc_Per,Discount_Amount,Net_Amount from FI_giishead")
                        Assert.Equal(1, head.Rows.Count)
                        Assert.Equal({15.0, 10.0, 1.5, 13.5}, head.Rows(0).ItemArray.Select(Function(v) CDbl(v)))
                        Assert.Equal(2, CInt(db.Scalar("select count(*) from FI_giisftr")))
                    End Sub)
    End Sub

End Class
