' Drives mode 105 of the main screen through the answerer's per-form scripts. The
' Frm_Payment_Receipt script chooses Payment or Receipt and queues an amount. It then clicks the
' amount box so the keypad takes that amount, fills the payee and presses Save. The tests check
' the rows written to FI_PAY_REC_OTHERS for the open cashier session, and the total that Cashier
' OUT records. They also check the refusals without a cashier in or an amount. Finally they check
' the saving method called directly under a decimal-comma culture.
Imports System.Data
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The main screen's Payment/Receipt (mode 105, Frm_Payment_Receipt): the checked-in cashier pays
''' out or takes in cash other than sales (M_Proc_Save_FI_PAY_REC_OTHERS), and Cashier OUT counts it.
''' Started and answered as the billing tests start and answer the program.
''' </summary>
Partial Public Class BillingTests

    ''' <summary>Mode 105 as the user fills it: Payment or Receipt, the amount on the keypad, to
    ''' or from whom, then Save.</summary>
    Private Shared Sub PayRec(ByVal answers As Answerer, ByVal mainScreen As Form, ByVal mode As String, ByVal amount As String, ByVal payTo As String)
        ' The script is registered before the mode is clicked because the dialog opens modally
        ' inside that click. Each PayRec call replaces the previous script under the same form
        ' name.
        answers.Scripts("Frm_Payment_Receipt") = Sub(f)
                                                     DirectCast(f.Controls.Find("Cbo_Mode", True)(0), ComboBox).SelectedItem = mode
                                                     ' The amount is queued before the click below opens
                                                     ' the keypad (Frm_Multi_Qty), which takes it from
                                                     ' the queue.
                                                     answers.Amounts.Enqueue(amount)
                                                     ' OnClick is protected, so it is invoked by
                                                     ' reflection. This raises the box's Click handlers,
                                                     ' the route by which a user enters the amount,
                                                     ' instead of setting its text.
                                                     GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Controls.Find("Txt_Amount", True)(0), {EventArgs.Empty})
                                                     f.Controls.Find("Txt_Pay_To", True)(0).Text = payTo
                                                     Press(f, "Cmd_MB_Save")
                                                 End Sub
        ClickMode(mainScreen, "105")
    End Sub

    <Fact>
    Public Sub PaymentReceipt_SavesIntoTheCashiersSession_AndCashierOutCountsIt()
        WithProgram(Sub(db, answers, mainScreen)
                        CashierIn(answers, mainScreen)
                        ' The session open for this cashier is the log row without an out time;
                        ' Scalar takes the first such row, so exactly one is expected after
                        ' CashierIn.
                        Dim session = CInt(db.Scalar("select Record_ID from FI_Cashier_IN_OUT_Log where Cashier_OUT_Datetime is null"))
                        ' Clearing the list makes the order check below count only the boxes
                        ' opened by this payment.
                        answers.Opened.Clear()
                        PayRec(answers, mainScreen, "Payment", "20", "Taxi")
                        ' Authorization comes first, then the payment form, then its keypad;
                        ' Take(3) ignores any boxes that follow.
                        Assert.Equal({"Frm_Check_Authorize_Code", "Frm_Payment_Receipt", "Frm_Multi_Qty"}, answers.Opened.Take(3))
                        PayRec(answers, mainScreen, "Receipt", "50", "Owner")
                        Dim rows = db.Query("select Amount,Pay_To,Record_ID_FI_Cashier_ID,Cashier_ID,Payment_Code from FI_PAY_REC_OTHERS order by Record_ID")
                        ' A payment is stored negative and a receipt positive: -20 for the taxi,
                        ' 50 from the owner. Both rows carry the open session's Record_ID, cashier
                        ' 1 and payment code 1.
                        Assert.Equal({"-20:Taxi:" & session & ":1:1", "50:Owner:" & session & ":1:1"},
                                     rows.Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(0)) & ":" & CStr(r(1)) & ":" & CInt(r(2)) & ":" & CInt(r(3)) & ":" & CInt(r(4))))
                        ' Cashier OUT (mode 102) takes its counted cash from the same queue, so
                        ' 130 is queued before the click.
                        answers.Amounts.Enqueue("130")
                        ClickMode(mainScreen, "102")
                        ' The session's other payments and receipts add up to -20 + 50 = 30.
                        Assert.Equal(30.0, CDbl(db.Scalar("select Other_Pay_Rec_Amount from FI_Cashier_IN_OUT_Log where Record_ID=@p0", session)))
                    End Sub)
    End Sub

    <Fact>
    Public Sub PaymentReceipt_WithoutACashierIn_OrWithoutAnAmount_IsRefused()
        WithProgram(Sub(db, answers, mainScreen)
                        answers.Opened.Clear()
                        ClickMode(mainScreen, "105")
                        ' Equal on the whole list shows that after authorization only the refusal
                        ' box opened, and no payment form.
                        Assert.Equal({"Frm_Check_Authorize_Code", "MsgBoxThinkSoft: Please First log-in in cashier IN and start cash counter.......!"}, answers.Opened)
                        CashierIn(answers, mainScreen)
                        ' This script fills the payee but never touches the amount box, so Save
                        ' runs with no amount.
                        answers.Scripts("Frm_Payment_Receipt") = Sub(f)
                                                                     f.Controls.Find("Txt_Pay_To", True)(0).Text = "Taxi"
                                                                     Press(f, "Cmd_MB_Save")
                                                                 End Sub
                        ClickMode(mainScreen, "105")
                        Assert.Contains("MsgBoxThinkSoft: Please Enter Amount.....!", answers.Opened)
                        ' Both refusals leave the table empty.
                        Assert.Equal(0, CInt(db.Scalar("select count(*) from FI_PAY_REC_OTHERS")))
                    End Sub)
    End Sub

    ''' <summary>A payment of 20.50 (20 + 0.50 tax) saved on a machine whose culture writes a
    ''' decimal comma is stored as -20.50, -20 and -0.50.</summary>
    <Fact>
    Public Sub PaymentReceipt_FractionalPayment_OnADecimalCommaMachine_SavesItsAmounts()
        WithProgram(Sub(db, answers, mainScreen)
                        ' Keys and Values of one Dictionary enumerate in the same order, so each
                        ' value below lands under its own column. Every column is a string column.
                        Dim values As New Dictionary(Of String, String) From {
                            {"MODE", "PAYMENT"}, {"Cashier_ID", "1"}, {"Record_ID_FI_Cashier_ID", "1"}, {"Cashier_Name", "ADMIN"},
                            {"Cashier_Process_date", "17-Dec-2026"}, {"Server_DateTime", "17-Dec-2026 10:00 AM"}, {"Amount", "20.5"},
                            {"Pay_To", "Taxi"}, {"Pay_Notes", ""}, {"Loc_code", "00002"}, {"Station_ID", "1"}, {"Station_Name", "STATION1"},
                            {"MONTHLY_OFFER_TRANS_Record_ID", "0"}, {"CustomerID", "0"}, {"Payment_Code", "1"}, {"Ref_Code", ""},
                            {"Amount_WOVAT", "20"}, {"VAT_Amount", "0.5"}, {"TRN", ""}}
                        ' The DataSet and table names set the XML's element names, which is the
                        ' shape the saving method reads the record from.
                        Dim xml As New DataSet("DS")
                        Dim table = xml.Tables.Add("FI_PAY_REC_OTHERS")
                        For Each column In values.Keys
                            table.Columns.Add(column)
                        Next
                        table.Rows.Add(values.Values.ToArray())
                        Dim p As New PrisaTro.PrisaTroTrans(True, "", "", "MSSQL", db.Name, db.Server, TestDatabase.User, "")
                        Dim message = ""
                        Dim recordId As Long = 0
                        Dim saved As Boolean
                        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                        ' The de-DE culture writes a decimal comma, so any parse of "20.5" that
                        ' follows the current culture would read it differently. The culture is
                        ' changed only around the call and restored in Finally, so later tests
                        ' keep the original one.
                        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                        Try
                            saved = p.M_Proc_Save_FI_PAY_REC_OTHERS(xml.GetXml(), "pc", "127.0.0.1", "00-00-00-00-00-00", "tester", message, recordId, 0)
                        Finally
                            Threading.Thread.CurrentThread.CurrentCulture = culture
                        End Try
                        ' message is passed ByRef, so a failed save shows its reason in the
                        ' assertion.
                        Assert.True(saved, message)
                        Dim row = db.Query("select Amount,Amount_WOVAT,VAT_Amount from FI_PAY_REC_OTHERS").Rows(0)
                        ' MODE PAYMENT stores all three amounts negated: 20.5 as -20.5, 20 as -20
                        ' and 0.5 as -0.5, with their fractions intact.
                        Assert.Equal({-20.5, -20.0, -0.5}, {CDbl(row(0)), CDbl(row(1)), CDbl(row(2))})
                    End Sub)
    End Sub

End Class
