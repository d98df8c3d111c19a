Imports System.Data
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The billing screen of a TAB station whose server station is this program (started with
''' LISTINING PORT): what the TAB branches send goes through the server station's listener.
''' </summary>
Partial Public Class BillingTests

    ''' <summary>A Counter bill on a station that turns TAB on the billing screen (in one process a
    ''' window whose Load waits for the server can't be answered before it is filled): its group's
    ''' item buttons come from the server station (with the columns the items leave NULL), the cash
    ''' payment is saved there and its receipt printed there.</summary>
    <Fact>
    Public Sub TabStation_CounterBill_ItemsAndCashPaymentGoThroughTheServerStation()
        Dim port = DialogFormsTests.FreePort()
        Dim requests = StartedDatabase.Globals.GetField("gRequestID")
        Using kept = StartedDatabase.Keep("M_FI_StationMaster")
            StartedDatabase.SetStation("Port_No", port)
            WithProgram(Sub(db, answers, mainScreen)
                            CashierIn(answers, mainScreen)
                            db.Execute("update FI_ITMMAST set ITEM_DESC_SL = NULL, Service_Provider_Require = NULL")
                            Dim served As Long = 0
                            Dim told As List(Of String) = Nothing
                            CounterOrder(answers, mainScreen, Sub(bill)
                                                                  StartedDatabase.SetStation("StationType", "TAB")
                                                                  StartedDatabase.SetStation("SERVER_IP", "127.0.0.1")
                                                                  StartedDatabase.SetStation("SERVER_PORT", port)
                                                                  Dim first = answers.Opened.Count
                                                                  served = CLng(requests.GetValue(Nothing))
                                                                  Main.GetMethod("M_Proc_Enable_Forms_After_Dialog").Invoke(Nothing, {Nothing, EventArgs.Empty})
                                                                  FindButton(bill, "00002").PerformClick()
                                                                  ClickItem(bill, "T01")
                                                                  ClickItem(bill, "T02")
                                                                  Press(bill, "Cmd_MB_Cash")
                                                                  served = CLng(requests.GetValue(Nothing)) - served
                                                                  told = answers.Opened.Skip(first).ToList()
                                                                  StartedDatabase.SetStation("StationType", "PC")
                                                              End Sub)
                            Assert.True(told IsNot Nothing, "the bill script did not end: " & String.Join(" ; ", answers.Opened))
                            ' The KOT finds no printer at this station; the receipt is printed by the server station,
                            ' which asks for its receipt design first.
                            Assert.Equal({"MsgBoxThinkSoft: Printer not define defined......!", "MsgBoxThinkSoft: Please Save First Receipt Design Format..........!"}, told)
                            Assert.True(served >= 3, "requests served: " & served)
                            Assert.Equal(12.5, CDbl(db.Scalar("select Net_Amount from FI_giishead_SETTLED")))
                            Dim paid = db.Query("select BC_AmountPaid,LOC_CODE from FI_Payment_SETTLED")
                            Assert.Equal(1, paid.Rows.Count)
                            Assert.Equal(12.5, CDbl(paid.Rows(0)("BC_AmountPaid")))
                            Assert.Equal("00002", CStr(paid.Rows(0)("LOC_CODE")).Trim())
                        End Sub)
        End Using
    End Sub

    Private Shared Function FindButton(ByVal parent As Control, ByVal tag As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Visible AndAlso CStr(child.Tag & "") = tag Then Return DirectCast(child, Button)
            Dim inner = FindButton(child, tag)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

End Class
