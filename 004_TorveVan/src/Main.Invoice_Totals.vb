' Recomputes invoice line amounts and the gross, tax and net totals from a C1FlexGrid of invoice
' rows, and writes the totals into labels passed in by the caller. Calc_Total_Value_INVOICE walks
' each data row and reads quantity, rate, tax percentages and price mode. It keeps three running
' totals whose meaning depends on whether prices include tax. It reads the discount and the
' previous gross from the labels, so those labels carry state from one call to the next.
' Calc_Total_Value_INVOICE_BACKUP does the same row walk without tax and derives net as gross
' minus discount, and both methods end by selecting the last row.
Imports System.Data.SqlClient
Imports System.Management
Imports C1.Win.C1FlexGrid
Imports System.Drawing

Partial Module Main

    ''' <summary>
    ''' Recomputes the line amounts and invoice totals from the grid and writes them to the labels.
    ''' Any exception is caught and its message shown; the labels may be left partly updated.
    ''' </summary>
    Public Sub Calc_Total_Value_INVOICE(FG1 As C1.Win.C1FlexGrid.C1FlexGrid, ByRef lbl_Gross_Value As Label, ByRef lbl_Net_Value As Label, ByRef lbl_Discount_Value As Label, lbl_TAX_Value As Label)
        Dim l_Amount As Double = 0
        Dim l_Gross_Total As Double = 0
        Dim l_Qty As Double = 0
        Dim l_rate As Double = 0
        Dim l_Rate_AVG As Double = 0
        Dim l_TAX_value As Double = 0
        Dim l_TAX_value_CGST As Double = 0
        Dim l_Basic_Value_AvG As Double = 0
        Dim l_Gross_Total_CGST As Double = 0
        Dim l_Gross_Total_SGST As Double = 0
        Dim l_Gross_Total_Avg As Double = 0
        ' Rounding places for per-unit tax values; the totals are later rounded to
        ' M_Company_Data.Rate_Decimal instead.
        Dim Rate_dec As Short = 5

        Dim l_mc_perentage As Double = 0

        Dim l_SC_perentage As Double = 0

        Dim l_CGST_IGST_PER_AMT As Double = 0
        Dim l_SGST_PER_AMT As Double = 0

        Dim l_TAX1_Percentage As Double = 0
        Dim l_TAX2_Percentage As Double = 0

        ' Discount_AVG starts at 1, meaning no discount; once set it holds the fraction of the
        ' price kept after discount, so a discount of 10 on a gross of 100 gives 0.9.
        Dim Discount_AVG As Double = 1
        Dim Discount_AVG_PER As Double = 1


        Dim str_Tax_pricE_Mode As String = ""
        Dim abc As Double = 1
        Dim l_TAX_value_avg As Double = 0
        Try


            Dim l_Row As Short
            ' Starts at row 1, skipping row 0, and treats every later row as an invoice line.
            For l_Row = 1 To FG1.Rows.Count - 1
                l_Qty = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Qty")).ToString.Trim)
                l_rate = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate")).ToString.Trim)

                ' Amount is the undiscounted Qty × Rate and is what gets written back to the
                ' Amount column.
                l_Amount = l_Qty * l_rate

                l_Gross_Total = l_Gross_Total + l_Amount
                str_Tax_pricE_Mode = FG1.Item(l_Row, FG1.Cols.IndexOf("Tax_Price_Mode")).ToString.Trim

                ' In Inclusive mode the Rate already contains tax, so tax is extracted from it;
                ' any other value is handled as tax on top.
                If str_Tax_pricE_Mode = "Inclusive" Then
                    ' The ratio uses the gross label as it stood before this call rewrites it, so
                    ' the labels must still hold the previous totals; with a zero discount or zero
                    ' gross the ratio stays 1.
                    If Val(lbl_Discount_Value.Text) <> 0 AndAlso Val(lbl_Gross_Value.Text.Replace(",", "")) <> 0 Then
                        Discount_AVG = CDbl(lbl_Discount_Value.Text.Replace(",", "")) / CDbl(lbl_Gross_Value.Text.Replace(",", ""))
                        Discount_AVG_PER = Discount_AVG

                        Discount_AVG = 1 - Discount_AVG
                    End If
                    l_rate = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate")).ToString.Trim)


                    l_Rate_AVG = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate")).ToString.Trim)



                    l_Basic_Value_AvG = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate_WTT")).ToString.Trim)

                    If Discount_AVG <> 1 Then
                        l_Rate_AVG = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate")).ToString.Trim) * Discount_AVG
                    Else
                        l_Rate_AVG = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate")).ToString.Trim)


                    End If

                    ' abc is the tax divisor: TAX1 5 and TAX2 0 give 1.05.
                    abc = (1 + (Val(FG1.Item(l_Row, FG1.Cols.IndexOf("TAX1_PER")).ToString.Trim) + Val(FG1.Item(l_Row, FG1.Cols.IndexOf("TAX2_PER")).ToString.Trim)) / 100)

                    l_mc_perentage = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("MC_PER")).ToString.Trim)
                    l_SC_perentage = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("SC_PER")).ToString.Trim)

                    l_TAX1_Percentage = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("TAX1_PER")).ToString.Trim)
                    l_TAX2_Percentage = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("TAX2_PER")).ToString.Trim)

                    If Discount_AVG <> 1 Then
                        l_rate = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate")).ToString.Trim) * Discount_AVG
                    Else
                        l_rate = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate")).ToString.Trim)


                    End If


                    ' Tax inside an inclusive price: a rate of 105 with abc 1.05 gives 105 − 100 =
                    ' 5, and a ratio of 0.9 first turns 105 into 94.5, giving 4.5.
                    l_TAX_value_avg = Math.Round(Val(l_Rate_AVG) - (Val(l_Rate_AVG) / abc), Rate_dec)

                    ' For U.A.E. the tax stays one amount; for any other country it is split into
                    ' two equal halves, so 5 becomes 2.5 and 2.5.
                    If M_Company_Data.TAX_Country = "U.A.E." Then
                        If l_mc_perentage > 0 Or l_SC_perentage > 0 Then
                            If Discount_AVG <> 1 Then
                                l_rate = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate")).ToString.Trim) * Discount_AVG
                            Else
                                l_rate = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate")).ToString.Trim)


                            End If
                            ' With MC or SC percentages, the divisor adds them plus SC's share of
                            ' TAX1: TAX1 5, SC 10 and MC 0 give 1.15 + 0.005 = 1.155, and a rate
                            ' of 115.5 then yields a tax of 100 × 5.5 / 100 = 5.5.
                            abc = 1 + (l_TAX1_Percentage + l_TAX2_Percentage + l_SC_perentage + l_mc_perentage) / 100

                            abc = abc + (l_SC_perentage * l_TAX1_Percentage) / 100 / (100)

                            l_TAX_value_avg = Math.Round((l_rate / abc) * (l_TAX1_Percentage + (l_SC_perentage * l_TAX1_Percentage) / 100) / 100, Rate_dec)

                            ' Per-unit portions of the rate for the MC and SC percentages taken
                            ' alone, each rounded to Rate_dec.
                            l_CGST_IGST_PER_AMT = Math.Round(l_rate - (l_rate / (1 + l_mc_perentage / 100)), Rate_dec)
                            l_SGST_PER_AMT = Math.Round(l_rate - (l_rate / (1 + l_SC_perentage / 100)), Rate_dec)

                        Else
                            l_TAX_value_avg = Math.Round(Val(l_Rate_AVG) - (Val(l_Rate_AVG) / abc), Rate_dec)

                        End If


                        l_TAX_value = Math.Round(l_TAX_value_avg / 1, Rate_dec)

                        l_TAX_value_CGST = 0
                    Else


                        l_TAX_value = Math.Round(l_TAX_value_avg / 2, Rate_dec)
                        l_TAX_value_CGST = Math.Round(l_TAX_value_avg / 2, Rate_dec)
                    End If

                    ' Inclusive totals: CGST and Avg both sum the discounted tax-inclusive price,
                    ' while SGST sums the extracted tax; l_rate here is the discounted rate set
                    ' above.
                    l_Gross_Total_CGST = l_Gross_Total_CGST + l_rate * l_Qty

                    l_Gross_Total_SGST = l_Gross_Total_SGST + (l_TAX_value + l_TAX_value_CGST) * l_Qty

                    l_Gross_Total_Avg = l_Gross_Total_Avg + (l_rate * l_Qty)
                Else
                    ' Same discount ratio as the inclusive branch, without keeping the percentage.
                    If Val(lbl_Discount_Value.Text) <> 0 AndAlso Val(lbl_Gross_Value.Text.Replace(",", "")) <> 0 Then
                        Discount_AVG = CDbl(lbl_Discount_Value.Text.Replace(",", "")) / CDbl(lbl_Gross_Value.Text.Replace(",", ""))
                        Discount_AVG = 1 - Discount_AVG
                    End If
                    If Discount_AVG <> 1 Then
                        l_Rate_AVG = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate")).ToString.Trim) * Discount_AVG
                    Else
                        l_Rate_AVG = Val(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate")).ToString.Trim)


                    End If

                    abc = (1 + (Val(FG1.Item(l_Row, FG1.Cols.IndexOf("TAX1_PER")).ToString.Trim) + Val(FG1.Item(l_Row, FG1.Cols.IndexOf("TAX2_PER")).ToString.Trim)) / 100)
                    ' Tax is added on top: a discounted rate of 100 with abc 1.05 gives 5.
                    l_TAX_value_avg = Math.Round((Val(l_Rate_AVG) * abc) - Val(l_Rate_AVG), Rate_dec)
                    ' l_rate here is still the undiscounted Rate read at the top of the loop. CGST
                    ' therefore sums the pre-discount base, SGST sums tax on the discounted rate,
                    ' and Avg holds base plus tax.
                    l_Gross_Total_CGST = l_Gross_Total_CGST + Math.Round((l_rate * l_Qty), 5)
                    l_Gross_Total_SGST = Math.Round(l_Gross_Total_SGST + (l_TAX_value_avg * l_Qty), 5)

                    l_Gross_Total_Avg = l_Gross_Total_Avg + Math.Round(l_rate * l_Qty, 5) + Math.Round((l_TAX_value_avg * l_Qty), 5)
                End If

                ' Rows whose BAR_CODE_NON_BAR_CODE is anything but "B" get red text on yellow from
                ' column 1 to the last column, through the style named Red.
                If FG1.Item(l_Row, FG1.Cols.IndexOf("BAR_CODE_NON_BAR_CODE")).ToString.Trim <> "B" Then
                    Dim cs4 As CellStyle = FG1.Styles.Add("Red")

                    cs4.ForeColor = Color.Red

                    cs4.BackColor = Color.Yellow

                    Dim cr1 As CellRange = FG1.GetCellRange(l_Row, 1, l_Row, FG1.Cols.Count - 1)

                    cr1.Style = cs4
                End If
                ' The grid shows the undiscounted Qty × Rate for each line.
                FG1.Item(l_Row, FG1.Cols.IndexOf("Amount")) = l_Amount
            Next

            Dim Ldbl_Discount As Double
            Ldbl_Discount = Val(lbl_Discount_Value.Text.Replace(",", ""))
            ' Totals are rounded to the company's rate decimals before formatting.
            l_Gross_Total_SGST = Math.Round(l_Gross_Total_SGST, M_Company_Data.Rate_Decimal)
            l_Gross_Total_CGST = Math.Round(l_Gross_Total_CGST, M_Company_Data.Rate_Decimal)
            l_Gross_Total_Avg = Math.Round(l_Gross_Total_Avg, M_Company_Data.Rate_Decimal)
            ' str_Tax_pricE_Mode still holds the last row's mode, so that row picks the label
            ' layout for the whole invoice; with no data rows it is empty and the exclusive layout
            ' applies.
            If str_Tax_pricE_Mode = "Inclusive" Then


                If M_Company_Data.Rate_Decimal = 2 Then
                    ' Inclusive layout: gross is the discounted sum with the discount added back,
                    ' and net is the discounted inclusive sum. A Rate_Decimal of 2 formats with
                    ' two decimals, and any other value with three.
                    lbl_Gross_Value.Text = Format(l_Gross_Total_CGST + Ldbl_Discount, "##,###,#0.00")
                    lbl_TAX_Value.Text = Format(l_Gross_Total_SGST, "##,###,#0.00")
                    lbl_Net_Value.Text = Format(l_Gross_Total_Avg, "##,###,#0.00")
                Else

                    lbl_Gross_Value.Text = Format(l_Gross_Total_CGST + Ldbl_Discount, "##,###,#0.000")
                    lbl_TAX_Value.Text = Format(l_Gross_Total_SGST, "##,###,#0.000")
                    lbl_Net_Value.Text = Format(l_Gross_Total_Avg, "##,###,#0.000")
                End If
            Else

                If M_Company_Data.Rate_Decimal = 2 Then
                    lbl_Gross_Value.Text = Format(l_Gross_Total_CGST, "##,###,#0.00")
                    lbl_TAX_Value.Text = Format(l_Gross_Total_SGST, "##,###,#0.00")
                    ' Exclusive layout: net is base plus tax minus the discount amount.
                    lbl_Net_Value.Text = Format(l_Gross_Total_Avg - Ldbl_Discount, "##,###,#0.00")
                Else
                    lbl_Gross_Value.Text = Format(l_Gross_Total_CGST, "##,###,#0.000")
                    lbl_TAX_Value.Text = Format(l_Gross_Total_SGST, "##,###,#0.000")
                    lbl_Net_Value.Text = Format(l_Gross_Total_Avg - Ldbl_Discount, "##,###,#0.000")
                End If
            End If
            ' Leaves the first data column of the last row selected.
            FG1.Select(FG1.Rows.Count - 1, 1, FG1.Rows.Count - 1, 1, False)
        Catch ex As Exception
            ' The message is shown in a modal dialog that is disposed after it closes; labels
            ' already set before the exception keep their new text.
            Dim MsgBox_Form As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim(), "", True, 0, True)
            MsgBox_Form.ShowDialog()
            MsgBox_Form.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Variant without tax: it fills Amount, sums gross and sets net to gross minus discount. It
    ''' reads cells through Convert.ToString, and its Catch discards any exception without notice.
    ''' </summary>
    Public Sub Calc_Total_Value_INVOICE_BACKUP(FG1 As C1.Win.C1FlexGrid.C1FlexGrid, ByRef lbl_Gross_Value As Label, ByRef lbl_Net_Value As Label, ByRef lbl_Discount_Value As Label)
        Dim l_Amount As Double = 0
        Dim l_Gross_Total As Double = 0

        Dim l_Qty As Double = 0
        Dim l_rate As Double = 0

        Try


            Dim l_Row As Short
            For l_Row = 1 To FG1.Rows.Count - 1
                l_Qty = Val(Convert.ToString(FG1.Item(l_Row, FG1.Cols.IndexOf("Qty"))).Trim)
                l_rate = Val(Convert.ToString(FG1.Item(l_Row, FG1.Cols.IndexOf("Rate"))).Trim)

                l_Amount = l_Qty * l_rate

                l_Gross_Total = l_Gross_Total + l_Amount
                If Convert.ToString(FG1.Item(l_Row, FG1.Cols.IndexOf("BAR_CODE_NON_BAR_CODE"))).Trim <> "B" Then
                    Dim cs4 As CellStyle = FG1.Styles.Add("Red")

                    cs4.ForeColor = Color.Red

                    cs4.BackColor = Color.Yellow

                    Dim cr1 As CellRange = FG1.GetCellRange(l_Row, 1, l_Row, FG1.Cols.Count - 1)

                    cr1.Style = cs4
                End If
                FG1.Item(l_Row, FG1.Cols.IndexOf("Amount")) = l_Amount
            Next
            If M_Company_Data.Rate_Decimal = 2 Then
                lbl_Gross_Value.Text = Format(l_Gross_Total, "##,###,#0.00")
                ' Net is read back from the gross label just formatted, so it uses the rounded
                ' value; commas are removed because Val stops at the first one.
                lbl_Net_Value.Text = Format(Val(lbl_Gross_Value.Text.Replace(",", "")) - _
                                            Val(lbl_Discount_Value.Text.Replace(",", "")), "##,###,#0.00")
            Else
                lbl_Gross_Value.Text = Format(l_Gross_Total, "##,###,#0.000")
                lbl_Net_Value.Text = Format(Val(lbl_Gross_Value.Text.Replace(",", "")) - _
                                            Val(lbl_Discount_Value.Text.Replace(",", "")), "##,###,#0.000")
            End If

            ' Ends with the same selection of the last row as the main method.
            FG1.Select(FG1.Rows.Count - 1, 1, FG1.Rows.Count - 1, 1, False)
        Catch ex As Exception

        End Try
    End Sub
End Module
