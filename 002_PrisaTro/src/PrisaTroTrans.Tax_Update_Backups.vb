' Recomputes the stored tax amounts and the with-tax and without-tax rates of every FI_GIISFTR
' line of one bill, in two private functions of PrisaTroTrans that differ in how they accept a
' bill discount and how they split INDIA tax. Each call reads the tax country from the first
' FI_COMPANY_MASTER row and checks that a taxed bill uses a single price mode. It then turns
' FI_GIISHEAD.Discount_Amount into a ratio of the bill's gross Rate x Qty and issues one UPDATE
' per line through ExecuteSQL_Current_Session. The two functions share no state, and every value
' lives in locals. The steps must run in this order, because the line loop reads the country and
' the discount ratio set before it. Query and update errors come back as False with the ByRef
' string set, while a missing company, head or line row raises an exception at Rows(0).
Option Explicit On
Imports System.Data.SqlClient
Imports DormeFenLib
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports Newtonsoft.Json.Linq

Partial Public Class PrisaTroTrans
#Region " Sales Tax Module "

   ''' <summary>
   ''' Recalculates the tax and rate columns of every FI_GIISFTR line of bill X_Ref_No. Returns
   ''' False with X_Return_Error set when the bill mixes price modes or the discount or line query
   ''' reports an error. Otherwise it returns True after writing each line.
   ''' </summary>
   Private Function Update_Tax_Module_Backup_02_July_2020(ByVal X_Ref_No As Int64, ByRef X_Return_Error As String) As Boolean
       Dim Tmp_ds As New DataSet
       Dim Tmp_Select As String = ""
       Dim Tmp_return_error As String = ""
       Dim tmp_Int_Value As Double = 0
       Dim Tmp_TAX1 As Double = 0
       Dim Tmp_TAX2 As Double = 0
       Dim tmp_TAX1_AMT As Double = 0
       Dim tmp_Rate_WOT As Double = 0
       Dim tmp_Rate_WTT As Double = 0
       Dim tmp_Company_Country As String = ""
       ' Every tax amount, MC_AMT, SC_AMT and each line's Rate x Qty in the gross is rounded to
       ' this many decimals (5), while the discount ratio is rounded to 10.
       Dim tmp_round_decimal As Short = 5
       Dim tmp_MC_Per As Double = 0
       Dim tmp_SC_Per As Double = 0
       Dim tmp_oh_Val As Double = 0
       Dim tmp_sch_Per As Double = 0
       Dim tmp_rate As Double = 0
       Dim tmp_rate_old As Double = 0
       Dim tmp_Taxable_Amt As Double = 0
       ' Assigning 0 makes it False. It turns True only when the discount equals the gross
       ' exactly, and in this function only the exclusive path reads it.
       Dim tmp_toggle_disc_Amt As Boolean = 0

       Tmp_Select = "SELECT TAX_Country FROM FI_COMPANY_MASTER"
       ' An empty FI_COMPANY_MASTER table fails below at Rows(0) with an exception instead of
       ' returning False.
       Tmp_ds = GetDataSet_FROM_CURRENT_SESSION(Tmp_Select, Tmp_return_error)
       If Tmp_ds.Tables(0).Rows(0).Item(0).ToString.Trim = "NA" Then
           tmp_Company_Country = Tmp_ds.Tables(0).Rows(0).Item(0).ToString.Trim
       End If

       ' The first FI_COMPANY_MASTER row decides the path for every line. "NA" zeroes all tax.
       ' "INDIA" and "U.A.E." decide how the tax amount is split between TAX1_RAmt and TAX2_RAmt.
       tmp_Company_Country = Tmp_ds.Tables(0).Rows(0).Item(0).ToString.Trim

       ' Inclusive and exclusive lines derive their rates differently, so every line must share
       ' the first line's price mode. A bill with no lines raises an exception at Rows(0).
       If tmp_Company_Country <> "NA" Then
           ' Only taxed countries are checked, because the NA path overwrites TAX_Price_Mode with
           ' 'NA' on every line anyway.
           Tmp_Select = "select TAX_Price_Mode from fi_giisftr WHERE REF_NO=" & X_Ref_No
           Tmp_ds = GetDataSet_FROM_CURRENT_SESSION(Tmp_Select, Tmp_return_error)
           Dim tmp_price_Mode As String = Tmp_ds.Tables(0).Rows(0)("TAX_Price_Mode").ToString.Trim
           Dim I As Short
           For I = 0 To Tmp_ds.Tables(0).Rows.Count - 1
               ' Values are trimmed before comparing, so trailing spaces do not count as a
               ' different mode, and a bill whose lines all have a blank mode also passes.
               If Tmp_ds.Tables(0).Rows(I)("TAX_Price_Mode").ToString.Trim <> tmp_price_Mode Then
                   X_Return_Error = "TAX Different Price Method (Inclusive+Exclusive) not allowed in one Bill....!"
                   Return False
               End If
           Next
       End If
       Dim tmp_Gross_Amt_Bill_Wise As Double = 0
       Dim tmp_Disc_Amt_Bill_Wise As Double = 0
       Dim tmp_Disc_Perc_Bill_Wise As Double = 0
       ' Only the first FI_GIISHEAD row is read, and a bill without a head row raises an exception
       ' at Rows(0).
       Tmp_Select = "SELECT Discount_Amount FROM FI_GIISHEAD WHERE REF_NO=" & X_Ref_No
       Tmp_ds = GetDataSet_FROM_CURRENT_SESSION(Tmp_Select, Tmp_return_error)
       If Tmp_return_error.Trim <> "" Then
           X_Return_Error = Tmp_return_error
           Return False
       End If
       ' A zero discount leaves the ratio at 0, which every later test reads as no bill discount.
       If Val(Tmp_ds.Tables(0).Rows(0).Item(0).ToString.Trim) <> 0 Then
           ' A negative Discount_Amount also passes the <> 0 test and gives a negative ratio,
           ' which makes the later (1 - ratio) factor larger than 1 and raises the rates.
           tmp_Disc_Amt_Bill_Wise = Val(Tmp_ds.Tables(0).Rows(0).Item(0).ToString.Trim)
           ''*****************08/02/2019 For Taxable Calculation (Disc of Transaction Value)
           Tmp_Select = "SELECT Rate,Rate_WOT,QTY,TAX1,TAX2 FROM FI_GIISFTR WHERE REf_NO =" & X_Ref_No
           ' This reads every line of the bill with no filter on tax or price mode, so the gross
           ' includes untaxed lines as well.
           Tmp_ds = GetDataSet_FROM_CURRENT_SESSION(Tmp_Select, Tmp_return_error)
           If Tmp_return_error.Trim <> "" Then
               X_Return_Error = Tmp_return_error
               Return False
           End If
           Dim I As Short
           For I = 0 To Tmp_ds.Tables(0).Rows.Count - 1
               ' Each line's Rate x Qty is rounded to 5 decimals before it is summed.
               tmp_Gross_Amt_Bill_Wise = tmp_Gross_Amt_Bill_Wise + Math.Round(Val(Tmp_ds.Tables(0).Rows(I)("Rate").ToString.Trim) * Val(Tmp_ds.Tables(0).Rows(I)("Qty").ToString.Trim), 5)
           Next
           ' A discount of 50 on a gross of 500 gives 0.1, so each rate is later multiplied by
           ' 0.9. With a nonzero discount and a zero gross, the Double division gives Infinity
           ' instead of an exception.
           tmp_Disc_Perc_Bill_Wise = tmp_Disc_Amt_Bill_Wise / tmp_Gross_Amt_Bill_Wise
           ' At 10 decimals a ratio of 1/3 becomes 0.3333333333 before it is concatenated into the
           ' SQL below.
           tmp_Disc_Perc_Bill_Wise = Math.Round(tmp_Disc_Perc_Bill_Wise, 10)
           ' A discount equal to the whole gross sets the toggle, and the exclusive path then
           ' writes zero tax for every line.
           If tmp_Disc_Amt_Bill_Wise > 0 Then
               ' The test is an exact Double comparison, so a discount of 500 against a gross of
               ' 500.00001 does not set the toggle. When the toggle is set, the ratio is exactly
               ' 1.
               If tmp_Disc_Amt_Bill_Wise = tmp_Gross_Amt_Bill_Wise Then
                   tmp_toggle_disc_Amt = True
               End If
           End If
       End If
       ' Second read of the lines, this time with the tax columns. MC_PER and SC_PER are used only
       ' by the inclusive path.
       Tmp_Select = "select record_no"
       Tmp_Select = Tmp_Select & ",ITEM_CD"
       Tmp_Select = Tmp_Select & ",Rate"
       Tmp_Select = Tmp_Select & ",Rate_WTT"
       Tmp_Select = Tmp_Select & ",TAX1"
       Tmp_Select = Tmp_Select & ",TAX2"
       Tmp_Select = Tmp_Select & ",TAX_Price_Mode "
       Tmp_Select = Tmp_Select & ",MC_PER"
       Tmp_Select = Tmp_Select & ",SC_PER"
       Tmp_Select = Tmp_Select & " from FI_GIISFTR "
       Tmp_Select = Tmp_Select & " WHERE REF_NO = " & X_Ref_No
       ' Nothing has been written yet when this query fails, so returning False leaves the bill's
       ' lines as they were.
       Tmp_ds = GetDataSet_FROM_CURRENT_SESSION(Tmp_Select, Tmp_return_error)
       If Tmp_return_error.Trim <> "" Then
           X_Return_Error = Tmp_return_error
           Return False
       End If
       Dim I1 As Integer

       ' Tmp_TAX1, Tmp_TAX2, tmp_MC_Per and tmp_SC_Per are not cleared at the start of each pass.
       ' A value set on one line is still present on the next unless a later step assigns it.
       For I1 = 0 To Tmp_ds.Tables(0).Rows.Count - 1
           ' With no tax country, tax rates and amounts are cleared and the price mode is set to
           ' NA. Both rates become the discounted Rate.
           If tmp_Company_Country = "NA" Then
               Tmp_Select = "update fi_giisftr set"
               If tmp_Disc_Perc_Bill_Wise <> 0 Then
                   ' The ratio goes into the SQL as text, so the database computes Rate * (1 -
                   ' ratio) from the stored Rate, and this code never reads the result.
                   Tmp_Select = Tmp_Select & " Rate_WOT = Rate * " & (1 - tmp_Disc_Perc_Bill_Wise)
               Else
                   Tmp_Select = Tmp_Select & " Rate_WOT = Rate "
               End If
               ' NA also clears the stored tax percentages, whereas the taxed paths keep TAX1 and
               ' TAX2 and write only the amounts.
               Tmp_Select = Tmp_Select & ",TAX1 = 0 "
               Tmp_Select = Tmp_Select & ",TAX2 = 0 "
               Tmp_Select = Tmp_Select & ",TAX_Price_Mode='NA'"
               Tmp_Select = Tmp_Select & ",TAX1_RAmt = 0 "
               Tmp_Select = Tmp_Select & ",TAX2_RAmt = 0 "
               If tmp_Disc_Perc_Bill_Wise <> 0 Then
                   Tmp_Select = Tmp_Select & ",Rate_WTT = Rate * " & (1 - tmp_Disc_Perc_Bill_Wise)
               Else
                   Tmp_Select = Tmp_Select & ",Rate_WTT = Rate "
               End If
               Tmp_Select = Tmp_Select & " where ref_no = " & X_Ref_No
               Tmp_Select = Tmp_Select & " and  record_no = " & Val(Tmp_ds.Tables(0).Rows(I1)("record_no").ToString.Trim)
               ' Each line is written separately, keyed by ref_no and record_no.
               ExecuteSQL_Current_Session(Tmp_Select, Tmp_return_error)
               ' A failed update returns at once, and this function does not undo the lines it
               ' already updated earlier in the loop.
               If Tmp_return_error.Trim <> "" Then
                   X_Return_Error = Tmp_return_error
                   Return False
               End If
           Else
               ' A line counts as taxed when either percentage is above 0. A line whose
               ' percentages are both 0 or blank goes to the untaxed branch at the end, because
               ' Val of empty text is 0.
               If Val(Tmp_ds.Tables(0).Rows(I1)("TAX1").ToString.Trim) > 0 Or Val(Tmp_ds.Tables(0).Rows(I1)("TAX2").ToString.Trim) > 0 Then
                   ' The mode must equal "Inclusive" exactly after trimming, and any other text,
                   ' including a blank, is treated as exclusive.
                   If Tmp_ds.Tables(0).Rows(I1)("TAX_Price_Mode").ToString.Trim = "Inclusive" Then
                       tmp_MC_Per = Val(Tmp_ds.Tables(0).Rows(I1)("MC_PER").ToString.Trim)
                       tmp_SC_Per = Val(Tmp_ds.Tables(0).Rows(I1)("SC_PER").ToString.Trim)
                       tmp_rate = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim)
                       ' Inclusive tax is taken back out of the rate. Rate 118 with TAX1 9 and
                       ' TAX2 9 gives factor 1.18 and tax 118 - 100 = 18.
                       tmp_Int_Value = (1 + (Val(Tmp_ds.Tables(0).Rows(I1)("TAX1").ToString.Trim) + Val(Tmp_ds.Tables(0).Rows(I1)("TAX2").ToString.Trim)) / 100)
                       ' The result is rounded to 5 decimals. Rate 100 at 18 percent gives 100 -
                       ' 84.74576 = 15.25424.
                       tmp_TAX1_AMT = Math.Round(Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) - Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) / tmp_Int_Value, tmp_round_decimal)
                       ' A discount equal to the whole gross leaves no taxable value, so the tax
                       ' is 0.
                       If tmp_Disc_Amt_Bill_Wise > 0 Then
                           If tmp_Disc_Amt_Bill_Wise = tmp_Gross_Amt_Bill_Wise Then
                               tmp_TAX1_AMT = 0
                           End If
                       End If
                       ' These are reset on every inclusive line, so a line without MC_PER or
                       ' SC_PER writes 0 for MC_AMT and SC_AMT instead of the previous line's
                       ' amounts.
                       tmp_oh_Val = 0
                       tmp_sch_Per = 0
                       ' The tax is recomputed from the combined factor only when the line has
                       ' MC_PER or SC_PER. Otherwise the amount from the plain tax factor above
                       ' stands.
                       If tmp_MC_Per > 0 Or tmp_SC_Per > 0 Then

                           tmp_rate = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim)

                           Tmp_TAX1 = Val(Tmp_ds.Tables(0).Rows(I1)("TAX1").ToString.Trim)
                           Tmp_TAX2 = Val(Tmp_ds.Tables(0).Rows(I1)("TAX2").ToString.Trim)
                           ' Tmp_TAX1 and Tmp_TAX2 hold the tax percentages here. The INDIA and
                           ' U.A.E. branches below replace them with amounts. The factor adds
                           ' MC_PER and SC_PER to the tax rates, plus TAX1 charged on the
                           ' surcharge (SC_PER * TAX1 / 10000). For rate 120, TAX1 5, TAX2 0,
                           ' SC_PER 10 and MC_PER 5 the factor is 1.205.
                           Tmp_int_value = 1 + (Tmp_TAX1 + Tmp_TAX2 + tmp_SC_Per + tmp_MC_Per) / 100

                           ' VB names ignore case, so Tmp_int_value, Tmp_TAX1_AMT and
                           ' Tmp_round_decimal are the same locals as tmp_Int_Value, tmp_TAX1_AMT
                           ' and tmp_round_decimal. This line overwrites the plain tax factor used
                           ' earlier.
                           Tmp_int_value = Tmp_int_value + (tmp_SC_Per * Tmp_TAX1 / 100 / 100)

                           ' TAX1 is charged on the base and on the surcharge. Continuing the
                           ' example: 120 / 1.205 = 99.58506, times (5 + 0.5) / 100 gives
                           ' 5.47718.
                           Tmp_TAX1_AMT = Math.Round(((tmp_rate / tmp_Int_Value) * (Tmp_TAX1 + (tmp_SC_Per * Tmp_TAX1 / 100)) / 100), Tmp_round_decimal)

                           ' The divisor is 1 + MC_PER / 100, so rate 120 with MC_PER 5
                           ' stores 114.28571 as MC_AMT.
                           tmp_oh_Val = Math.Round(Val(tmp_rate) / (1 + tmp_MC_Per / 100), Tmp_round_decimal)

                           ' This has the same form as MC_AMT but uses SC_PER: rate 120 with
                           ' SC_PER 10 stores 109.09091 as SC_AMT.
                           tmp_sch_Per = Math.Round(Val(tmp_rate) / (1 + tmp_SC_Per / 100), Tmp_round_decimal)

                       End If
                       ' The tax shrinks in step with the bill discount: 18 at ratio 0.1 becomes
                       ' 16.2.
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           tmp_TAX1_AMT = Math.Round(tmp_TAX1_AMT - (tmp_TAX1_AMT * tmp_Disc_Perc_Bill_Wise), tmp_round_decimal)
                       End If
                       ' For any country other than INDIA and U.A.E., neither block assigns
                       ' Tmp_TAX1 or Tmp_TAX2, so the amounts written are whatever those variables
                       ' already hold from earlier steps or earlier lines.
                       If tmp_Company_Country = "INDIA" Then
                           ' With both rates set, the total is split into equal halves. Otherwise
                           ' each rate is applied on its own to the undiscounted Rate, and a zero
                           ' rate gives a zero amount.
                           If Val(Tmp_ds.Tables(0).Rows(I1)("TAX1").ToString.Trim) > 0 And Val(Tmp_ds.Tables(0).Rows(I1)("TAX2".ToString.Trim)) > 0 Then
                               ' Both halves come from the same total, so 16.2 gives 8.1 and 8.1.
                               ' Because each half is rounded to 5 decimals on its own, the pair
                               ' can differ from the total by 0.00001.
                               Tmp_TAX1 = Math.Round((tmp_TAX1_AMT) / 2, tmp_round_decimal)
                               Tmp_TAX2 = Math.Round((tmp_TAX1_AMT) / 2, tmp_round_decimal)
                           Else
                               Dim tmp_Int_Value_TAX3 As Double
                               Dim tmp_Int_Value_TAX4 As Double
                               ' Example: Rate 112 with TAX1 12 and TAX2 0 gives Tmp_TAX1 = 112 -
                               ' 100 = 12 and Tmp_TAX2 = 0, and neither amount is reduced by the
                               ' bill discount.
                               tmp_Int_Value_TAX3 = 1 + Val(Tmp_ds.Tables(0).Rows(I1)("TAX1").ToString.Trim) / 100
                               tmp_Int_Value_TAX4 = 1 + Val(Tmp_ds.Tables(0).Rows(I1)("TAX2").ToString.Trim) / 100
                               If tmp_Int_Value_TAX3 > 1 Then
                                   Tmp_TAX1 = Math.Round(Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) - Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) / tmp_Int_Value_TAX3, tmp_round_decimal)
                               Else
                                   Tmp_TAX1 = 0
                               End If
                               If tmp_Int_Value_TAX4 > 1 Then
                                   Tmp_TAX2 = Math.Round(Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) - Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) / tmp_Int_Value_TAX4, tmp_round_decimal)
                               Else
                                   Tmp_TAX2 = 0
                               End If
                           End If
                       End If
                       ' U.A.E. carries the whole tax in TAX1_RAmt, and TAX2_RAmt is always 0.
                       If tmp_Company_Country = "U.A.E." Then
                           ' Dividing by 1 changes nothing. The whole discounted amount goes to
                           ' TAX1_RAmt.
                           Tmp_TAX1 = Math.Round(tmp_TAX1_AMT / 1, tmp_round_decimal)
                           Tmp_TAX2 = 0
                       End If
                       ' Inclusive: Rate_WTT is the discounted price and Rate_WOT is that price
                       ' less tax. Rate 118 at ratio 0.1 with tax 16.2 gives 106.2 and 90.
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           tmp_Rate_WOT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) * (1 - tmp_Disc_Perc_Bill_Wise) - Tmp_TAX1 - Tmp_TAX2
                           tmp_Rate_WTT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) * (1 - tmp_Disc_Perc_Bill_Wise)
                       Else
                           tmp_Rate_WOT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) - Tmp_TAX1 - Tmp_TAX2
                           tmp_Rate_WTT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim)
                       End If
                   Else
                       ' Exclusive tax is added on top of the rate. Rate 100 at 18 percent gives
                       ' 18.
                       Tmp_Int_Value = 1 + (Val(Tmp_ds.Tables(0).Rows(I1)("TAX1").ToString.Trim) + Val(Tmp_ds.Tables(0).Rows(I1)("TAX2").ToString.Trim)) / 100


                       tmp_TAX1_AMT = Math.Round(Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) * Tmp_Int_Value - Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim), tmp_round_decimal)
                       ' With the toggle set the ratio is 1, so the discount step below would also
                       ' give 0.
                       If tmp_toggle_disc_Amt = True Then
                           tmp_TAX1_AMT = 0
                       End If
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           tmp_TAX1_AMT = Math.Round(tmp_TAX1_AMT - (tmp_TAX1_AMT * tmp_Disc_Perc_Bill_Wise), tmp_round_decimal)
                       End If

                       If tmp_Company_Country = "INDIA" Then
                           ' These halves are replaced by the per-rate amounts computed just
                           ' below, before anything is written.
                           Tmp_TAX1 = Math.Round(tmp_TAX1_AMT / 2, tmp_round_decimal)
                           Tmp_TAX2 = Math.Round(tmp_TAX1_AMT / 2, tmp_round_decimal)

                           ' These per-rate amounts share the discounted tax in proportion to each rate and
                           ' are the values written. Rate 100 with TAX1 12 and TAX2 0 gives 12 and 0.
                           Dim tmp_Int_Value_TAX3 As Double
                           Dim tmp_Int_Value_TAX4 As Double
                           tmp_Int_Value_TAX3 = 1 + Val(Tmp_ds.Tables(0).Rows(I1)("TAX1").ToString.Trim) / 100
                           tmp_Int_Value_TAX4 = 1 + Val(Tmp_ds.Tables(0).Rows(I1)("TAX2").ToString.Trim) / 100
                           If tmp_Int_Value_TAX3 > 1 Then
                               ' The divisor is the combined rate over 100. For Rate 100 with TAX1
                               ' 9 and TAX2 9 at ratio 0.1, the total of 16.2 times 0.09 / 0.18
                               ' gives 8.1 for each rate.
                               Tmp_TAX1 = Math.Round(tmp_TAX1_AMT * (tmp_Int_Value_TAX3 - 1) / (Tmp_Int_Value - 1), tmp_round_decimal)
                           Else
                               Tmp_TAX1 = 0
                           End If
                           If tmp_Int_Value_TAX4 > 1 Then
                               Tmp_TAX2 = Math.Round(tmp_TAX1_AMT * (tmp_Int_Value_TAX4 - 1) / (Tmp_Int_Value - 1), tmp_round_decimal)
                           Else
                               Tmp_TAX2 = 0
                           End If

                       End If
                       If tmp_Company_Country = "U.A.E." Then
                           Tmp_TAX1 = Math.Round(tmp_TAX1_AMT / 1, tmp_round_decimal)
                           Tmp_TAX2 = 0
                       End If
                       ' Exclusive: Rate_WOT is the discounted rate and Rate_WTT adds the tax.
                       ' Rate 100 at ratio 0.1 with tax 16.2 gives 90 and 106.2.
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           ' Here the Rate text is multiplied without Val, so VB converts it with
                           ' its own string-to-Double rules and throws InvalidCastException on
                           ' text it cannot parse, where Val would return 0.
                           tmp_Rate_WOT = Math.Round((Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) * (1 - tmp_Disc_Perc_Bill_Wise), tmp_round_decimal)
                           ' Rate_WTT is built from the already rounded Rate_WOT plus both
                           ' amounts, not recomputed from Rate.
                           tmp_Rate_WTT = tmp_Rate_WOT + Tmp_TAX1 + Tmp_TAX2
                       Else
                           tmp_Rate_WOT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim)
                           tmp_Rate_WTT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) + Tmp_TAX1 + Tmp_TAX2
                       End If
                   End If
                   ' Each taxed line writes its computed values as literal numbers in one UPDATE
                   ' keyed by ref_no and record_no. The Doubles become text through VB's string
                   ' conversion, which follows the current culture's number format.
                   Tmp_Select = "update fi_giisftr set"
                   Tmp_Select = Tmp_Select & " Rate_WOT = " & tmp_Rate_WOT

                   Tmp_Select = Tmp_Select & ",TAX1_RAmt = " & Tmp_TAX1
                   Tmp_Select = Tmp_Select & ",TAX2_RAmt = " & Tmp_TAX2
                   Tmp_Select = Tmp_Select & ",Rate_WTT = " & tmp_Rate_WTT

                   ' Only the inclusive path sets these four values. The whole bill shares one
                   ' price mode, so on an exclusive bill they stay 0.
                   Tmp_Select = Tmp_Select & ",MC_PER = " & tmp_MC_Per
                   Tmp_Select = Tmp_Select & ",MC_AMT = " & tmp_oh_Val
                   Tmp_Select = Tmp_Select & ",SC_PER = " & tmp_SC_Per
                   Tmp_Select = Tmp_Select & ",SC_AMT = " & tmp_sch_Per

                   Tmp_Select = Tmp_Select & " where ref_no = " & X_Ref_No
                   Tmp_Select = Tmp_Select & " and  record_no = " & Val(Tmp_ds.Tables(0).Rows(I1)("record_no").ToString.Trim)
                   ' On failure the function returns False at once, and the lines written before
                   ' this one stay written.
                   ExecuteSQL_Current_Session(Tmp_Select, Tmp_return_error)
                   If Tmp_return_error.Trim <> "" Then
                       X_Return_Error = Tmp_return_error
                       Return False
                   End If
               Else
                   ' Untaxed line in a taxed bill: tax amounts are 0 and both rates equal the
                   ' discounted Rate.
                   Tmp_Select = "update fi_giisftr set"
                   ' Both price-mode branches build the same Rate_WOT text, so an untaxed line
                   ' gets the same rates whichever mode it has.
                   If Tmp_ds.Tables(0).Rows(I1)("Tax_Price_Mode").ToString.Trim = "Inclusive" Then
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           Tmp_Select = Tmp_Select & " Rate_WOT = Rate * " & (1 - tmp_Disc_Perc_Bill_Wise)
                       Else
                           Tmp_Select = Tmp_Select & " Rate_WOT = Rate "
                       End If
                   Else
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           Tmp_Select = Tmp_Select & " Rate_WOT = Rate * " & (1 - tmp_Disc_Perc_Bill_Wise)
                       Else
                           Tmp_Select = Tmp_Select & " Rate_WOT = Rate "
                       End If
                   End If
                   Tmp_Select = Tmp_Select & ",TAX1_RAmt = 0 "
                   Tmp_Select = Tmp_Select & ",TAX2_RAmt = 0 "
                   ' This branch does not touch the MC or SC columns, so an untaxed line keeps
                   ' whatever MC_PER, MC_AMT, SC_PER and SC_AMT it already had.
                   If tmp_Disc_Perc_Bill_Wise <> 0 Then
                       Tmp_Select = Tmp_Select & ",Rate_WTT = Rate * " & (1 - tmp_Disc_Perc_Bill_Wise)
                   Else
                       Tmp_Select = Tmp_Select & ",Rate_WTT = Rate  "
                   End If
                   Tmp_Select = Tmp_Select & " where ref_no = " & X_Ref_No
                   Tmp_Select = Tmp_Select & " and  record_no = " & Val(Tmp_ds.Tables(0).Rows(I1)("record_no").ToString.Trim)
                   ExecuteSQL_Current_Session(Tmp_Select, Tmp_return_error)
                   If Tmp_return_error.Trim <> "" Then
                       X_Return_Error = Tmp_return_error
                       Return False
                   End If
               End If
           End If
       Next
       ' Reached after every line is updated. An NA bill with no lines also reaches here without
       ' writing anything.
       Return True
   End Function
   ''' <summary>
   ''' Same recalculation as above. Here a bill discount ratio of 0 means no discount, and the
   ''' INDIA split always halves the tax.
   ''' </summary>
   Private Function Update_Tax_Module_Backup_19_Oct_19(ByVal X_Ref_No As Int64, ByRef X_Return_Error As String) As Boolean
       Dim Tmp_ds As New DataSet
       Dim Tmp_Select As String = ""
       Dim Tmp_return_error As String = ""
       Dim tmp_Int_Value As Double = 0
       Dim Tmp_TAX1 As Double = 0
       Dim Tmp_TAX2 As Double = 0
       Dim tmp_TAX1_AMT As Double = 0
       Dim tmp_Rate_WOT As Double = 0
       Dim tmp_Rate_WTT As Double = 0
       Dim tmp_Company_Country As String = ""
       Dim tmp_round_decimal As Short = 5
       Dim tmp_MC_Per As Double = 0
       Dim tmp_SC_Per As Double = 0
       Dim tmp_oh_Val As Double = 0
       Dim tmp_sch_Per As Double = 0
       Dim tmp_rate As Double = 0
       Dim tmp_rate_old As Double = 0
       Dim tmp_Taxable_Amt As Double = 0
       Dim tmp_toggle_disc_Amt As Boolean = 0

       ' These are the same first steps as in the function above: the country comes from the first
       ' FI_COMPANY_MASTER row, and then taxed countries get the single price-mode check.
       Tmp_Select = "SELECT TAX_Country FROM FI_COMPANY_MASTER"
       Tmp_ds = GetDataSet_FROM_CURRENT_SESSION(Tmp_Select, Tmp_return_error)
       If Tmp_ds.Tables(0).Rows(0).Item(0).ToString.Trim = "NA" Then
           tmp_Company_Country = Tmp_ds.Tables(0).Rows(0).Item(0).ToString.Trim
       End If

       tmp_Company_Country = Tmp_ds.Tables(0).Rows(0).Item(0).ToString.Trim

       If tmp_Company_Country <> "NA" Then
           Tmp_Select = "select TAX_Price_Mode from fi_giisftr WHERE REF_NO=" & X_Ref_No
           Tmp_ds = GetDataSet_FROM_CURRENT_SESSION(Tmp_Select, Tmp_return_error)
           ' A bill with no lines raises an exception here at Rows(0) for every country except NA.
           Dim tmp_price_Mode As String = Tmp_ds.Tables(0).Rows(0)("TAX_Price_Mode").ToString.Trim
           Dim I As Short
           For I = 0 To Tmp_ds.Tables(0).Rows.Count - 1
               If Tmp_ds.Tables(0).Rows(I)("TAX_Price_Mode").ToString.Trim <> tmp_price_Mode Then
                   X_Return_Error = "TAX Different Price Method (Inclusive+Exclusive) not allowed in one Bill....!"
                   Return False
               End If
           Next
       End If
       Dim tmp_Gross_Amt_Bill_Wise As Double = 0
       Dim tmp_Disc_Amt_Bill_Wise As Double = 0
       ' 0 marks no bill discount in this function, and every discount test below compares with
       ' 0.
       Dim tmp_Disc_Perc_Bill_Wise As Double = 0
       ' Rows(0) here also requires a FI_GIISHEAD row for the bill, or an exception is raised.
       Tmp_Select = "SELECT Discount_Amount FROM FI_GIISHEAD WHERE REF_NO=" & X_Ref_No
       Tmp_ds = GetDataSet_FROM_CURRENT_SESSION(Tmp_Select, Tmp_return_error)
       If Tmp_return_error.Trim <> "" Then
           X_Return_Error = Tmp_return_error
           Return False
       End If
       ' Only a positive discount amount is applied here.
       If Val(Tmp_ds.Tables(0).Rows(0).Item(0).ToString.Trim) > 0 Then
           ' A zero or negative Discount_Amount leaves the ratio at 0, so a negative amount never
           ' raises the rates in this function.
           tmp_Disc_Amt_Bill_Wise = Val(Tmp_ds.Tables(0).Rows(0).Item(0).ToString.Trim)
           ''*****************08/02/2019 For Taxable Calculation (Disc of Transaction Value)
           Tmp_Select = "SELECT Rate,Rate_WOT,QTY,TAX1,TAX2 FROM FI_GIISFTR WHERE REf_NO =" & X_Ref_No
           Tmp_ds = GetDataSet_FROM_CURRENT_SESSION(Tmp_Select, Tmp_return_error)
           If Tmp_return_error.Trim <> "" Then
               X_Return_Error = Tmp_return_error
               Return False
           End If
           Dim I As Short
           For I = 0 To Tmp_ds.Tables(0).Rows.Count - 1
               tmp_Gross_Amt_Bill_Wise = tmp_Gross_Amt_Bill_Wise + Math.Round(Val(Tmp_ds.Tables(0).Rows(I)("Rate").ToString.Trim) * Val(Tmp_ds.Tables(0).Rows(I)("Qty").ToString.Trim), 5)
           Next
           ' A discount of 50 on a gross of 500 gives 0.1. Because the discount is positive here,
           ' a zero gross gives positive Infinity rather than an exception.
           tmp_Disc_Perc_Bill_Wise = tmp_Disc_Amt_Bill_Wise / tmp_Gross_Amt_Bill_Wise
           tmp_Disc_Perc_Bill_Wise = Math.Round(tmp_Disc_Perc_Bill_Wise, 10)
           If tmp_Disc_Amt_Bill_Wise > 0 Then
               ' This uses the same exact Double equality as above, and when the toggle is set the
               ' ratio is exactly 1.
               If tmp_Disc_Amt_Bill_Wise = tmp_Gross_Amt_Bill_Wise Then
                   tmp_toggle_disc_Amt = True
               End If
           End If
       End If
       Tmp_Select = "select record_no"
       Tmp_Select = Tmp_Select & ",ITEM_CD"
       Tmp_Select = Tmp_Select & ",Rate"
       Tmp_Select = Tmp_Select & ",Rate_WTT"
       Tmp_Select = Tmp_Select & ",TAX1"
       Tmp_Select = Tmp_Select & ",TAX2"
       Tmp_Select = Tmp_Select & ",TAX_Price_Mode "
       Tmp_Select = Tmp_Select & ",MC_PER"
       Tmp_Select = Tmp_Select & ",SC_PER"
       Tmp_Select = Tmp_Select & " from FI_GIISFTR "
       Tmp_Select = Tmp_Select & " WHERE REF_NO = " & X_Ref_No
       ' Nothing has been written when this query fails, so returning False leaves the lines
       ' unchanged.
       Tmp_ds = GetDataSet_FROM_CURRENT_SESSION(Tmp_Select, Tmp_return_error)
       If Tmp_return_error.Trim <> "" Then
           X_Return_Error = Tmp_return_error
           Return False
       End If
       Dim I1 As Integer
       For I1 = 0 To Tmp_ds.Tables(0).Rows.Count - 1
           ' This is the same NA update as above. Tax percentages and amounts are cleared, the
           ' mode becomes NA, and the database sets both rates from Rate and the ratio.
           If tmp_Company_Country = "NA" Then
               Tmp_Select = "update fi_giisftr set"
               If tmp_Disc_Perc_Bill_Wise <> 0 Then
                   Tmp_Select = Tmp_Select & " Rate_WOT = Rate * " & (1 - tmp_Disc_Perc_Bill_Wise)
               Else
                   Tmp_Select = Tmp_Select & " Rate_WOT = Rate "
               End If
               Tmp_Select = Tmp_Select & ",TAX1 = 0 "
               Tmp_Select = Tmp_Select & ",TAX2 = 0 "
               Tmp_Select = Tmp_Select & ",TAX_Price_Mode='NA'"
               Tmp_Select = Tmp_Select & ",TAX1_RAmt = 0 "
               Tmp_Select = Tmp_Select & ",TAX2_RAmt = 0 "
               If tmp_Disc_Perc_Bill_Wise <> 0 Then
                   Tmp_Select = Tmp_Select & ",Rate_WTT = Rate * " & (1 - tmp_Disc_Perc_Bill_Wise)
               Else
                   Tmp_Select = Tmp_Select & ",Rate_WTT = Rate "
               End If
               Tmp_Select = Tmp_Select & " where ref_no = " & X_Ref_No
               Tmp_Select = Tmp_Select & " and  record_no = " & Val(Tmp_ds.Tables(0).Rows(I1)("record_no").ToString.Trim)
               ' A failed update returns False, and lines already written in this loop stay
               ' written.
               ExecuteSQL_Current_Session(Tmp_Select, Tmp_return_error)
               If Tmp_return_error.Trim <> "" Then
                   X_Return_Error = Tmp_return_error
                   Return False
               End If
           Else
               ' As above, a line is taxed when either percentage is above 0, and blanks count as
               ' 0 through Val.
               If Val(Tmp_ds.Tables(0).Rows(I1)("TAX1").ToString.Trim) > 0 Or Val(Tmp_ds.Tables(0).Rows(I1)("TAX2").ToString.Trim) > 0 Then
                   If Tmp_ds.Tables(0).Rows(I1)("TAX_Price_Mode").ToString.Trim = "Inclusive" Then
                       tmp_MC_Per = Val(Tmp_ds.Tables(0).Rows(I1)("MC_PER").ToString.Trim)
                       tmp_SC_Per = Val(Tmp_ds.Tables(0).Rows(I1)("SC_PER").ToString.Trim)
                       tmp_rate = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim)
                       tmp_Int_Value = (1 + (Val(Tmp_ds.Tables(0).Rows(I1)("TAX1").ToString.Trim) + Val(Tmp_ds.Tables(0).Rows(I1)("TAX2").ToString.Trim)) / 100)
                       ' Plain inclusive tax before any MC or SC adjustment: rate 118 at 18
                       ' percent gives 118 - 100 = 18.
                       tmp_TAX1_AMT = Math.Round(Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) - Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) / tmp_Int_Value, tmp_round_decimal)
                       If tmp_Disc_Amt_Bill_Wise > 0 Then
                           If tmp_Disc_Amt_Bill_Wise = tmp_Gross_Amt_Bill_Wise Then
                               tmp_TAX1_AMT = 0
                           End If
                       End If
                       ' These are reset per inclusive line so MC_AMT and SC_AMT do not carry over
                       ' from the previous line.
                       tmp_oh_Val = 0
                       tmp_sch_Per = 0
                       If tmp_MC_Per > 0 Or tmp_SC_Per > 0 Then

                           tmp_rate = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim)

                           Tmp_TAX1 = Val(Tmp_ds.Tables(0).Rows(I1)("TAX1").ToString.Trim)
                           Tmp_TAX2 = Val(Tmp_ds.Tables(0).Rows(I1)("TAX2").ToString.Trim)
                           ' Tmp_int_value is the same local as tmp_Int_Value because VB names
                           ' ignore case. The factor adds MC_PER and SC_PER to the tax rates, plus
                           ' TAX1 on the surcharge.
                           Tmp_int_value = 1 + (Tmp_TAX1 + Tmp_TAX2 + tmp_SC_Per + tmp_MC_Per) / 100

                           Tmp_int_value = Tmp_int_value + (tmp_SC_Per * Tmp_TAX1 / 100 / 100)

                           ' TAX2 does not appear in this amount, so for a line with both rates
                           ' above 0 the recomputed total covers TAX1 on the base and the
                           ' surcharge only.
                           Tmp_TAX1_AMT = Math.Round(((tmp_rate / tmp_Int_Value) * (Tmp_TAX1 + (tmp_SC_Per * Tmp_TAX1 / 100)) / 100), Tmp_round_decimal)

                           tmp_oh_Val = Math.Round(Val(tmp_rate) / (1 + tmp_MC_Per / 100), Tmp_round_decimal)

                           ' SC_AMT is Rate / (1 + SC_PER / 100): rate 120 with SC_PER 10 gives
                           ' 109.09091.
                           tmp_sch_Per = Math.Round(Val(tmp_rate) / (1 + tmp_SC_Per / 100), Tmp_round_decimal)

                       End If
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           tmp_TAX1_AMT = Math.Round(tmp_TAX1_AMT - (tmp_TAX1_AMT * tmp_Disc_Perc_Bill_Wise), tmp_round_decimal)
                       End If
                       ' INDIA always splits the tax amount into equal halves here, whichever
                       ' rates are set. Tax 18 gives 9 and 9.
                       If tmp_Company_Country = "INDIA" Then
                           Tmp_TAX1 = Math.Round((tmp_TAX1_AMT) / 2, tmp_round_decimal)
                           Tmp_TAX2 = Math.Round((tmp_TAX1_AMT) / 2, tmp_round_decimal)
                       End If
                       ' For countries other than INDIA and U.A.E., Tmp_TAX1 and Tmp_TAX2 are not
                       ' assigned on this path, so the update writes the values they already hold.
                       If tmp_Company_Country = "U.A.E." Then
                           Tmp_TAX1 = Math.Round(tmp_TAX1_AMT / 1, tmp_round_decimal)
                           Tmp_TAX2 = 0
                       End If
                       ' Rate 118 at ratio 0.1 with INDIA halves of 8.1 each gives Rate_WTT 106.2
                       ' and Rate_WOT 90.
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           tmp_Rate_WOT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) * (1 - tmp_Disc_Perc_Bill_Wise) - Tmp_TAX1 - Tmp_TAX2
                           tmp_Rate_WTT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) * (1 - tmp_Disc_Perc_Bill_Wise)
                       Else
                           tmp_Rate_WOT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) - Tmp_TAX1 - Tmp_TAX2
                           tmp_Rate_WTT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim)
                       End If


                   Else
                       Tmp_Int_Value = 1 + (Val(Tmp_ds.Tables(0).Rows(I1)("TAX1").ToString.Trim) + Val(Tmp_ds.Tables(0).Rows(I1)("TAX2").ToString.Trim)) / 100
                       ' Exclusive tax is Rate x factor - Rate: rate 100 at 12 percent gives 112 -
                       ' 100 = 12.
                       tmp_TAX1_AMT = Math.Round(Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) * Tmp_Int_Value - Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim), tmp_round_decimal)
                       ' As above, only the exclusive path reads the toggle, and a full-gross
                       ' discount writes zero tax.
                       If tmp_toggle_disc_Amt = True Then
                           tmp_TAX1_AMT = 0
                       End If
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           tmp_TAX1_AMT = Math.Round(tmp_TAX1_AMT - (tmp_TAX1_AMT * tmp_Disc_Perc_Bill_Wise), tmp_round_decimal)
                       End If
                       ' Exclusive INDIA tax is also halved. Tax 18 at ratio 0.1 is 16.2, giving
                       ' 8.1 and 8.1.
                       If tmp_Company_Country = "INDIA" Then
                           Tmp_TAX1 = Math.Round(tmp_TAX1_AMT / 2, tmp_round_decimal)
                           Tmp_TAX2 = Math.Round(tmp_TAX1_AMT / 2, tmp_round_decimal)
                       End If
                       ' U.A.E. keeps the whole discounted amount in TAX1_RAmt, and TAX2_RAmt is
                       ' written as 0.
                       If tmp_Company_Country = "U.A.E." Then
                           Tmp_TAX1 = Math.Round(tmp_TAX1_AMT / 1, tmp_round_decimal)
                           Tmp_TAX2 = 0
                       End If
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           ' As in the function above, the Rate text is converted without Val, so
                           ' unparseable text throws instead of becoming 0.
                           tmp_Rate_WOT = Math.Round((Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) * (1 - tmp_Disc_Perc_Bill_Wise), tmp_round_decimal)
                           tmp_Rate_WTT = tmp_Rate_WOT + Tmp_TAX1 + Tmp_TAX2
                       Else
                           tmp_Rate_WOT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim)
                           tmp_Rate_WTT = Val(Tmp_ds.Tables(0).Rows(I1)("Rate").ToString.Trim) + Tmp_TAX1 + Tmp_TAX2
                       End If
                   End If
                   ' One UPDATE per taxed line, keyed by ref_no and record_no, with the Doubles
                   ' turned into text by VB's culture-dependent string conversion.
                   Tmp_Select = "update fi_giisftr set"
                   Tmp_Select = Tmp_Select & " Rate_WOT = " & tmp_Rate_WOT

                   Tmp_Select = Tmp_Select & ",TAX1_RAmt = " & Tmp_TAX1
                   Tmp_Select = Tmp_Select & ",TAX2_RAmt = " & Tmp_TAX2
                   Tmp_Select = Tmp_Select & ",Rate_WTT = " & tmp_Rate_WTT

                   ' On an exclusive bill no line sets these, so they stay 0 because the bill
                   ' shares one price mode.
                   Tmp_Select = Tmp_Select & ",MC_PER = " & tmp_MC_Per
                   Tmp_Select = Tmp_Select & ",MC_AMT = " & tmp_oh_Val
                   Tmp_Select = Tmp_Select & ",SC_PER = " & tmp_SC_Per
                   Tmp_Select = Tmp_Select & ",SC_AMT = " & tmp_sch_Per

                   Tmp_Select = Tmp_Select & " where ref_no = " & X_Ref_No
                   Tmp_Select = Tmp_Select & " and  record_no = " & Val(Tmp_ds.Tables(0).Rows(I1)("record_no").ToString.Trim)
                   ExecuteSQL_Current_Session(Tmp_Select, Tmp_return_error)
                   ' A failed update returns False at once, and this function does not undo lines
                   ' it already wrote.
                   If Tmp_return_error.Trim <> "" Then
                       X_Return_Error = Tmp_return_error
                       Return False
                   End If
               Else
                   ' Both price-mode branches below produce the same text, so an untaxed line's
                   ' rates do not depend on its mode.
                   Tmp_Select = "update fi_giisftr set"
                   If Tmp_ds.Tables(0).Rows(I1)("Tax_Price_Mode").ToString.Trim = "Inclusive" Then
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           Tmp_Select = Tmp_Select & " Rate_WOT = Rate * " & (1 - tmp_Disc_Perc_Bill_Wise)
                       Else
                           Tmp_Select = Tmp_Select & " Rate_WOT = Rate "
                       End If
                   Else
                       If tmp_Disc_Perc_Bill_Wise <> 0 Then
                           Tmp_Select = Tmp_Select & " Rate_WOT = Rate * " & (1 - tmp_Disc_Perc_Bill_Wise)
                       Else
                           Tmp_Select = Tmp_Select & " Rate_WOT = Rate "
                       End If
                   End If
                   Tmp_Select = Tmp_Select & ",TAX1_RAmt = 0 "
                   Tmp_Select = Tmp_Select & ",TAX2_RAmt = 0 "
                   ' As above, the MC and SC columns of an untaxed line are left as stored.
                   If tmp_Disc_Perc_Bill_Wise <> 0 Then
                       Tmp_Select = Tmp_Select & ",Rate_WTT = Rate * " & (1 - tmp_Disc_Perc_Bill_Wise)
                   Else
                       Tmp_Select = Tmp_Select & ",Rate_WTT = Rate  "
                   End If
                   Tmp_Select = Tmp_Select & " where ref_no = " & X_Ref_No
                   Tmp_Select = Tmp_Select & " and  record_no = " & Val(Tmp_ds.Tables(0).Rows(I1)("record_no").ToString.Trim)
                   ExecuteSQL_Current_Session(Tmp_Select, Tmp_return_error)
                   If Tmp_return_error.Trim <> "" Then
                       X_Return_Error = Tmp_return_error
                       Return False
                   End If
               End If
           End If
       Next
       ' Reached once every line has been written, or at once for an NA bill with no lines.
       Return True
   End Function

#End Region
End Class
