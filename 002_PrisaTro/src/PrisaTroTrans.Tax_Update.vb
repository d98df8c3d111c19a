' Recomputes the stored tax split and the net and gross unit rates for each line of one bill, in
' either the open tables or their _SETTLED copies when X_Sale_Or_Receipt is "Receipt". It reads
' the company tax country and checks the bill's price mode. It then turns the header discount into
' a fraction of the summed line values and issues one UPDATE per line. The branch for each line
' depends on the country, on whether the line is taxed, and on whether its rate includes tax. It
' uses the class's shared mOleDBCnn and mOleDBCommand, and reads failures from the error string
' that GetDataSet_FROM_CURRENT_SESSION_NEW and ExecuteSQL_Current_Session_NEW fill. Each early
' return closes a connection only if this method opened it.
Imports System.Data.OleDb


Partial Public Class PrisaTroTrans
    ''' <summary>
    ''' Recalculates and writes the tax, charges and net and gross rates of every line of bill
    ''' X_Ref_No. It returns False with X_Return_Error set when the price modes are mixed or a read
    ''' or a line update reports an error.
    ''' </summary>
    Public Function Update_Tax_Module(ByVal X_Ref_No As Long, ByRef X_Return_Error As String, Optional ByVal X_Sale_Or_Receipt As String = "", Optional ByVal X_Connection_Required As Boolean = False) As Boolean
        ' mDataSet is reassigned by each query below, so each block reads only the result of the
        ' query just before it.
        Dim mDataSet As New DataSet()
        Dim mSQLStr As String = ""
        Dim mErrorStr As String = ""

        Dim mTAX1_PER As Double = 0
        Dim mTax1_tot As Double = 0
        Dim mTax2_tot As Double = 0
        Dim mTAX1_RAMT As Double = 0
        ' These two values become a line's Rate_WOT and Rate_WTT in the tax update.
        Dim mTFull_ItList_Discount As Double = 0
        Dim mTGiisftr_Disc_Amt As Double = 0
        Dim mCurrCountry As String = ""
        ' Decimal places passed to Math.Round for the tax and charge amounts. The net rate without
        ' charges is rounded to 6 places and the discount fraction to 10.
        Dim mRound As Short = 5
        Dim mMC_Amt As Double = 0
        Dim mSC_Amt As Double = 0
        Dim mMCAMT_Tot As Double = 0
        Dim mSCAMT_Tot As Double = 0
        Dim mTRate As Double = 0
        Dim mDiscountAmt As Double = 0
        Dim mDiscountRowAmt As Double = 0
        ' Set when the header discount equals the summed Rate times Qty of the bill, which makes
        ' the exclusive branch write a zero tax amount.
        Dim mDiscountAmt_Full As Boolean = False


        Dim X As Short = 0
        ' Net price of an inclusive line with charges, once both charges and TAX1 have been taken
        ' out of Rate.
        Dim mTRateWoMT As Double = 0


        ' When X_Connection_Required is False, the caller must already have mOleDBCnn open and
        ' bound to mOleDBCommand. When it is True, the connection opened here is closed again at
        ' each return.
        If X_Connection_Required = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBCommand.Connection = mOleDBCnn
        End If

        ' TAX_Country is read from the first row of the company master, so that table must return
        ' at least one row. "NA" turns every line into an untaxed line, while "INDIA" and "U.A.E."
        ' choose how a tax amount is split between TAX1 and TAX2.
        mSQLStr = "SELECT TAX_Country FROM FI_COMPANY_MASTER"
        mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mSQLStr, mErrorStr, True)


        If mDataSet.Tables(0).Rows(0).Item(0).ToString.Trim = "NA" Then
            mCurrCountry = mDataSet.Tables(0).Rows(0).Item(0).ToString.Trim
        End If

        mCurrCountry = mDataSet.Tables(0).Rows(0).Item(0).ToString.Trim

        If mCurrCountry <> "NA" Then
            'Check notail PriceMode with Tax in Bill
            mSQLStr = "Select TAX_Price_Mode from fi_giisftr WHERE REF_NO=" & X_Ref_No
            If X_Sale_Or_Receipt = "Receipt" Then
                ' String.Replace is case-sensitive, so each table name is replaced in exactly the
                ' casing it was written in. The same holds for every later Receipt switch.
                mSQLStr = mSQLStr.Replace("fi_giisftr", "fi_giisftr_SETTLED")
            End If
            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mSQLStr, mErrorStr, True)

            ' The first line's price mode is the reference, and a line that differs from it
            ' rejects the whole bill before anything is written.
            Dim mTaxPriceMode = mDataSet.Tables(0).Rows(0).Item("TAX_Price_Mode").ToString.Trim

            For mI As Short = 0 To mDataSet.Tables(0).Rows.Count - 1
                If mDataSet.Tables(0).Rows(mI).Item("TAX_Price_Mode").ToString.Trim <> mTaxPriceMode Then
                    X_Return_Error = "TAX Different Price Method (Inclusive+Exclusive) Not allowed In one Bill....!"
                    If X_Connection_Required = True Then mOleDBCnn.Close()
                    Return False
                End If
            Next
        End If


        Dim mGiisftr_Disc_Amt As Double
        Dim mgiishead_Discount As Double
        Dim mItem_Disc_Amt As Double

        mGiisftr_Disc_Amt = 0
        mgiishead_Discount = 0
        mItem_Disc_Amt = 0

        ' The header discount is an amount for the whole bill; the block below turns it into a
        ' fraction applied equally to every line.
        mSQLStr = "Select Discount_Amount FROM FI_GIISHEAD WHERE REF_NO=" & X_Ref_No
        If X_Sale_Or_Receipt = "Receipt" Then
            mSQLStr = mSQLStr.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
        End If

        mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mSQLStr, mErrorStr, True)
        If mErrorStr.Trim <> "" Then
            X_Return_Error = mErrorStr
            If X_Connection_Required = True Then mOleDBCnn.Close()
            Return False
        End If

        ' With a zero or non-numeric discount (Val gives 0), the fraction stays 0 and every line
        ' keeps its undiscounted rate.
        If Val(mDataSet.Tables(0).Rows(0).Item(0).ToString.Trim) <> 0 Then
            mgiishead_Discount = Val(mDataSet.Tables(0).Rows(0).Item(0).ToString.Trim)

            mSQLStr = "Select Rate,Rate_WOT,QTY,TAX1,TAX2 FROM FI_GIISFTR WHERE REf_NO =" & X_Ref_No
            If X_Sale_Or_Receipt = "Receipt" Then
                mSQLStr = mSQLStr.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
            End If
            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mSQLStr, mErrorStr, True)
            If mErrorStr.Trim <> "" Then
                X_Return_Error = mErrorStr
                If X_Connection_Required = True Then mOleDBCnn.Close()
                Return False
            End If


            For mRow As Short = 0 To mDataSet.Tables(0).Rows.Count - 1
                ' Sums Rate times Qty per line, each product rounded to five places, as the base
                ' the discount is spread over.
                mGiisftr_Disc_Amt = mGiisftr_Disc_Amt + Math.Round(Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim) * Val(mDataSet.Tables(0).Rows(mRow).Item("Qty").ToString.Trim), 5)
            Next

            ' Example: a discount of 50 on lines worth 500 gives 0.1, so each rate below is
            ' multiplied by 0.9. A discount equal to the total gives 1 and also sets the
            ' full-discount flag.
            mItem_Disc_Amt = mgiishead_Discount / mGiisftr_Disc_Amt
            mItem_Disc_Amt = Math.Round(mItem_Disc_Amt, 10)

            If mgiishead_Discount > 0 Then
                If mgiishead_Discount = mGiisftr_Disc_Amt Then
                    mDiscountAmt_Full = True
                End If
            End If
        End If


        ' Each line is read with its tax rates, price mode and charge percentages. record_no
        ' together with REF_NO identifies the row each UPDATE targets.
        mSQLStr = "Select record_no"
        mSQLStr = mSQLStr & ",ITEM_CD"
        mSQLStr = mSQLStr & ",Rate"
        mSQLStr = mSQLStr & ",Rate_WTT"
        mSQLStr = mSQLStr & ",TAX1"
        mSQLStr = mSQLStr & ",TAX2"
        mSQLStr = mSQLStr & ",TAX_Price_Mode "
        mSQLStr = mSQLStr & ",MC_PER"
        mSQLStr = mSQLStr & ",SC_PER"
        mSQLStr = mSQLStr & " from FI_GIISFTR "
        mSQLStr = mSQLStr & " WHERE REF_NO = " & X_Ref_No
        If X_Sale_Or_Receipt = "Receipt" Then
            mSQLStr = mSQLStr.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If

        mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mSQLStr, mErrorStr, True)
        If mErrorStr.Trim <> "" Then
            X_Return_Error = mErrorStr
            If X_Connection_Required = True Then mOleDBCnn.Close()
            Return False
        End If


        For mRow As Integer = 0 To mDataSet.Tables(0).Rows.Count - 1
            ' Charge amounts are reset for each line, so MC_AMT and SC_AMT are written nonzero
            ' only for an inclusive taxed line whose MC_PER or SC_PER is above zero.
            mMCAMT_Tot = 0
            mSCAMT_Tot = 0

            If mCurrCountry = "NA" Then
                ' Without a tax country, both rates become the discounted Rate, computed by the
                ' database from the stored Rate, and all tax fields are cleared.
                mSQLStr = "update fi_giisftr Set"

                If mitem_Disc_Amt <> 0 Then
                    ' Because & binds more loosely than -, 1 - mItem_Disc_Amt is computed first
                    ' and its text appended, giving for example "Rate * 0.9".
                    mSQLStr = mSQLStr & " Rate_WOT = Rate * " & 1 - mitem_Disc_Amt
                Else
                    mSQLStr = mSQLStr & " Rate_WOT = Rate "
                End If

                mSQLStr = mSQLStr & ",TAX1 = 0 "
                mSQLStr = mSQLStr & ",TAX2 = 0 "
                mSQLStr = mSQLStr & ",TAX_Price_Mode='NA'"
                mSQLStr = mSQLStr & ",TAX1_RAmt = 0 "
                mSQLStr = mSQLStr & ",TAX2_RAmt = 0 "

                If mItem_Disc_Amt <> 0 Then
                    mSQLStr = mSQLStr & ",Rate_WTT = Rate * " & 1 - mitem_Disc_Amt
                Else
                    mSQLStr = mSQLStr & ",Rate_WTT = Rate "
                End If

                mSQLStr = mSQLStr & " where ref_no = " & X_Ref_No
                mSQLStr = mSQLStr & " and  record_no = " & Val(mDataSet.Tables(0).Rows(mRow).Item("record_no").ToString.Trim)

                If X_Sale_Or_Receipt = "Receipt" Then
                    mSQLStr = mSQLStr.Replace("fi_giisftr", "fi_giisftr_SETTLED")
                End If

                ExecuteSQL_Current_Session_NEW(mSQLStr, mErrorStr)
                If mErrorStr.Trim <> "" Then
                    X_Return_Error = mErrorStr
                    If X_Connection_Required = True Then mOleDBCnn.Close()
                    Return False
                End If

            Else
                ' Only a line with a positive TAX1 or TAX2 gets computed amounts; any other line
                ' goes to the last branch, which writes zero tax amounts.
                If Val(mDataSet.Tables(0).Rows(mRow).Item("TAX1").ToString.Trim) > 0 Or Val(mDataSet.Tables(0).Rows(mRow).Item("TAX2").ToString.Trim) > 0 Then

                    If mDataSet.Tables(0).Rows(mRow).Item("TAX_Price_Mode").ToString.Trim = "Inclusive" Then

                        mMC_Amt = Val(mDataSet.Tables(0).Rows(mRow).Item("MC_PER").ToString.Trim)
                        mSC_Amt = Val(mDataSet.Tables(0).Rows(mRow).Item("SC_PER").ToString.Trim)


                        mTRate = Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim)

                        ' Rate already contains tax here, so the tax is Rate minus Rate divided by
                        ' the combined factor. Example: Rate 105 with TAX1 and TAX2 at 2.5 gives
                        ' factor 1.05, base 100 and a tax amount of 5.
                        mTAX1_PER = 1 + ((Val(mDataSet.Tables(0).Rows(mRow).Item("TAX1").ToString.Trim) + Val(mDataSet.Tables(0).Rows(mRow).Item("TAX2").ToString.Trim)) / 100)
                        mTAX1_RAMT = Math.Round(Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim) - (Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim) / mTAX1_PER), mRound)

                        ' A header discount equal to the bill's line total leaves nothing charged,
                        ' so no tax remains on the line.
                        If mgiishead_Discount > 0 Then
                            If mgiishead_Discount = mGiisftr_Disc_Amt Then
                                mTAX1_RAMT = 0
                            End If
                        End If

                        ' With MC_PER or SC_PER set, Rate is taken to hold the net price, both
                        ' charges, and TAX1 levied on the net price plus the SC charge. Dividing
                        ' by that combined factor recovers the net price; only TAX1 enters the
                        ' factor.
                        If mMC_Amt > 0 Or mSC_Amt > 0 Then
                            mTRate = Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim)

                            mTax1_tot = Val(mDataSet.Tables(0).Rows(mRow).Item("TAX1").ToString.Trim)
                            mTax2_tot = Val(mDataSet.Tables(0).Rows(mRow).Item("TAX2").ToString.Trim)


                            Dim mRRese As Double = 0
                            ' Example: Rate 120, SC 10, MC 5 and TAX1 5 give 1 + 0.1 + 0.05 + 1.1
                            ' × 0.05 = 1.205. That yields a net price of 99.585062, a TAX1 amount
                            ' of 5.477178, MC 4.97925 and SC 9.95851, which add back to 120.
                            mRRese = 1 + mSC_Amt / 100 + mMC_Amt / 100
                            mRRese = mRRese + (1 + (mSC_Amt / 100)) * (Val(mDataSet.Tables(0).Rows(mRow).Item("TAX1").ToString.Trim) / 100)

                            mRRese = Math.Round(mRRese, 6)

                            mTRateWoMT = mTRate / mRRese
                            mTRateWoMT = Math.Round(mTRateWoMT, 6)
                            'calculated Amount from tax1 and tax2
                            mTAX1_PER = mTax1_tot / 100 + mSC_Amt / 100 * mTax1_tot / 100

                            mTAX1_RAMT = mTRateWoMT * mTAX1_PER

                            mMCAMT_Tot = Math.Round(Val(mTRateWoMT) * (mMC_Amt / 100), mRound)
                            mSCAMT_Tot = Math.Round(Val(mTRateWoMT) * (mSC_Amt / 100), mRound)

                        End If

                        ' The header discount reduces the tax in the same proportion as the rate,
                        ' so a tax of 5 with a fraction of 0.1 becomes 4.5.
                        If mItem_Disc_Amt <> 0 Then
                            mTAX1_RAMT = Math.Round(mTAX1_RAMT - (mTAX1_RAMT * mitem_Disc_Amt), mRound)
                        End If

                        ' India with both taxes set splits the tax amount evenly. Otherwise the one
                        ' tax set carries the whole tax amount, discount and charges included.
                        If mCurrCountry = "INDIA" Then
                            If Val(mDataSet.Tables(0).Rows(mRow).Item("TAX1").ToString.Trim) > 0 And Val(mDataSet.Tables(0).Rows(mRow).Item("TAX2".ToString.Trim)) > 0 Then
                                mTax1_tot = Math.Round(mTAX1_RAMT / 2, mRound)
                                mTax2_tot = Math.Round(mTAX1_RAMT / 2, mRound)
                            Else
                                Dim mTax1_per1 As Double = 1 + Val(mDataSet.Tables(0).Rows(mRow).Item("TAX1").ToString.Trim) / 100
                                Dim mTax2_per1 As Double = 1 + Val(mDataSet.Tables(0).Rows(mRow).Item("TAX2").ToString.Trim) / 100
                                If mTax1_per1 > 1 Then
                                    mTax1_tot = Math.Round(mTAX1_RAMT, mRound)
                                Else
                                    mTax1_tot = 0
                                End If

                                If mTax2_per1 > 1 Then
                                    mTax2_tot = Math.Round(mTAX1_RAMT, mRound)
                                Else
                                    mTax2_tot = 0
                                End If
                            End If
                        End If

                        ' U.A.E. puts the whole tax amount on TAX1 and clears TAX2.
                        If mCurrCountry = "U.A.E." Then
                            mTax1_tot = Math.Round(mTAX1_RAMT / 1, mRound)
                            mTax2_tot = 0
                        End If

                        ' Rate_WOT gets the discounted Rate less its taxes, and Rate_WTT gets the
                        ' discounted Rate. Example: Rate 105, fraction 0.1 and 2.25 on each tax
                        ' give 90 and 94.5.
                        If mItem_Disc_Amt <> 0 Then
                            mTFull_ItList_Discount = Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim) * (1 - mitem_Disc_Amt) - mTax1_tot - mTax2_tot
                            mTGiisftr_Disc_Amt = Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim) * (1 - mitem_Disc_Amt)

                            ' With charges, the net price and both charge amounts are discounted
                            ' too. Rate_WOT then holds net plus the SC amount, and Rate_WTT adds
                            ' the taxes, while the MC amount stays outside both.
                            If mMC_Amt > 0 Or mSC_Amt > 0 Then
                                mTRateWoMT = mTRateWoMT * (1 - mitem_Disc_Amt)
                                mSCAMT_Tot = mSCAMT_Tot * (1 - mitem_Disc_Amt)
                                mMCAMT_Tot = mMCAMT_Tot * (1 - mitem_Disc_Amt)
                                mTFull_ItList_Discount = mTRateWoMT + mSCAMT_Tot
                                mTGiisftr_Disc_Amt = mTRateWoMT + mTax1_tot + mTax2_tot + mSCAMT_Tot
                                Dim mCheckTax As Double = 0
                                ' In both discount cases, mGiisftr_Disc_Amt here becomes this
                                ' line's total including MC. Later inclusive lines compare the
                                ' header discount with that value.
                                mGiisftr_Disc_Amt = mTRateWoMT + mTax1_tot + mTax2_tot + mSCAMT_Tot + mMCAMT_Tot
                            End If
                        Else
                            ' With no discount, Rate_WOT is Rate less the taxes and Rate_WTT is
                            ' Rate itself, so the stored gross equals the entered price.
                            mTFull_ItList_Discount = Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim) - mTax1_tot - mTax2_tot
                            mTGiisftr_Disc_Amt = Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim)

                            If mMC_Amt > 0 Or mSC_Amt > 0 Then
                                mTFull_ItList_Discount = mTRateWoMT + mSCAMT_Tot
                                mTGiisftr_Disc_Amt = mTRateWoMT + mTax1_tot + mTax2_tot + mSCAMT_Tot
                                Dim mCheckTax As Double = 0
                                mGiisftr_Disc_Amt = mTRateWoMT + mTax1_tot + mTax2_tot + mSCAMT_Tot + mMCAMT_Tot
                            End If
                        End If

                    Else

                        ' Here Rate excludes tax, so the tax is Rate times the combined factor
                        ' minus Rate. For example, Rate 100 with TAX1 and TAX2 at 2.5 gives 5.
                        mTAX1_PER = 1 + ((Val(mDataSet.Tables(0).Rows(mRow).Item("TAX1").ToString.Trim) + Val(mDataSet.Tables(0).Rows(mRow).Item("TAX2").ToString.Trim)) / 100)
                        mTAX1_RAMT = Math.Round(Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim) * mTAX1_PER - Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim), mRound)


                        ' Unlike the inclusive branch, which compares the two amounts directly,
                        ' this uses the flag set while spreading the discount.
                        If mDiscountAmt_Full = True Then
                            mTAX1_RAMT = 0
                        End If

                        If mItem_Disc_Amt <> 0 Then
                            mTAX1_RAMT = Math.Round(mTAX1_RAMT - (mTAX1_RAMT * mitem_Disc_Amt), mRound)
                        End If

                        ' Even halves are computed first and then replaced by each tax's share of
                        ' the combined rate. That matters when the rates differ: TAX1 3 and TAX2 2
                        ' on a tax amount of 5 give 3 and 2.
                        If mCurrCountry = "INDIA" Then
                            mTax1_tot = Math.Round(mTAX1_RAMT / 2, mRound)
                            mTax2_tot = Math.Round(mTAX1_RAMT / 2, mRound)
                            ' Each tax takes its rate's share of the discounted tax amount. Example:
                            ' TAX1 and TAX2 2.5 on a Rate of 100 with a tenth off give 2.25 each.
                            Dim mTax1_per1 As Double = 1 + Val(mDataSet.Tables(0).Rows(mRow).Item("TAX1").ToString.Trim) / 100
                            Dim mTax2_per1 As Double = 1 + Val(mDataSet.Tables(0).Rows(mRow).Item("TAX2").ToString.Trim) / 100

                            If mTax1_per1 > 1 Then
                                mTax1_tot = Math.Round(mTAX1_RAMT * (mTax1_per1 - 1) / (mTAX1_PER - 1), mRound)
                            Else
                                mTax1_tot = 0
                            End If

                            If mTax2_per1 > 1 Then
                                mTax2_tot = Math.Round(mTAX1_RAMT * (mTax2_per1 - 1) / (mTAX1_PER - 1), mRound)
                            Else
                                mTax2_tot = 0
                            End If


                        End If

                        If mCurrCountry = "U.A.E." Then
                            mTax1_tot = Math.Round(mTAX1_RAMT / 1, mRound)
                            mTax2_tot = 0
                        End If

                        ' The discounted net rate is rounded before the taxes are added, so
                        ' Rate_WTT is the rounded net plus the tax amounts.
                        If mItem_Disc_Amt <> 0 Then
                            mTFull_ItList_Discount = Math.Round(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim * (1 - mitem_Disc_Amt), mRound)
                            mTGiisftr_Disc_Amt = mTFull_ItList_Discount + mTax1_tot + mTax2_tot
                        Else
                            mTFull_ItList_Discount = Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim)
                            mTGiisftr_Disc_Amt = Val(mDataSet.Tables(0).Rows(mRow).Item("Rate").ToString.Trim) + mTax1_tot + mTax2_tot
                        End If

                    End If
                    ' One UPDATE per taxed line writes the computed net, tax amounts and gross. It
                    ' also writes the charge percentages and amounts held in mMC_Amt, mSC_Amt,
                    ' mMCAMT_Tot and mSCAMT_Tot, each appended as text.
                    mSQLStr = "update fi_giisftr set"

                    mSQLStr = mSQLStr & " Rate_WOT = " & mTFull_ItList_Discount
                    mSQLStr = mSQLStr & ",TAX1_RAmt = " & mTax1_tot
                    mSQLStr = mSQLStr & ",TAX2_RAmt = " & mTax2_tot
                    mSQLStr = mSQLStr & ",Rate_WTT = " & mTGiisftr_Disc_Amt
                    mSQLStr = mSQLStr & ",MC_PER = " & mMC_Amt
                    mSQLStr = mSQLStr & ",MC_AMT = " & mMCAMT_Tot
                    mSQLStr = mSQLStr & ",SC_PER = " & mSC_Amt
                    mSQLStr = mSQLStr & ",SC_AMT = " & mSCAMT_Tot
                    mSQLStr = mSQLStr & " where ref_no = " & X_Ref_No
                    mSQLStr = mSQLStr & " and  record_no = " & Val(mDataSet.Tables(0).Rows(mRow).Item("record_no").ToString.Trim)

                    If X_Sale_Or_Receipt = "Receipt" Then
                        mSQLStr = mSQLStr.Replace("fi_giisftr", "fi_giisftr_SETTLED")
                    End If


                    ' A failed update ends the method at once, and updates already made to earlier
                    ' lines are not undone here.
                    ExecuteSQL_Current_Session_NEW(mSQLStr, mErrorStr)
                    If mErrorStr.Trim <> "" Then
                        X_Return_Error = mErrorStr
                        If X_Connection_Required = True Then mOleDBCnn.Close()
                        Return False
                    End If
                Else




                    ' For an untaxed line, both price modes build the same statement: the
                    ' discounted Rate for both rates and zero tax amounts. The charge columns are
                    ' left as stored.
                    mSQLStr = "update fi_giisftr set"

                    If mDataSet.Tables(0).Rows(mRow).Item("Tax_Price_Mode").ToString.Trim = "Inclusive" Then
                        If mItem_Disc_Amt <> 0 Then
                            mSQLStr = mSQLStr & " Rate_WOT = Rate * " & 1 - mitem_Disc_Amt
                        Else
                            mSQLStr = mSQLStr & " Rate_WOT = Rate "
                        End If
                    Else
                        If mItem_Disc_Amt <> 0 Then
                            mSQLStr = mSQLStr & " Rate_WOT = Rate * " & 1 - mitem_Disc_Amt
                        Else
                            mSQLStr = mSQLStr & " Rate_WOT = Rate "
                        End If

                    End If

                    mSQLStr = mSQLStr & ",TAX1_RAmt = 0 "
                    mSQLStr = mSQLStr & ",TAX2_RAmt = 0 "

                    If mItem_Disc_Amt <> 0 Then
                        mSQLStr = mSQLStr & ",Rate_WTT = Rate * " & 1 - mitem_Disc_Amt
                    Else
                        mSQLStr = mSQLStr & ",Rate_WTT = Rate  "
                    End If

                    mSQLStr = mSQLStr & " where ref_no = " & X_Ref_No
                    mSQLStr = mSQLStr & " and  record_no = " & Val(mDataSet.Tables(0).Rows(mRow).Item("record_no").ToString.Trim)

                    If X_Sale_Or_Receipt = "Receipt" Then
                        mSQLStr = mSQLStr.Replace("fi_giisftr", "fi_giisftr_SETTLED")
                    End If

                    ExecuteSQL_Current_Session_NEW(mSQLStr, mErrorStr)
                    If mErrorStr.Trim <> "" Then
                        X_Return_Error = mErrorStr
                        If X_Connection_Required = True Then mOleDBCnn.Close()
                        Return False
                    End If
                End If
            End If
        Next

        ' Only a connection opened by this method is closed here, and the shared command is
        ' disposed with it; a caller-owned connection stays open.
        If X_Connection_Required = True Then
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
        End If

        ' Reaching this point means every line's update reported no error.
        Return True



    End Function

End Class
