' Prints a one-page cash settlement slip for one cashier session, drawing every line straight onto
' the print page's Graphics surface. The handler first reads the session row and the cashier's
' report setting, and from them works out the short or excess balance and whether cash details are
' shown. It then prints a header (a logo, or the company address lines), the session facts, and
' the other receipt and payment summaries and details. After that come the declared cash
' denominations, collections per payment method, tips, returns and credit-sale figures. One
' running Curr_y, one StringFormat and one reused DataSet variable are shared by all sections in
' order, so the order in which sections run decides both their layout and which data is still
' available.
Imports System.Drawing.Printing
Imports System.IO
Partial Public Class Reports


    ''' <summary>
    ''' PrintPage handler that reads the session id from XXX_FI_Cashier_IN_OUT_Log and the user from
    ''' XXX_Cashier_ID, so both must be set before printing starts. It never sets args.HasMorePages,
    ''' so everything is drawn on one page, however long the report grows.
    ''' </summary>
    Private Sub Print_Cash_Settle_Report_01(ByVal sender As Object, ByVal args As PrintPageEventArgs)

        Dim Qry As String = ""
        ' GetDataSet fills ErrorFound, and the code reads it after each call as the error signal.
        ' It is reused by every query, so it only reflects the most recent call.
        Dim ErrorFound As String = ""
        ' Holds the session row until the settlement query replaces it. Every read of session
        ' fields must come before that point.
        Dim DT1 As New DataSet
        Dim DW_DT1 As New DataSet

        Dim Printing_Font As Font
        Printing_Font = New Font("Arial", 11)


        Dim Y_Axis As Double = 0.0
        Dim Col_x As Double = 0.0

        Dim txt As String = ""
        Dim PrintText As String = ""

        ' Curr_y is the vertical cursor. Each drawn line adds its measured height to it, and the
        ' next line is placed from there.
        Dim Curr_x As Single = 0
        Dim Curr_y As Single

        ' This single StringFormat is shared by all sections. Later sections switch its
        ' FormatFlags back and forth, and any line drawn without setting them inherits the last
        ' section's direction.
        Dim sf = New StringFormat()
        Dim mybrush As Brush = Brushes.Black

        Dim Balance As Double = 0
        Dim ShortExcessDuration As String = ""
        Dim CollectCashReport As Boolean = False

        ' CDate(Nothing) yields DateTime's default value. The real session IN time replaces it
        ' once the session row is read.
        Dim CloseDateTime As DateTime = CDate(Nothing)
        ' Stays empty while the session has no OUT time, and that emptiness turns off the
        ' credit-sale sections at the end.
        Dim StoreCloseDateTime As String = ""


        ' The user's Cash_Report_Required value becomes ShortExcessDuration. Only "Yes" and "Sht"
        ' change CollectCashReport; any other value, or no row at all, leaves it False.
        Qry = "select Cash_Report_Required from FI_USERMAST where User_ID =" & XXX_Cashier_ID
        DT1 = GetDataSet(Qry, ErrorFound, "", True)
        If DT1.Tables(0).Rows.Count > 0 Then
            ShortExcessDuration = DT1.Tables(0).Rows(0)(0).ToString.Trim
        End If

        Qry = "select User_ID"
        Qry = Qry & " ,StationID,Cashier_IN_Datetime"
        Qry = Qry & ",Cashier_IN_Amount,Cashier_OUT_ID"
        Qry = Qry & ",Cashier_OUT_Datetime,Cashier_OUT_Amount"
        Qry = Qry & ",Sale_Amount,Cash_Sale_Amount_Only"
        Qry = Qry & ",(select First_Name from fi_usermast where user_id =a.user_id) as [UserName]"
        Qry = Qry & ",(select StationName from  FI_StationMaster where StationID =a.StationID) as [StationName]"
        Qry = Qry & ",Other_Pay_Rec_Amount"
        Qry = Qry & ",LOC_CODE"
        Qry = Qry & ",Cashier_IN_Denominations,Cashier_OUT_Denominations"
        Qry = Qry & " from FI_Cashier_IN_OUT_Log a "
        Qry = Qry & " where Record_ID=" & XXX_FI_Cashier_IN_OUT_Log

        DT1 = GetDataSet(Qry, ErrorFound, "", True)
        ' Returns before anything is drawn if the session query fails or finds no row for the
        ' record id, so the page prints blank.
        If ErrorFound.Trim <> "" Then Exit Sub
        If DT1.Tables(0).Rows.Count = 0 Then Exit Sub
        CloseDateTime = CDate(DT1.Tables(0).Rows(0)("Cashier_IN_Datetime"))

        ' The OUT time is kept as text at minute precision. The credit-sale query later rebuilds
        ' its upper time bound from this text.
        If Not IsDBNull(DT1.Tables(0).Rows(0)("Cashier_OUT_Datetime")) Then StoreCloseDateTime = Format(DT1.Tables(0).Rows(0)("Cashier_OUT_Datetime"), "dd-MMM-yyyy HH:mm")

        Balance = 0
        ' Balance = declared OUT amount − (opening + cash sales + other cash pay/rec). For
        ' example, 950 − (200 + 700 + 100) = −50, a short of 50. While the session is still open
        ' it stays 0, so no short or excess line prints.
        If Not IsDBNull(DT1.Tables(0).Rows(0)("Cashier_OUT_Datetime")) Then Balance = (DT1.Tables(0).Rows(0)("Cashier_OUT_Amount") - (DT1.Tables(0).Rows(0)("Cashier_IN_Amount") + DT1.Tables(0).Rows(0)("Cash_Sale_Amount_Only") + DT1.Tables(0).Rows(0)("Other_Pay_Rec_Amount")))
        ' "Yes" always shows cash details. With "Sht", they show only when Balance is negative, so
        ' in the example above a short of 50 turns them on.
        If ShortExcessDuration = "Yes" Then
            CollectCashReport = True
        ElseIf ShortExcessDuration = "Sht" Then
            If Balance < 0 Then
                CollectCashReport = True
            Else
                CollectCashReport = False
            End If
        End If

        Curr_x = 10
        Curr_y = 0
        Dim getdtst As New DataSet
        Dim LOGO_LEFT As Integer = 0
        Dim LOGO_TOP As Integer = 0
        Dim LOGO_WIDTH As Integer = 100
        Dim LOGO_HEIGHT As Integer = 100

        ' Chooses between the logo image and the text address header; the two are never printed
        ' together.
        If File.Exists(My.Application.Info.DirectoryPath & "\logo_KOT.jpg") = True Then
            Qry = "select * from FI_Logo_Picture_Printing_KOT"
            getdtst = GetDataSet(Qry, ErrorFound, "", True)
            If ErrorFound.Trim = "" Then
                If getdtst.Tables(0).Rows.Count > 0 Then
                    ' The first row of the layout table sets the logo's position and size. With no
                    ' row, the defaults stay at 0,0 and 100×100. The ToString values are converted
                    ' implicitly to Integer.
                    LOGO_LEFT = getdtst.Tables(0).Rows(0).Item("P_X").ToString()
                    LOGO_TOP = getdtst.Tables(0).Rows(0).Item("P_Y").ToString()
                    LOGO_WIDTH = getdtst.Tables(0).Rows(0).Item("P_WIDTH").ToString()
                    LOGO_HEIGHT = getdtst.Tables(0).Rows(0).Item("P_HEIGHT").ToString()
                End If
            Else
                ' A layout query error is shown in a dialog, and the logo is still drawn
                ' afterwards at the default position and size.
                Dim msg As New MsgBoxThinkSoft(M_MsgBox_Title, ErrorFound.Trim, "", True)
                msg.ShowDialog()
                msg.Dispose()
            End If
            Dim filepath As String = My.Application.Info.DirectoryPath + "/logo_KOT.jpg"
            ' The image is loaded from disk on each page and disposed right after drawing, so the
            ' file isn't held open between prints.
            Dim img As Image = Image.FromFile(filepath)
            args.Graphics.DrawImage(img, LOGO_LEFT, LOGO_TOP, LOGO_WIDTH, LOGO_HEIGHT)
            img.Dispose()
        Else
            ' With no logo, LOGO_HEIGHT is 0, so the later shift of Curr_y by the logo height adds
            ' nothing below the address block.
            LOGO_HEIGHT = 0
            LOGO_TOP = 0

            PrintText = M_Company_Data.Name
            ' Each company field is printed only when it is non-blank, so empty address parts take
            ' up no vertical space.
            If PrintText.Trim <> "" Then
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                ' MeasureString returns a Single height. Val of its string form turns it into a
                ' Double step for Curr_y.
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
            End If

            PrintText = M_Company_Data.Add1
            If PrintText.Trim <> "" Then
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
            End If

            PrintText = M_Company_Data.Add2
            If PrintText.Trim <> "" Then
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
            End If

            PrintText = M_Company_Data.Add3
            If PrintText.Trim <> "" Then
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
            End If

            PrintText = M_Company_Data.ph_no
            If PrintText.Trim <> "" Then
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
            End If

            PrintText = M_Company_Data.Fax_No
            If PrintText.Trim <> "" Then
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
            End If

            PrintText = M_Company_Data.City
            If PrintText.Trim <> "" Then
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
            End If

            ' LOC_CODE comes from the session row, not the company data, so the location line
            ' appears only in the text header.
            PrintText = DT1.Tables(0).Rows(0)("LOC_CODE").ToString.Trim
            If PrintText.Trim <> "" Then
                PrintText = "Location : " & PrintText
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
            End If
        End If
        Y_Axis = Y_Axis + LOGO_HEIGHT
        ' With a logo, Curr_y is still 0 at this point, so text starts LOGO_HEIGHT pixels down
        ' from the top, whatever LOGO_TOP is.
        Curr_y = Curr_y + LOGO_HEIGHT

        ' A single-space string still has a measured height, so drawing it acts as a blank-line
        ' spacer.
        PrintText = " "
        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)


        PrintText = " "
        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        PrintText = "Process ID : " & XXX_FI_Cashier_IN_OUT_Log
        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        PrintText = "Cashier Name : " & DT1.Tables(0).Rows(0)("UserName").ToString.Trim
        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        PrintText = "Station Name : " & DT1.Tables(0).Rows(0)("StationName").ToString.Trim
        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        PrintText = "In DateTime : " & Format(DT1.Tables(0).Rows(0)("Cashier_IN_Datetime"), "dd-MMM-yyyy HH:mm")
        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        ' The OUT time and duration lines appear only for a closed session, matching the condition
        ' used for Balance.
        If Not IsDBNull(DT1.Tables(0).Rows(0)("Cashier_OUT_Datetime")) Then
            PrintText = "OUT DateTime : " & Format(DT1.Tables(0).Rows(0)("Cashier_OUT_Datetime"), "dd-MMM-yyyy HH:mm")
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            ' Seconds between the IN and OUT times are split into whole hours and leftover
            ' minutes. For example, 9000 s gives 9000 \ 3600 = 2 H and (9000 Mod 3600) \ 60 = 30
            ' M; leftover seconds are dropped.
            PrintText = "Cashier Duration Time : " & (DateDiff(DateInterval.Second, CDate(DT1.Tables(0).Rows(0)("Cashier_In_Datetime")), CDate(DT1.Tables(0).Rows(0)("Cashier_Out_Datetime"))) \ 3600) & " H " & ((DateDiff(DateInterval.Second, CDate(DT1.Tables(0).Rows(0)("Cashier_In_Datetime")), CDate(DT1.Tables(0).Rows(0)("Cashier_Out_Datetime"))) Mod 3600) \ 60) & " M"
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        Else
        End If

        PrintText = "Opening Amount : " & FormatNumber(DT1.Tables(0).Rows(0)("Cashier_IN_Amount"), M_Company_Data.Rate_Decimal)
        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        ' The cash sale figure is shown only when the user setting and the balance have turned
        ' cash details on.
        If CollectCashReport = True Then
            If Not IsDBNull(DT1.Tables(0).Rows(0)("Cash_Sale_Amount_Only")) Then
                PrintText = "Cash Sale Amount : " & FormatNumber(DT1.Tables(0).Rows(0)("Cash_Sale_Amount_Only"), M_Company_Data.Rate_Decimal)
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
            End If
        End If

        ' Receipts are non-cash-drawer other transactions with positive Amount, summed per payment
        ' code. Rows with an Amount of exactly 0 appear in neither this summary nor the payment
        ' one below.
        Qry = "select "
        Qry = Qry & " (select top 1 Name from fi_payment_method_master where code = a.Payment_Code) as [PaymentMode] "
        Qry = Qry & ",sum(Amount) as [TAmount] "
        Qry = Qry & ",Payment_Code "
        Qry = Qry & " from FI_PAY_REC_OTHERS a "
        Qry = Qry & " where Record_ID_FI_Cashier_ID=" & XXX_FI_Cashier_IN_OUT_Log & " And Amount > 0"
        Qry = Qry & " group by Payment_Code "
        DW_DT1 = GetDataSet(Qry, ErrorFound, "", True)
        If DW_DT1.Tables(0).Rows.Count > 0 Then
            PrintText = "Other Receipt Mode Summary "
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            ' These summary amounts use a fixed 2 decimals with a leading zero, not
            ' M_Company_Data.Rate_Decimal like the other amounts.
            For u As Int16 = 0 To DW_DT1.Tables(0).Rows.Count - 1
                PrintText = DW_DT1.Tables(0).Rows(u).Item("PaymentMode").ToString.Trim & " : " & FormatNumber(DW_DT1.Tables(0).Rows(u).Item("TAmount"), 2, TriState.True)
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
            Next
        End If

        Qry = "select "
        Qry = Qry & " (select top 1 Name from fi_payment_method_master where code = a.Payment_Code) as [PaymentMode] "
        Qry = Qry & ",sum(Amount) as [TAmount] "
        Qry = Qry & ",Payment_Code "
        Qry = Qry & " from FI_PAY_REC_OTHERS a "
        ' Same grouping as the receipt summary, but for negative amounts, so the printed payment
        ' totals carry a minus sign.
        Qry = Qry & " where Record_ID_FI_Cashier_ID=" & XXX_FI_Cashier_IN_OUT_Log & " And Amount < 0"
        Qry = Qry & " group by Payment_Code "
        DW_DT1 = GetDataSet(Qry, ErrorFound, "", True)
        If DW_DT1.Tables(0).Rows.Count > 0 Then
            PrintText = "Other Payment Mode Summary "
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            For u As Int16 = 0 To DW_DT1.Tables(0).Rows.Count - 1
                PrintText = DW_DT1.Tables(0).Rows(u).Item("PaymentMode").ToString.Trim & " : " & FormatNumber(DW_DT1.Tables(0).Rows(u).Item("TAmount"), 2, TriState.True)
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
            Next
        End If

        ' Other_Pay_Rec_Amount is the cash part of other receipts and payments. It also feeds
        ' Balance and the computer close amount.
        If Val(DT1.Tables(0).Rows(0)("Other_Pay_Rec_Amount")) <> 0 Then

            PrintText = "Rec-Pay Amount(CASH) : " & FormatNumber(DT1.Tables(0).Rows(0)("Other_Pay_Rec_Amount"), M_Company_Data.Rate_Decimal)
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        End If

        If Not IsDBNull(DT1.Tables(0).Rows(0)("Cashier_OUT_Datetime")) Then

            ' The expected drawer total, e.g. 200 + 700 + 100 = 1000. This sum is printed without
            ' FormatNumber, unlike the declared amount beneath it.
            PrintText = "Computer Close Amount : " & (DT1.Tables(0).Rows(0)("Cashier_IN_Amount") + DT1.Tables(0).Rows(0)("Cash_Sale_Amount_Only") + DT1.Tables(0).Rows(0)("Other_Pay_Rec_Amount"))
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            PrintText = "Cashier Declare Amount : " & FormatNumber(DT1.Tables(0).Rows(0)("Cashier_OUT_Amount"), M_Company_Data.Rate_Decimal)
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        End If

        ' A short is printed whenever Balance is negative, sign included (e.g. −50.00). An excess
        ' is printed only when CollectCashReport is True.
        If Balance <> 0 Then
            If Balance > 0 Then
                If CollectCashReport = True Then
                    PrintText = "Excess Amount : " & FormatNumber(Balance, M_Company_Data.Rate_Decimal)
                    args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                    Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
                End If

            Else
                PrintText = "Short Amount : " & FormatNumber(Balance, M_Company_Data.Rate_Decimal)
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            End If
        End If

        PrintText = " "
        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        PrintText = " "
        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        PrintText = " "
        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        ' Lists every other pay/rec row of the session individually, without the Amount filter
        ' used by the summaries.
        Qry = "select Server_DateTime"
        Qry = Qry & ",Amount"
        Qry = Qry & ",Pay_To  "
        Qry = Qry & ",(select top 1 name from fi_payment_method_master where code = a.Payment_code) as [PaymentMode] "
        Qry = Qry & " from FI_PAY_REC_OTHERS a"
        Qry = Qry & " where Record_ID_FI_Cashier_ID=" & XXX_FI_Cashier_IN_OUT_Log
        DW_DT1 = GetDataSet(Qry, ErrorFound, "", True)

        ' If this query fails, the whole detail block, including its trailing blank line, is
        ' skipped and printing goes on with the next section.
        If ErrorFound.Trim = "" Then
            If DW_DT1.Tables(0).Rows.Count > 0 Then
                PrintText = "Payment(-)/Receipt(+) Detail"
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
                For u = 0 To DW_DT1.Tables(0).Rows.Count - 1
                    PrintText = "Mode : " & DW_DT1.Tables(0).Rows(u)("PaymentMode").ToString.Trim
                    args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                    Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

                    ' The sign of Amount picks the label: negative prints "Pay", and zero or
                    ' positive prints "Rec".
                    If Val(DW_DT1.Tables(0).Rows(u)("Amount").ToString.Trim) < 0 Then
                        PrintText = "Pay : " & DW_DT1.Tables(0).Rows(u)("pay_to").ToString.Trim
                    Else
                        PrintText = "Rec : " & DW_DT1.Tables(0).Rows(u)("pay_to").ToString.Trim
                    End If

                    args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                    Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

                    ' Unlike the 24-hour times in the header, these times use the 12-hour clock
                    ' with an AM/PM marker.
                    PrintText = "DT : " & Format(DW_DT1.Tables(0).Rows(u)("Server_DateTime"), "dd-MMM-yyyy hh:mm tt")
                    args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                    Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)


                    PrintText = "Amount : " & FormatNumber(DW_DT1.Tables(0).Rows(u)("Amount").ToString.Trim, M_Company_Data.Rate_Decimal)
                    args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                    Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

                    PrintText = " "
                    args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
                    Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
                Next
            End If

            PrintText = " "
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Curr_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        End If

        Dim CurX As Integer = 0
        ' The bold 10pt font replaces the 11pt font whenever denominations are non-null, even if
        ' they are blank. Every later section that uses Printing_Font therefore prints in it.
        If Not IsDBNull(DT1.Tables(0).Rows(0)("Cashier_OUT_Denominations")) Then
            ' The old font is disposed before the variable is reassigned, so only one
            ' Printing_Font needs disposing at the end.
            Printing_Font.Dispose()
            Printing_Font = New Font("Arial", 10, FontStyle.Bold)
            If DT1.Tables(0).Rows(0)("Cashier_OUT_Denominations").ToString.Trim <> "" Then

                Col_x = 150
                ' Denominations are stored as comma-separated value*count pairs. For example,
                ' "500*3,100*2" gives the entries "500*3" and "100*2".
                Dim str() = DT1.Tables(0).Rows(0)("Cashier_OUT_Denominations").ToString.Trim.Split(",")
                PrintText = "Denominations"
                ' With DirectionRightToLeft and a point origin, each string ends at its x
                ' coordinate. Every column here is therefore right-aligned on Col_x.
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

                PrintText = " "
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

                ' Each entry must hold both a value and a count around "*", because st(1) is read
                ' directly. The column edges step 75 → 95 → 115 → 130 → 190 for value, "*", count,
                ' "=" and product.
                For i As Integer = 0 To UBound(str)
                    Col_x = 75


                    Dim st() = str(i).ToString.Split("*")
                    PrintText = FormatNumber(st(0).ToString.Trim, M_Company_Data.Rate_Decimal)
                    sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                    args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                    Col_x = Col_x + 20

                    PrintText = "*"
                    sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                    args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                    Col_x = Col_x + 20


                    PrintText = FormatNumber(Val(st(1).ToString.Trim), 0, TriState.False)
                    sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                    args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                    Col_x = Col_x + 15

                    PrintText = "="
                    sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                    args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                    Col_x = Col_x + 60

                    CurX = Col_x

                    ' The line total is value × count. For "500*3" this prints 1,500 at the
                    ' formatted decimals, right-aligned on x = 190.
                    PrintText = FormatNumber(Val(st(0).ToString.Trim) * Val(st(1).ToString.Trim), M_Company_Data.Rate_Decimal)
                    sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                    args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                    Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

                Next

                ' CurX holds the product column's right edge, 190 after the loop, so the rule and
                ' the total line up under the products.
                Col_x = CurX
                PrintText = "====================================="
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

                Col_x = CurX
                ' The figure under the rule is the declared OUT amount from the session row. It is
                ' not recomputed from the listed products.
                PrintText = FormatNumber(DT1.Tables(0).Rows(0)("Cashier_OUT_Amount"), M_Company_Data.Rate_Decimal)
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            End If
        End If

        Dim Tot_Amount As Double = 0
        ' Settled payments for the session are totalled per payment code. For each code, the
        ' correlated subquery adds the session's other pay/rec amounts (Amount_WOVAT + VAT_Amount)
        ' with the same code.
        Qry = "select "
        Qry = Qry & " (select Name from fi_payment_method_master where Code = a.Payment_Code) as [Account]"
        Qry = Qry & ",sum(BC_AmountPaid) as [TotAmt] "
        Qry = Qry & ",(select sum(Amount_WOVAT+VAT_Amount) from FI_PAY_REC_OTHERS where Record_ID_FI_Cashier_ID = " & XXX_FI_Cashier_IN_OUT_Log & " and payment_code =a.Payment_Code ) as [TotalPayRecAmount] "
        Qry = Qry & " from FI_Payment_SETTLED a "
        Qry = Qry & " where  Record_ID_FI_Cashier_IN_OUT_Log=" & XXX_FI_Cashier_IN_OUT_Log

        Qry = Qry & " group by Payment_Code"
        Qry = Qry & " order by Payment_Code"
        ' From here, DT1 no longer holds the session row, so the header fields read earlier cannot
        ' be read again below.
        DT1 = GetDataSet(Qry, ErrorFound, "", True)
        If DT1.Tables(0).Rows.Count > 0 Then
            Col_x = 175

            ' ChrW(160) is a non-breaking space used as a blank spacer line.
            PrintText = ChrW(160)
            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            PrintText = ChrW(160)
            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            PrintText = "Sale Session Collection Summary"
            ' Switching to NoWrap drops the right-to-left flag, so this title is left-aligned at x
            ' = 10, while the amounts stay right-aligned on 175.
            sf.FormatFlags = StringFormatFlags.NoWrap
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, 10, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            For j As Int16 = 0 To DT1.Tables(0).Rows.Count - 1
                PrintText = DT1.Tables(0).Rows(j)("Account") & " : " & FormatNumber(DT1.Tables(0).Rows(j)("TotAmt"), M_Company_Data.Rate_Decimal)
                ' Tot_Amount adds up only the settled TotAmt values; the Other Trans figures are
                ' left out of this total.
                Tot_Amount = Tot_Amount + Val(DT1.Tables(0).Rows(j)("TotAmt").ToString.Trim)
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

                If Not IsDBNull(DT1.Tables(0).Rows(j)("TotalPayRecAmount")) Then
                    ' The extra lines appear only when the code has a non-zero pay/rec total.
                    If Val(DT1.Tables(0).Rows(j)("TotalPayRecAmount")) <> 0 Then
                        PrintText = "Other Trans  : " & FormatNumber(DT1.Tables(0).Rows(j)("TotalPayRecAmount"), M_Company_Data.Rate_Decimal)
                        sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

                        ' Net Closing = settled + other trans; e.g. 500 + (−50) = 450. The "."
                        ' line after it separates one payment code from the next.
                        PrintText = "Net Closing : " & FormatNumber((DT1.Tables(0).Rows(j)("TotAmt") + DT1.Tables(0).Rows(j)("TotalPayRecAmount")), M_Company_Data.Rate_Decimal)
                        sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

                        PrintText = "."
                        sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                        args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                        Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
                    End If
                End If
            Next
            ' NoClip replaces the right-to-left flag, so the separator is drawn left to right from
            ' x = 10.
            sf.FormatFlags = StringFormatFlags.NoClip
            PrintText = "==============================="

            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, 10, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            PrintText = "Total  : " & FormatNumber(Tot_Amount, M_Company_Data.Rate_Decimal)
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        End If

        ' Tips are summed over all settled heads of the session. Null sums, as when there are no
        ' heads, leave both tips at 0.
        Qry = " select sum(Cash_Tip) as [CashTIP],SUM(Card_TIP) AS [CardTIP] FROM FI_GIISHEAD_SETTLED  where  Record_ID_FI_Cashier_IN_OUT_Log=" & XXX_FI_Cashier_IN_OUT_Log

        DT1 = GetDataSet(Qry, ErrorFound, "", True)
        Dim CashTip As Double = 0
        Dim CardTip As Double = 0
        If ErrorFound.Trim = "" Then
            If DT1 IsNot Nothing Then
                If DT1.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(DT1.Tables(0).Rows(0)("CashTIP")) Then CashTip = Val(DT1.Tables(0).Rows(0)("CashTIP").ToString.Trim)
                    If Not IsDBNull(DT1.Tables(0).Rows(0)("CardTIP")) Then CardTip = Val(DT1.Tables(0).Rows(0)("CardTIP").ToString.Trim)

                End If
            End If
        End If
        ' Tips are subtracted from the collection total; e.g. 1000 − 30 − 20 = 950. With no
        ' settlement rows, Tot_Amount is 0 and the result is negative.
        If CardTip > 0 Or CashTip > 0 Then

            Tot_Amount = Tot_Amount - CardTip - CashTip

            PrintText = "."
            ' These tip lines set neither Col_x nor sf, so they use the position and direction the
            ' previous section left.
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            PrintText = "Amt. without TIP  : " & FormatNumber(Tot_Amount, M_Company_Data.Rate_Decimal)
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

        End If

        If CardTip > 0 Then
            PrintText = "Card Tip Amt.  : " & FormatNumber(CardTip, M_Company_Data.Rate_Decimal)
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
        End If

        If CashTip > 0 Then
            PrintText = "Cash Tip Amt.  : " & FormatNumber(CashTip, M_Company_Data.Rate_Decimal)
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
        End If

        ' Only negative settled amounts are taken here, treated as returns and grouped per payment
        ' code.
        Qry = "select "
        Qry = Qry & " (select Name from fi_payment_method_master where Code = a.Payment_Code) as [Account]"
        Qry = Qry & ",sum(BC_AmountPaid) as [TotAmt] "
        Qry = Qry & " from FI_Payment_SETTLED a "
        Qry = Qry & " where  Record_ID_FI_Cashier_IN_OUT_Log=" & XXX_FI_Cashier_IN_OUT_Log
        Qry = Qry & " and BC_AmountPaid < 0 "
        Qry = Qry & " group by Payment_Code"
        Qry = Qry & " order by Payment_Code"
        DT1 = GetDataSet(Qry, ErrorFound, "", True)
        If DT1.Tables(0).Rows.Count > 0 Then

            PrintText = ChrW(160)
            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            PrintText = ChrW(160)
            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            ' Tot_Amount is reset, so the return total is independent of the collection total
            ' above.
            Tot_Amount = 0
            PrintText = "Return Payment Information "
            sf.FormatFlags = StringFormatFlags.NoWrap
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, 10, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            For j As Int16 = 0 To DT1.Tables(0).Rows.Count - 1
                PrintText = DT1.Tables(0).Rows(j)("Account") & " : " & FormatNumber(DT1.Tables(0).Rows(j)("TotAmt"), M_Company_Data.Rate_Decimal)
                Tot_Amount = Tot_Amount + Val(DT1.Tables(0).Rows(j)("TotAmt").ToString.Trim)
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            Next
            sf.FormatFlags = StringFormatFlags.NoClip
            PrintText = "==============================="

            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, 10, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)

            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            PrintText = "Total Return Amt : " & FormatNumber(Tot_Amount, M_Company_Data.Rate_Decimal)
            args.Graphics.DrawString(PrintText, Printing_Font, mybrush, Col_x, Curr_y, sf)
            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font).Height.ToString.Trim)
        End If


        Dim Dt As New DataSet
        Dim TotalCreditAmount As Double = 0
        ' A separate small bold font is used for the credit sections. It is created and later
        ' disposed whether or not those sections run.
        Dim Printing_Font_Small As New Font("Arial", 10, FontStyle.Bold)
        sf.FormatFlags = StringFormatFlags.NoWrap
        If StoreCloseDateTime <> "" Then
            ' Unsettled credit sales (OrderType=4) are those between the session IN time and the
            ' OUT minute. The upper bound is forced to second 59 to cover the whole stored minute;
            ' e.g. an OUT text of 18:42 gives 18:42:59.
            Qry = "SELECT SUM(INV_Amount_WT_TAX) FROM FI_GIISHEAD WHERE REF_DATE >=#" & Format(CloseDateTime, "dd-MMM-yyyy HH:mm:ss") & "# and REF_DATE <=#" & Format(CDate(StoreCloseDateTime), "dd-MMM-yyyy HH:mm:59") & "# and OrderType=4"
            If M_MS_Sql_Database Then
                ' The # date delimiters are changed to quotes when M_MS_Sql_Database is set, to
                ' suit that database's date literal syntax.
                Qry = Qry.Replace("#", "'")
            End If
            Dt = GetDataSet(Qry, ErrorFound, "", True)

            Curr_x = 10
            If ErrorFound.Trim = "" Then
                If Dt.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(Dt.Tables(0).Rows(0)(0)) Then
                        If Val(Dt.Tables(0).Rows(0)(0).ToString.Trim) <> 0 Then
                            TotalCreditAmount = TotalCreditAmount + Val(Dt.Tables(0).Rows(0)(0).ToString.Trim)
                            PrintText = "Un-Settled Credit Sale : " & FormatNumber(Val(Dt.Tables(0).Rows(0)(0)), M_Company_Data.Rate_Decimal)
                            args.Graphics.DrawString(PrintText, Printing_Font_Small, mybrush, Curr_x, Curr_y, sf)
                            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font_Small).Height.ToString.Trim)
                        End If
                    End If
                End If
            End If
            ' The DataSet is disposed after each query, and Dt receives a new instance from the
            ' next GetDataSet call.
            Dt.Dispose()
        End If

        If StoreCloseDateTime <> "" Then
            ' Settled credit sales are found by session record id, not by time range.
            Qry = "SELECT SUM(INV_Amount_WT_TAX) FROM FI_GIISHEAD_SETTLED WHERE Record_ID_FI_Cashier_IN_OUT_Log = " & XXX_FI_Cashier_IN_OUT_Log & " and OrderType=4"

            If M_MS_Sql_Database Then
                Qry = Qry.Replace("#", "'")
            End If
            Dt = GetDataSet(Qry, ErrorFound, "", True)
            If ErrorFound.Trim = "" Then
                If Dt.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(Dt.Tables(0).Rows(0)(0)) Then
                        If Val(Dt.Tables(0).Rows(0)(0).ToString.Trim) <> 0 Then
                            PrintText = "Settled Credit Sale : " & FormatNumber(Val(Dt.Tables(0).Rows(0)(0)), M_Company_Data.Rate_Decimal)
                            args.Graphics.DrawString(PrintText, Printing_Font_Small, mybrush, Curr_x, Curr_y, sf)
                            Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font_Small).Height.ToString.Trim)
                        End If
                    End If
                End If
            End If
            Dt.Dispose()


            ' Customer closing balances cover all OrderType=4 heads grouped by CustomerID. This
            ' query is filtered by neither session nor date.
            Qry = "select CustomerID "
            Qry = Qry & ",(select Fname from  fi_caller_master where CallerIDNumber=a.CustomerID) as [CustName]"
            Qry = Qry & ",sum(Net_Amount) as [ClosingAmt] "
            Qry = Qry & " from fi_giishead a "
            Qry = Qry & " where OrderType=4 "
            Qry = Qry & " group by CustomerID"

            Dt = GetDataSet(Qry, ErrorFound, "", True)

            If ErrorFound.Trim = "" Then
                If Dt.Tables(0).Rows.Count > 0 Then
                    PrintText = ChrW(160)
                    args.Graphics.DrawString(PrintText, Printing_Font_Small, mybrush, Curr_x, Curr_y, sf)
                    Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font_Small).Height.ToString.Trim)
                    PrintText = " Credit Customer Closing Account "
                    args.Graphics.DrawString(PrintText, Printing_Font_Small, mybrush, Curr_x, Curr_y, sf)
                    Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font_Small).Height.ToString.Trim)
                    PrintText = ChrW(160)
                    args.Graphics.DrawString(PrintText, Printing_Font_Small, mybrush, Curr_x, Curr_y, sf)
                    Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font_Small).Height.ToString.Trim)
                    For i As Int16 = 0 To Dt.Tables(0).Rows.Count - 1
                        If Not IsDBNull(Dt.Tables(0).Rows(i)(0)) Then
                            ' Rows whose CustomerID is zero or not numeric are skipped. Column 1
                            ' is the customer name and column 2 the summed Net_Amount.
                            If Val(Dt.Tables(0).Rows(i)(0).ToString.Trim) <> 0 Then
                                ' Clearing FormatFlags makes the name run left to right from x =
                                ' 10. The amount then switches to right-to-left, ending at x =
                                ' 210.
                                sf.FormatFlags = 0
                                PrintText = Dt.Tables(0).Rows(i)(1).ToString.Trim
                                args.Graphics.DrawString(PrintText, Printing_Font_Small, mybrush, Curr_x, Curr_y, sf)
                                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                                PrintText = Dt.Tables(0).Rows(i)(2).ToString.Trim
                                args.Graphics.DrawString(PrintText, Printing_Font_Small, mybrush, Curr_x + 200, Curr_y, sf)
                                Curr_y = Curr_y + Val(args.Graphics.MeasureString(PrintText, Printing_Font_Small).Height.ToString.Trim)
                            End If
                        End If
                    Next
                End If
            End If
            Dt.Dispose()
        End If
        ' Brushes.Black is a shared stock brush, so only the fonts and the StringFormat created
        ' here are disposed.
        Printing_Font.Dispose()
        Printing_Font_Small.Dispose()
        sf.Dispose()
    End Sub

End Class
