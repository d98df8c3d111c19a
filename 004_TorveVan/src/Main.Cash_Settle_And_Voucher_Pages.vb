' Prints two slips from data read through GetDataSet: a cashier session settlement page and a
' pay/receive voucher. Print_Cash_Settle_Report_01 is a PrintPage handler that loads the session
' row named by the module-level XXX_FI_Cashier_IN_OUT_Log and the cashier setting for
' M_Cashier_ID, so both must be set before printing starts. It draws a header, session figures,
' the cash difference, other pay/receive entries, a denomination breakdown and per-payment-method
' totals, moving a running vertical position CY down after each line.
' Print_FI_PAY_REC_OTHERS_VOUCHER stores its record ID in the module-level XXX_Record_ID, attaches
' Print_FI_PAY_REC_OTHERS_01 as the page handler and prints to the station's receipt printer.
Imports ThinkSoftLib001
Imports PrisaTro
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Security.Permissions
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Web.HttpUtility
Imports System.Text.RegularExpressions
Imports System.Web
Imports FPZK4500Lib

Partial Module Main
#Region "Cash Settlement"
    ''' <summary>
    ''' Draws the whole report on one page and never sets HasMorePages, so everything must fit on a
    ''' single page. If the session query reports an error or returns no row, the handler returns
    ''' before drawing anything and the page comes out blank.
    ''' </summary>
    Private Sub Print_Cash_Settle_Report_01(ByVal sender As Object, ByVal args As PrintPageEventArgs)
        Dim Fd As String = ""
        Dim Msg As String = ""

        Dim DS_PR As New DataSet()
        Dim DS_CSL As New DataSet()
        Dim l_Font As New Font("Arial", 11)
        Dim Cur_Y As Double = 0
        Dim Cur_X As Double = 0

        Dim Tmp_Str2 As String = "" '** For Oredred List
        Dim Tmp_Str As String = ""  '** For Normal Items

        ' OL_X is the left margin and CY is the running top edge of the next line; each drawn line
        ' adds its own measured height to CY.
        Dim OL_X As Single = 0
        Dim CY As Single = 0
        Dim sf As New StringFormat
        Dim mybrush As Brush = Brushes.Black
        Dim XXX_Difference As Double = 0
        Dim XXX_Cash_Report_Required As String = ""
        Dim XXX_Print_Cash_Report_for_Even_Diff As Boolean = False

        ' Reads the cashier's report mode. Only "Yes" and "Sht" are acted on; any other value, or
        ' no matching user row, leaves the flag False, which hides the cash sale and excess lines.
        Fd = "select Cash_Report_Required from FI_USERMAST where User_ID =" & M_Cashier_ID
        DS_CSL = GetDataSet(Fd, Msg, "", True)
        If DS_CSL.Tables(0).Rows.Count > 0 Then XXX_Cash_Report_Required = DS_CSL.Tables(0).Rows(0).Item(0).ToString.Trim

        ' One session row from the cashier log, with the cashier's first name and the station name
        ' pulled in by subselects.
        Fd = "select User_ID"
        Fd = Fd & " ,StationID,Cashier_IN_Datetime"
        Fd = Fd & ",Cashier_IN_Amount,Cashier_OUT_ID"
        Fd = Fd & ",Cashier_OUT_Datetime,Cashier_OUT_Amount"
        Fd = Fd & ",Sale_Amount,Cash_Sale_Amount_Only"
        Fd = Fd & ",(select First_Name from fi_usermast where user_id =a.user_id) as [UserName]"
        Fd = Fd & ",(select StationName from  FI_StationMaster where StationID =a.StationID) as [StationName]"
        Fd = Fd & ",Other_Pay_Rec_Amount"
        Fd = Fd & ",LOC_CODE"
        Fd = Fd & ",Cashier_IN_Denominations,Cashier_OUT_Denominations"
        Fd = Fd & " from FI_Cashier_IN_OUT_Log a "
        Fd = Fd & " where Record_ID=" & XXX_FI_Cashier_IN_OUT_Log

        DS_CSL = GetDataSet(Fd, Msg, "", True)
        If Msg.Trim <> "" Then
            Exit Sub
        End If
        If DS_CSL.Tables(0).Rows.Count = 0 Then Exit Sub

        ' Difference is the declared closing cash minus the expected cash (opening + cash sales +
        ' other pay/receive). Example: opening 500, cash sales 1200, other -100 gives 1600
        ' expected; a declared 1550 gives -50, which is a shortage.
        XXX_Difference = DS_CSL.Tables(0).Rows(0).Item("Cashier_OUT_Amount") - (DS_CSL.Tables(0).Rows(0).Item("Cashier_IN_Amount") + DS_CSL.Tables(0).Rows(0).Item("Cash_Sale_Amount_Only") + DS_CSL.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount"))

        ' "Yes" shows full detail for any difference. "Sht" shows it only when cash is short: with
        ' the figures above, -50 sets the flag, while 0 or +20 clears it.
        If XXX_Cash_Report_Required = "Yes" Then
            XXX_Print_Cash_Report_for_Even_Diff = True
        ElseIf XXX_Cash_Report_Required = "Sht" Then 'Short cash
            If XXX_Difference < 0 Then ' Only if short
                XXX_Print_Cash_Report_for_Even_Diff = True
            Else
                XXX_Print_Cash_Report_for_Even_Diff = False
            End If
        End If


        'Printing the Always with logo ***NEw
        OL_X = 10
        CY = 0

        Dim Picture3 As Image
        DS_PR = New DataSet()


        ' Default logo box is 100 x 100 at the page origin. It is used when the position table has
        ' no row or the query fails.
        Dim P_X As Integer = 0
        Dim P_Y As Integer = 0
        Dim P_Width As Integer = 100
        Dim P_Height As Integer = 100

        ' A logo_KOT.jpg beside the executable switches the header to the logo; otherwise company
        ' name, address, phone, fax, city and location are printed as text lines.
        If File.Exists(My.Application.Info.DirectoryPath & "\logo_KOT.jpg") Then

            'Printing the logo first checking 
            Fd = "select * from FI_Logo_Picture_Printing_KOT"
            DS_PR = GetDataSet(Fd, Msg, "", True)
            If Msg.Trim = "" Then
                If DS_PR.Tables(0).Rows.Count > 0 Then
                    ' Each column is converted to text and then implicitly to Integer, so the
                    ' columns must hold whole-number values.
                    P_X = DS_PR.Tables(0).Rows(0).Item("P_X").ToString
                    P_Y = DS_PR.Tables(0).Rows(0).Item("P_Y").ToString
                    P_Width = DS_PR.Tables(0).Rows(0).Item("P_WIDTH").ToString
                    P_Height = DS_PR.Tables(0).Rows(0).Item("P_HEIGHT").ToString
                End If
            Else
                ' A query error is shown to the user, but the logo is still drawn at the default
                ' box.
                Dim MsgBTS3 As New MsgBoxThinkSoft(M_MsgBox_Title, Msg.Trim, "", True, 0, True)
                MsgBTS3.ShowDialog()
                MsgBTS3.Dispose()
            End If

            Fd = My.Application.Info.DirectoryPath & "/logo_KOT.jpg"
            ' The image is disposed right after drawing because Image.FromFile keeps the file
            ' locked until then.
            Picture3 = Image.FromFile(Fd)
            args.Graphics.DrawImage(Picture3, P_X, P_Y, P_Width, P_Height)
            Picture3.Dispose()
        Else

            ' Zero height so the offset added after the header moves nothing when the text header
            ' was printed.
            P_Height = 0
            P_Y = 0

            Fd = M_Company_Data.Name
            If Fd.Trim <> "" Then
                args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
            End If
            Fd = M_Company_Data.Add1
            If Fd.Trim <> "" Then
                args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
            End If
            Fd = M_Company_Data.Add2
            If Fd.Trim <> "" Then
                args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
            End If
            Fd = M_Company_Data.Add3
            If Fd.Trim <> "" Then
                args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
            End If
            Fd = M_Company_Data.ph_no
            If Fd.Trim <> "" Then
                args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
            End If
            Fd = M_Company_Data.Fax_No
            If Fd.Trim <> "" Then
                args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
            End If
            Fd = M_Company_Data.City
            If Fd.Trim <> "" Then
                args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
            End If
            ' The location line appears only in the text header, never when a logo is printed.
            Fd = DS_CSL.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim
            If Fd.Trim <> "" Then
                Fd = "Location : " & Fd
                args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
            End If
        End If

        ' In the logo branch CY is still 0 here, so the details start P_Height units down the
        ' page. In the text branch P_Height is 0 and CY already sits below the header.
        Cur_Y += P_Height
        CY += P_Height

        ' A single space is drawn and measured to advance CY by one blank line's height.
        Fd = " "
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

        Fd = " "
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)


        ' The process ID printed is the session log record ID that the queries above used.
        Fd = "Process ID : " & XXX_FI_Cashier_IN_OUT_Log
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

        Fd = "Cashier Name : " & DS_CSL.Tables(0).Rows(0).Item("UserName").ToString.Trim
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)


        Fd = "Station Name : " & DS_CSL.Tables(0).Rows(0).Item("StationName").ToString.Trim
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

        ' Session times use a 24-hour format; the pay/receive detail below uses 12-hour with
        ' AM/PM.
        Fd = "In DateTime : " & Format(DS_CSL.Tables(0).Rows(0).Item("Cashier_IN_Datetime"), "dd-MMM-yyyy HH:mm")
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

        Fd = "OUT DateTime : " & Format(DS_CSL.Tables(0).Rows(0).Item("Cashier_OUT_Datetime"), "dd-MMM-yyyy HH:mm")
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

        Fd = "Opening Amount : " & FormatNumber(DS_CSL.Tables(0).Rows(0).Item("Cashier_IN_Amount"), M_Company_Data.Rate_Decimal)
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

        ' The cash sale figure appears only when the report mode allows full detail.
        If XXX_Print_Cash_Report_for_Even_Diff Then
            Fd = "Cash Sale Amount : " & FormatNumber(DS_CSL.Tables(0).Rows(0).Item("Cash_Sale_Amount_Only"), M_Company_Data.Rate_Decimal)
            args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
            CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
        End If


        If Val(DS_CSL.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount")) <> 0 Then
            Fd = "Pay/Rec Amount : " & FormatNumber(DS_CSL.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount"), M_Company_Data.Rate_Decimal)
            args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
            CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
        End If

        ' Expected closing cash. + binds tighter than &, so the three amounts are added before
        ' concatenation. The sum is not passed through FormatNumber, so it prints in default
        ' numeric form.
        Fd = "Computer Close Amount : " & DS_CSL.Tables(0).Rows(0).Item("Cashier_IN_Amount") + DS_CSL.Tables(0).Rows(0).Item("Cash_Sale_Amount_Only") + DS_CSL.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount")
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

        Fd = "Cashier Declare Amount : " & FormatNumber(DS_CSL.Tables(0).Rows(0).Item("Cashier_OUT_Amount"), M_Company_Data.Rate_Decimal)
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

        ' Excess prints only when detail is allowed, but a shortage always prints. Its value keeps
        ' the minus sign, e.g. -50.00.
        If XXX_Difference <> 0 Then
            If XXX_Difference > 0 Then
                If XXX_Print_Cash_Report_for_Even_Diff Then
                    Fd = "Excess Amount : " & FormatNumber(XXX_Difference, M_Company_Data.Rate_Decimal)
                    args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                    CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
                End If
            Else
                Fd = "Short Amount : " & FormatNumber(XXX_Difference, M_Company_Data.Rate_Decimal)
                args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
            End If
        End If

        'Next is Print the pay/rec others

        Fd = " "
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
        Fd = " "
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
        Fd = " "
        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

        ' Lists each other pay/receive entry tied to this session. A negative Amount is labelled
        ' Pay; zero or positive is labelled Rec.
        If Val(DS_CSL.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount")) <> 0 Then

            Fd = "select Server_DateTime,Amount,Pay_To from FI_PAY_REC_OTHERS where Record_ID_FI_Cashier_ID=" & XXX_FI_Cashier_IN_OUT_Log
            DS_PR = GetDataSet(Fd, Msg, "", True)
            If Msg.Trim = "" Then
                If DS_PR.Tables(0).Rows.Count > 0 Then
                    Fd = "Payment(-)/Receipt(+) Detail"
                    args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                    CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
                    For I As Integer = 0 To DS_PR.Tables(0).Rows.Count - 1
                        If Val(DS_PR.Tables(0).Rows(I).Item("Amount").ToString.Trim) < 0 Then
                            Fd = "Pay : " & DS_PR.Tables(0).Rows(I).Item("pay_to").ToString.Trim
                        Else
                            Fd = "Rec : " & DS_PR.Tables(0).Rows(I).Item("pay_to").ToString.Trim
                        End If
                        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
                        Fd = "DT : " & Format(DS_PR.Tables(0).Rows(I).Item("Server_DateTime"), "dd-MMM-yyyy hh:mm tt")
                        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
                        Fd = "Amount : " & FormatNumber(DS_PR.Tables(0).Rows(I).Item("Amount").ToString.Trim, M_Company_Data.Rate_Decimal)
                        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
                        Fd = " "
                        args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                        CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
                    Next
                End If
                ' The trailing blank line prints whenever the query succeeded, even if it returned
                ' no entries.
                Fd = " "
                args.Graphics.DrawString(Fd, l_Font, mybrush, OL_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

            End If
        End If


        ' Holds the x position of the product column so the rule and total below line up with it.
        Dim Temp_Int_Holding_Var As Integer = 0
        ' The rest of the slip uses a 10-point bold font; the previous font is disposed before it
        ' is replaced.
        l_Font.Dispose()
        l_Font = New Font("Arial", 10, FontStyle.Bold)

        ' Denominations are comma-separated "value*count" entries; every entry needs a '*' because
        ' index 1 is read. Example: "500*2,100*3" prints 500.00 * 2 = 1,000.00 and 100.00 * 3 =
        ' 300.00.
        If DS_CSL.Tables(0).Rows(0).Item("Cashier_OUT_Denominations").ToString.Trim <> "" Then

            Cur_X = 150
            Dim Purchase_DR() As String = DS_CSL.Tables(0).Rows(0).Item("Cashier_OUT_Denominations").ToString.Trim.Split(",")
            Fd = "Denominations"
            ' DirectionRightToLeft makes the point the right edge of the text, so each column
            ' lines up on its right side at Cur_X.
            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
            CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

            Fd = " "
            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
            CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

            ' Each entry starts back at x 75. The columns step to 95, 115, 130 and finally 190 for
            ' the product, and CY moves down only once per entry.
            For PLC As Integer = 0 To UBound(Purchase_DR)
                Cur_X = 75
                Dim Purchase_DR2() As String = Purchase_DR(PLC).ToString.Split("*")
                Fd = FormatNumber(Purchase_DR2(0).ToString.Trim, M_Company_Data.Rate_Decimal)
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
                Cur_X = Cur_X + 20
                Fd = "*"
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
                Cur_X = Cur_X + 20
                Fd = FormatNumber(Val(Purchase_DR2(1).ToString.Trim), 0, TriState.False, TriState.UseDefault, TriState.UseDefault)
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
                Cur_X = Cur_X + 15
                Fd = "="
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
                Cur_X = Cur_X + 60
                Temp_Int_Holding_Var = Cur_X
                ' Product of value and count. Val turns non-numeric text into 0, so such an entry
                ' prints 0.
                Fd = FormatNumber(Val(Purchase_DR2(0).ToString.Trim) * Val(Purchase_DR2(1).ToString.Trim), M_Company_Data.Rate_Decimal)
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)


            Next
            ' The rule and the total align on the product column at x 190. The total shown is the
            ' declared closing amount, not the sum of the products.
            Cur_X = Temp_Int_Holding_Var

            Fd = "====================================="
            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
            CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
            Cur_X = Temp_Int_Holding_Var

            Fd = FormatNumber(DS_CSL.Tables(0).Rows(0).Item("Cashier_OUT_Amount"), M_Company_Data.Rate_Decimal)
            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
            CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
        End If

        ' Sums BC_AmountPaid for this session per payment code, labels each group with the payment
        ' method name and orders the groups by code.
        Fd = "select "
        Fd = Fd & " (select Name from fi_payment_method_master where Code = a.Payment_Code) as [Account]"
        Fd = Fd & ",sum(BC_AmountPaid) as [TotAmt] "
        Fd = Fd & " from FI_Payment_SETTLED a "
        Fd = Fd & " where  Record_ID_FI_Cashier_IN_OUT_Log=" & XXX_FI_Cashier_IN_OUT_Log
        Fd = Fd & " group by Payment_Code"
        Fd = Fd & " order by Payment_Code"

        DS_CSL = GetDataSet(Fd, Msg, "", True)
        ' The whole collection summary is skipped when the session has no settled payments.
        If DS_CSL.Tables(0).Rows.Count > 0 Then


            Cur_X = 175
            ' A non-breaking space gives a measurable blank line for spacing.
            Fd = ChrW(160)
            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
            CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

            Fd = ChrW(160)
            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
            CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)


            Fd = "Session Collection Summary"
            ' Assigning FormatFlags replaces all earlier flags, so NoWrap drops right-to-left and
            ' the heading is left-aligned at x 10.
            sf.FormatFlags = StringFormatFlags.NoWrap
            args.Graphics.DrawString(Fd, l_Font, mybrush, 10, CY, sf)
            CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

            ' Total adds each group's amount through Val of its text, so a null sum counts as 0.
            Dim Total As Double = 0
            For I As Int16 = 0 To DS_CSL.Tables(0).Rows.Count - 1
                Fd = DS_CSL.Tables(0).Rows(I).Item("Account") & " : " & FormatNumber(DS_CSL.Tables(0).Rows(I).Item("TotAmt"), M_Company_Data.Rate_Decimal)
                Total = Total + Val(DS_CSL.Tables(0).Rows(I).Item("TotAmt").ToString.Trim)
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
                CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)
            Next

            ' NoClip again clears right-to-left, so the rule is left-aligned at x 10 while the
            ' amounts stay right-aligned at x 175.
            sf.FormatFlags = StringFormatFlags.NoClip
            Fd = "==============================="
            args.Graphics.DrawString(Fd, l_Font, mybrush, 10, CY, sf)
            CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

            sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
            Fd = "Total  : " & FormatNumber(Total, M_Company_Data.Rate_Decimal)
            args.Graphics.DrawString(Fd, l_Font, mybrush, Cur_X, CY, sf)
            CY += Val(args.Graphics.MeasureString(Fd, l_Font).Height.ToString.Trim)

        End If

        ' Only the objects created here are released; Brushes.Black is a shared system brush and
        ' is left alone.
        l_Font.Dispose()
        sf.Dispose()
    End Sub
    ''' <summary>
    ''' Prints one pay/receive voucher synchronously on the station's receipt printer. The record ID
    ''' reaches the page handler only through the module-level XXX_Record_ID.
    ''' </summary>
    Sub Print_FI_PAY_REC_OTHERS_VOUCHER(ByVal X_Record_ID As Long)
        Dim Fd As String = ""
        Dim Msg As String = ""


        XXX_Record_ID = X_Record_ID

        ' The second assignment replaces the first, so the receipt printer name is the one passed
        ' to the document.
        Dim PS As New PrinterSettings
        PS.PrinterName = M_FI_StationMaster.BillPrinterName
        PS.PrinterName = M_FI_StationMaster.ReceiptPrinterName

        '** PrinterSetting Printer Settings
        Dim MyPrintDoc As New PrintDocument
        MyPrintDoc.PrinterSettings.PrinterName = PS.PrinterName


        ' Attached for this print only and removed again after Print returns.
        AddHandler MyPrintDoc.PrintPage, AddressOf Print_FI_PAY_REC_OTHERS_01

        Try
            '** PrintController
            Dim PrintController As New StandardPrintController
            MyPrintDoc.PrintController = PrintController
            MyPrintDoc.Print()
        Catch ex As Exception
            ' A printing failure is shown to the user and the method returns at once.
            Dim MsgTS As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            MsgTS.ShowDialog()
            MsgTS.Dispose()
            Exit Sub
        End Try
        ' Print runs all page events before returning, so detaching here cannot cut a page short.
        RemoveHandler MyPrintDoc.PrintPage, AddressOf Print_FI_PAY_REC_OTHERS_01
    End Sub
#End Region
End Module
