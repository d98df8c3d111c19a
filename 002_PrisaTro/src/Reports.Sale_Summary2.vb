' Builds a text-style sale summary report: a long series of aggregate queries over settled bills,
' open bills, payments, card discounts, returns and cashier sessions, with each report line
' written as one row (Type, Amount, Qty) into a per-user scratch table. At the end that table is
' read back as the returned DataSet. Every query follows the same filter rule: a nonzero cashier
' session record ID selects one session, otherwise the X_From/X_To range applies, optionally
' limited by a location list. All work runs between BeginTrans and CloseTrans. Later sections read
' back earlier placeholder rows ('Total-1', 'Total-2') before they are renamed, so the order of
' the blocks matters.
Partial Public Class Reports

    ''--Sale Summary2
    Function Sale_Summary2(ByVal X_From As String, ByVal X_To As String, _
                           ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Int64, _
                           ByVal X_Loc_Code_String As String, _
                           ByVal X_Called_From_LOCAL_POS As Boolean, _
                           ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, _
                           ByRef X_Result_Str As String, _
                           ByVal X_Item_Group_Summary_Required As Boolean, _
                           ByVal OnlyCashReport As Boolean) As System.Data.DataSet
        ' Receives the final read-back of the scratch table and is what the function returns; in
        ' the middle it is also borrowed to hold the returned-item probe, so the last assignment
        ' before the return is the one that counts.
        Dim XDS_Data As DataSet = New DataSet
        ' Reused for almost every query result in the method, so each block reads the values it
        ' needs straight after its own query, before the next query replaces the DataSet.
        Dim XDS_PAYMENT_SETTLED As DataSet = New DataSet
        ' Holds secondary result sets that must survive while XDS_PAYMENT_SETTLED is reused: the
        ' Complimentary/Coupon rows and the per-customer credit listing.
        Dim XDS_TEMPDEL As DataSet = New DataSet
        Dim XSQL_Statement As String = ""

        ' Name of the scratch table that becomes the report; every section appends rows with only
        ' the Type, Amount and Qty columns, and the name is generated per user so concurrent users
        ' write to different tables.
        Dim X_Temp_File_Name As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        ' Second generated name, made with the "Te" argument, for the per-line item-group table
        ' that a SELECT INTO creates later; both tables are dropped on each return path that
        ' follows BeginTrans.
        Dim X_Temp_File_Name_Temp As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")

        ' Written into the Type column as a horizontal rule that separates report sections.
        Dim X_Line_Of_Str As String = "============="
        Dim XCountry As String = ""
        Dim XDS_XCountry As DataSet = New DataSet
        ' Fallback business type; it stays in force when the company-master lookup fails or
        ' returns no rows, which keeps the pax/average section enabled.
        Dim XT_OF_Business As String = "Restaurant"

        ' When the transaction cannot be opened, nothing is created and Nothing is returned;
        ' X_Result_Str is passed ByRef to both BeginTrans and CloseTrans, so the caller reads the
        ' outcome from it.
        If Not BeginTrans(X_Result_Str) Then
            Return Nothing
        Else
            Dim XCash_Tip_Required_Yes_No As Boolean = False
            '-- check csah tip is enbled or not        
            X_Str = "select top 1 card_tip from fi_giishead_settled "
            ' Probe query that only references the card_tip column: if it completes with an empty
            ' X_Error, tip sums are included later, otherwise constant zeros take their place so
            ' the header query never names tip columns.
            XDS_PAYMENT_SETTLED = GetDataSet(X_Str, X_Error, "", False)
            If X_Error = "" Then
                XCash_Tip_Required_Yes_No = True
            End If

            X_Str = "select TAX_Country from FI_Company_MASTER"
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            ' Reads the first row of the company master; the country text is only compared with
            ' "INDIA" and "U.A.E." later to choose TAX or VAT wording in labels.
            XCountry = XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0).ToString.Trim

            ' Access and SQL Server use different string types for the Type column, so the scratch
            ' table is created with varchar under Access and nvarchar otherwise; all later inserts
            ' target these three columns.
            If M_MS_Access_Database Then
                X_Str = "Create table tempX(Type varchar(249),Amount float,Qty float) "
            Else
                X_Str = "Create table tempX(Type nvarchar(249),Amount float,Qty float) "
            End If
            ' The literal tempX is a template token; replacing it with the generated name gives
            ' each run its own physical table.
            X_Str = X_Str.Replace("tempX", X_Temp_File_Name)
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Accumulators for the brief summary; each stays 0 when its query returns nothing, so
            ' a missing figure drops out of the sums below rather than failing.
            Dim XBill_Value As Double = 0
            Dim XBill_Count As Double = 0
            Dim XTotal_Disc As Double = 0
            Dim XTotal_Tax1_Amt As Double = 0
            Dim XTotal_Tax2_Amt As Double = 0
            Dim XMC_Amount As Double = 0
            Dim XSC_Amount As Double = 0

            Dim XNet_Amount As Double = 0
            Dim XDiscount_WO_Disc_Amount As Double = 0
            Dim XAfter_Total_Disc_Amount As Double = 0
            Dim XServiceCharges As Double = 0
            Dim XGrandTotal As Double = 0
            Dim XMunicipality_Amount As Double = 0
            Dim XTax_Amount As Double = 0

            Dim XCash_Tip_Amount As Double = 0
            Dim XCard_Tip_Amount As Double = 0

            Dim Total_Item_Wise_Disc As Double = 0
            Dim Total_Item_Wise_Disc_Count As Double = 0

            ' Defaults to "Yes"; it changes only when the company master column is readable and
            ' non-null, so an error reading that column keeps before-save voids in the report.
            Dim XP_Void_BF_Save_Item_Required_Yes_No As String = "Yes"
            ' A Nothing location list becomes "" so the many .Trim tests below cannot throw; a
            ' non-empty value is pasted verbatim inside IN (...), so the caller must pass a ready
            ' list of SQL literals such as '01','02'.
            If X_Loc_Code_String Is Nothing Then X_Loc_Code_String = ""
            X_Str = "SELECT "
            X_Str += "sum(BC_AmountPaid) "
            X_Str += ",count(*) as [Count]"
            X_Str += " from FI_Payment_SETTLED a  "
            ' Filter rule used by nearly every query: a session ID of 0 means filter by date
            ' range, where the exact text "Cashier Date" picks the cashier-date column and any
            ' other text picks the entry or bill date; a nonzero ID filters by that cashier
            ' session and ignores the dates.
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    ' Dates are wrapped in #, which is Access date-literal syntax; X_From and X_To
                    ' are inserted as given, so they must already be in a form the database can
                    ' parse, like the dd-MMM-yyyy format this method builds elsewhere.
                    X_Str += " WHERE  Payment_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Payment_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " WHERE  Entry_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Entry_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            ' For SQL Server every # becomes a single quote, turning the Access date literals into
            ' quoted strings; the replacement must run after all date fragments are appended, as
            ' it does at the end of each query build.
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If XDS_PAYMENT_SETTLED IsNot Nothing Then
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                    ' Bill value is the sum of all paid amounts in FI_Payment_SETTLED for the
                    ' filter, and the count is the number of payment rows, so a bill paid by two
                    ' methods counts twice.
                    If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0)) Then XBill_Value = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0).ToString)
                    If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("Count")) Then XBill_Count = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("Count").ToString.Trim)
                End If
            End If

            ' Header-level totals from settled bill headers: bill discounts, the two tax amounts
            ' and, when the probe succeeded, cash and card tips; this query filters on
            ' Cashier_Settled_Date or ref_date rather than payment dates.
            X_Str = " SELECT "
            X_Str += " sum(Discount_Amount) as [TotalDisc]"
            X_Str += ",sum(TAX1_Amount) AS [Tax1Amt]"
            X_Str += ",sum(TAX2_Amount) AS [Tax2Amt]"
            If XCash_Tip_Required_Yes_No Then
                X_Str += ",sum(Cash_Tip) AS [CashTIP]"
                X_Str += ",sum(Card_Tip) AS [CardTIP]"
            Else
                X_Str += ",0 AS [CashTIP]"
                X_Str += ",0 AS [CardTIP]"
            End If
            X_Str += " from fi_giishead_settled a "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " WHERE  Cashier_Settled_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " WHERE  ref_date  >=" & "#" & X_From & "#"
                    X_Str += " and ref_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If XDS_PAYMENT_SETTLED IsNot Nothing Then
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                    ' No IsDBNull guard is needed here because DBNull.ToString gives an empty
                    ' string and Val("") is 0, so an empty sum becomes 0.
                    XTotal_Disc = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotalDisc").ToString)
                    XTotal_Tax1_Amt = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("Tax1Amt").ToString)
                    XTotal_Tax2_Amt = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("Tax2Amt").ToString)
                    If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("CashTIP")) Then XCash_Tip_Amount = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("CashTIP").ToString.Trim)
                    If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("CardTIP")) Then XCard_Tip_Amount = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("CardTIP").ToString.Trim)
                End If
            End If

            ' Municipality (MC) and service (SC) charges are stored per unit on each line, so they
            ' are multiplied by qty; the join on both ref_no and loc_code pairs each line only
            ' with its header from the same location.
            X_Str = " SELECT "
            X_Str += "sum(a.MC_AMT*qty) as [MCAmt]"
            X_Str += ",sum(a.SC_AMT*qty) as [SCAmt]"

            X_Str += " from fi_giisftr_settled a ,fi_giishead_settled b "
            X_Str += " where a.ref_no = b.ref_no And a.loc_code = b.loc_code"
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " and Cashier_Settled_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " and ref_date  >=" & "#" & X_From & "#"
                    X_Str += " and ref_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " and a.Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If XDS_PAYMENT_SETTLED IsNot Nothing Then
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                    XMC_Amount = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("MCAmt").ToString)
                    XSC_Amount = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("SCAmt").ToString)
                End If
            End If


            ' Item-wise discount covers only lines sold below their original rate; for example
            ' org_rate 120, rate 100, qty 3 adds (120-100)*3 = 60, and the count is the number of
            ' such lines.
            X_Str = " SELECT "
            X_Str += "sum((Org_rate-Rate)*Qty) as [ItemWiseDiscAmt]"
            X_Str += ",Count(*) as [ItemWiseDiscCount]"
            X_Str += " from fi_giisftr_settled a ,fi_giishead_settled b "
            X_Str += " where a.ref_no = b.ref_no And a.loc_code = b.loc_code"
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " and Cashier_Settled_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " and ref_date  >=" & "#" & X_From & "#"
                    X_Str += " and ref_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " and a.Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str += " and org_rate > rate"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If XDS_PAYMENT_SETTLED IsNot Nothing Then
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                    Total_Item_Wise_Disc = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("ItemWiseDiscAmt").ToString)
                    Total_Item_Wise_Disc_Count = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("ItemWiseDiscCount").ToString)
                End If
            End If


            ' Strips taxes, charges and tips out of the paid amount and adds discounts back to get
            ' the pre-discount base. Example: paid 1150, discount 50, item discount 20, tax1 60,
            ' tax2 40, MC 10, SC 30, card tip 20 gives 1150+50+20-60-40-10-30-20 = 1060.
            XNet_Amount = XBill_Value + XTotal_Disc + Total_Item_Wise_Disc - XTotal_Tax1_Amt - XTotal_Tax2_Amt - XMC_Amount - XSC_Amount
            XNet_Amount = XNet_Amount - XCard_Tip_Amount - XCash_Tip_Amount
            XDiscount_WO_Disc_Amount = XTotal_Disc
            ' Continuing the example: 1060 - 50 - 20 = 990, the amount after both kinds of
            ' discount.
            XAfter_Total_Disc_Amount = XNet_Amount - XDiscount_WO_Disc_Amount - Total_Item_Wise_Disc
            XMunicipality_Amount = XMC_Amount
            XServiceCharges = XSC_Amount
            XTax_Amount = XTotal_Tax1_Amt + XTotal_Tax2_Amt
            ' Rebuilds the paid total from its parts: 990 + 10 + 30 + 100 + 20 = 1150, so by
            ' construction the grand total equals the summed paid amount.
            XGrandTotal = XAfter_Total_Disc_Amount + XMunicipality_Amount + XServiceCharges + XTax_Amount + XCard_Tip_Amount + XCash_Tip_Amount


            ' The whole brief summary block is written only when the base amount is positive; with
            ' no sales in the filter, the report starts directly with the other-payment and void
            ' sections.
            If Val(XNet_Amount) > 0 Then

                X_Str = "insert into " & X_Temp_File_Name & "(Type) values(' ')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values('Sale Collection Brief Summary')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                ' The letter prefixes A to G in these labels are what the total label below refers
                ' to, so renaming a line means keeping the total label consistent.
                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('A=Amount(Without Tax/Charges/Discount)'," & XNet_Amount & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('B=Total Discount'," & XDiscount_WO_Disc_Amount & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                ' Written only when there are item-level discounts; it shares the letter B with
                ' the bill discount because both are subtracted to reach C.
                If Total_Item_Wise_Disc <> 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('B=ItemWise Discount'," & Total_Item_Wise_Disc & ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('C=(A-B)Net Amt. With Discount'," & XAfter_Total_Disc_Amount & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)


                ' Tip lines appear only for positive sums, and the G term in the total label is
                ' added under the same condition.
                If Val(XCash_Tip_Amount) > 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('G-Cash TIP Amount'," & XCash_Tip_Amount & ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                End If
                If Val(XCard_Tip_Amount) > 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('G-Card TIP Amount'," & XCard_Tip_Amount & ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                End If


                If XMunicipality_Amount <> 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('E=Municipality Amount'," & XMunicipality_Amount & ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                If XServiceCharges <> 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('F=Service Amount'," & XServiceCharges & ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                If XTax_Amount <> 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('D=VAT/TAX Amount'," & XTax_Amount & ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                ' Chooses the formula label for the grand total: with a municipality amount it
                ' shows C+D+E+F, otherwise C+D, and G is appended when either tip is positive; the
                ' amount written is always XGrandTotal.
                If XMunicipality_Amount <> 0 Then
                    X_Str = "Total(C+D+E+F)"
                    If XCash_Tip_Amount > 0 Or XCard_Tip_Amount > 0 Then X_Str = "Total(C+D+E+F+G)"
                Else
                    X_Str = "Total(C+D)"
                    If XCash_Tip_Amount > 0 Or XCard_Tip_Amount > 0 Then X_Str = "Total(C+D+G)"
                End If
                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('" & X_Str & "'," & XGrandTotal & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "insert into " & X_Temp_File_Name & "(Type) values(' ')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values(' ')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If

            ' Other payments and receipts: by cashier session ID when one is given, otherwise by
            ' Cashier_Process_date within the range; the location list is not applied to this
            ' table.
            If X_Record_ID_FI_Cashier_IN_OUT_Log > 0 Then
                X_Str = "select sum(Amount_WOVAT) as [TotAmtWithoutVAT],sum(VAT_Amount) as [TotalVATAmt] from FI_PAY_REC_OTHERS where Record_ID_FI_Cashier_ID=" & X_Record_ID_FI_Cashier_IN_OUT_Log
            Else
                X_Str = "select sum(Amount_WOVAT) as [TotAmtWithoutVAT],sum(VAT_Amount) as [TotalVATAmt] from FI_PAY_REC_OTHERS where Cashier_Process_date>=" & "#" & X_From & "#" & " and Cashier_Process_date <=" & "#" & X_To & "#"
            End If
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotAmtWithoutVAT")) Then
                    If Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotAmtWithoutVAT")) <> 0 Then
                        ' Val on the raw field and the IsDBNull check together keep null or zero
                        ' amounts out of the report.
                        X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('Total Other Payment(W/O Tax)'," & Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotAmtWithoutVAT")) & ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If
                End If
                If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotalVATAmt")) Then
                    If Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotalVATAmt")) <> 0 Then
                        X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('Total VAT'," & Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotalVATAmt")) & ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)

                        ' Written only when VAT is nonzero: the with-tax figure is the sum of the
                        ' two columns, for example 100 without VAT plus 5 VAT gives 105.
                        X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values('Total Other Payment(W/T Tax)'," & (Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotAmtWithoutVAT")) + Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotalVATAmt"))) & ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If
                End If
            End If

            '---check deleted void item
            X_Str = " SELECT "
            ' Void lines are those with negative qty; the per-unit value includes both taxes and
            ' MC, so the sum is negative. Example: qty -2, Rate_WOT 100, TAX1 5, TAX2 0, MC 2
            ' gives (100+5+0+2)*-2 = -214.
            X_Str += "sum((Rate_WOT+TAX1_RAmt+TAX2_RAmt+MC_AMT)*qty) as [VoidAmount]"
            X_Str += ",COUNT(*) AS [TOTALNOS]"
            X_Str += " from fi_giisftr_settled a ,fi_giishead_settled b "
            X_Str += " where a.ref_no = b.ref_no And a.loc_code = b.loc_code"
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " and Cashier_Settled_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " and ref_date  >=" & "#" & X_From & "#"
                    X_Str += " and ref_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " and a.Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str += " and qty < 0"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            Dim XTotVoidAmt As Double = 0, XVOIDNOS As Double = 0
            If XDS_PAYMENT_SETTLED IsNot Nothing Then
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("VoidAmount")) Then XTotVoidAmt = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("VoidAmount").ToString.Trim)
                    If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TOTALNOS")) Then XVOIDNOS = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TOTALNOS").ToString.Trim)
                End If
            End If

            '-- to check void/Cancel Item Alredy Save(FB)
            X_Str = "select Void_Item_BF_Save_Required_In_Sale_Summary from fi_company_master"
            ' Company setting that decides whether voids removed before a bill was saved are
            ' listed; X_Error is checked first, so a missing column leaves the default.
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If X_Error.Trim = "" Then
                If XDS_PAYMENT_SETTLED IsNot Nothing Then
                    If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                        If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("Void_Item_BF_Save_Required_In_Sale_Summary")) Then
                            XP_Void_BF_Save_Item_Required_Yes_No = XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("Void_Item_BF_Save_Required_In_Sale_Summary").ToString.Trim
                        End If
                    End If
                End If

            End If


            Dim XTotVoidAmt_BFSave As Double = 0, XVOIDNOS_BFSave As Double = 0
            If XP_Void_BF_Save_Item_Required_Yes_No = "Yes" Then
                ' Before-save voids come from Deleted_Void_Cancel_Items_FB_Save, given the date
                ' range, two zero arguments, True and the location list but not the session ID;
                ' its first row supplies the TotAmt and TotQty columns.
                XDS_PAYMENT_SETTLED = Deleted_Void_Cancel_Items_FB_Save(X_From, X_To, 0, 0, True, X_Error, X_Loc_Code_String)
                If XDS_PAYMENT_SETTLED IsNot Nothing Then
                    If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                        If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotAmt")) Then XTotVoidAmt_BFSave = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotAmt").ToString.Trim)
                        If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotQty")) Then XVOIDNOS_BFSave = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TotQty").ToString.Trim)
                    End If
                End If
            End If

            ' Each void line is written only when its amount is nonzero, and its count is shown
            ' both in the label as (@n) and in the Qty column.
            If Val(XTotVoidAmt) <> 0 Then
                Dim X_Msg As String = ""
                X_Msg = "VOID Amt After Save (@" & XVOIDNOS & ")"
                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount,Qty) values('" & X_Msg & "'," & XTotVoidAmt & "," & XVOIDNOS & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If

            If Val(XTotVoidAmt_BFSave) <> 0 Then
                Dim X_Msg As String = ""
                X_Msg = "VOID Amt Before Save (@" & XVOIDNOS_BFSave & ")"
                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount,qty) values('" & X_Msg & "'," & XTotVoidAmt_BFSave & "," & XVOIDNOS_BFSave & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If

            ' Start of the payment section; the blank row and heading are written even when no
            ' payments match.
            X_Str = "insert into " & X_Temp_File_Name & "(Type) values(' ')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "insert into " & X_Temp_File_Name & "(Type) values('Payment Summary')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Insert-select that writes one row per payment method: the name comes from the
            ' payment method master, Amount is the summed paid amount and Qty the number of
            ' payment rows; method names such as 'Complimentary' or 'Coupon' are matched by exact
            ' Type text further down.
            X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount,Qty) select"
            X_Str += " (select Name  from FI_Payment_Method_Master where Code=a.Payment_Code) as [Payment Method]"
            X_Str += ",sum(BC_AmountPaid) "
            X_Str += ",count(*)"
            X_Str += " from FI_Payment_SETTLED a  "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " WHERE  Payment_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Payment_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " WHERE  Entry_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Entry_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            X_Str += " group by Payment_Code"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ''--GET PAYMODE WISE RTN INFO
            X_Str = " select  (select Name  from FI_Payment_Method_Master where Code=a.Payment_Code) as [Payment Method]"
            X_Str += ",sum(BC_AmountPaid) "
            X_Str += ",count(*)"
            X_Str += " from FI_Payment_SETTLED a  "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " WHERE  Payment_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Payment_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " WHERE  Entry_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Entry_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            X_Str += " and BC_AmountPaid < 0 "
            X_Str += " group by Payment_Code"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            ' Only the first group is tested; because the query keeps only negative amounts, any
            ' returned row has a negative sum, and the same query is then re-run as an
            ' insert-select under its own heading.
            If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(1)) Then
                    If Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(1)) < 0 Then
                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values('    ')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)

                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values('Return Payment Summary(Info)')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount,Qty) "
                        X_Str += " select (select Name  from FI_Payment_Method_Master where Code=a.Payment_Code) as [Payment Method]"
                        X_Str += ",sum(BC_AmountPaid) "
                        X_Str += ",count(*)"
                        X_Str += " from FI_Payment_SETTLED a  "
                        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                            If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                                X_Str += " WHERE  Payment_Date  >=" & "#" & X_From & "#"
                                X_Str += " and Payment_Date  <=" & "#" & X_To & "#"
                                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                            Else
                                X_Str += " WHERE  Entry_Date  >=" & "#" & X_From & "#"
                                X_Str += " and Entry_Date  <=" & "#" & X_To & "#"
                                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                            End If
                        Else
                            X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                            If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                        End If
                        If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                        X_Str += " and BC_AmountPaid < 0 "
                        X_Str += " group by Payment_Code"
                        If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values('    ')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If
                End If
            End If
            X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' 'Total-1' is a placeholder label holding the sum of all paid amounts; later blocks
            ' select it by this exact text for the tax split, the coupon deduction and Total Sale,
            ' and it is renamed to a Gross Sale label only after those reads.
            X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) select"
            X_Str += " 'Total-1' "
            X_Str += ",sum(BC_AmountPaid) "

            X_Str += " from FI_Payment_SETTLED a  "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " WHERE  Payment_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Payment_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " WHERE  Entry_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Entry_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            ExecuteSQL_Current_Session(X_Str, X_Error)
            ''GET CARD WISE DISC INFO
            X_Str = "select  Card_Name,count(*),sum(disc_amt) from Fi_Payment_Card_Discount_Trans "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " WHERE  CashierIn_date  >=" & "#" & X_From & "#"
                    X_Str += " and CashierIn_date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " WHERE  Invoice_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Invoice_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  CashierIN_Process_ID  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str += " group by Card_Name"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Str, X_Error, False)
            If X_Error = "" Then
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
                    ExecuteSQL_Current_Session(X_Str, X_Error)

                    X_Str = "insert into " & X_Temp_File_Name & "(Type) values('Card Discount Info.')"
                    ExecuteSQL_Current_Session(X_Str, X_Error)

                    For X_I As Integer = 0 To XDS_PAYMENT_SETTLED.Tables(0).Rows.Count - 1
                        ' Column order Type, Qty, Amount matches the select order card name,
                        ' count, discount sum; quotes in card names are doubled so the literal
                        ' stays valid.
                        X_Str = "insert into " & X_Temp_File_Name & "(Type,Qty,Amount) values("
                        X_Str += "'" & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(0).ToString.Trim.Replace("'", "''") & "'"
                        X_Str += "," & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(1).ToString.Trim
                        X_Str += "," & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(2).ToString.Trim
                        X_Str += ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                    Next

                    X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                End If
            End If

            Dim XTAx1_AMount As Double = 0, XTAx2_AMount As Double = 0

            ' Tax totals for the net-sale split; unlike the earlier header query, the non-cashier
            ' filter here uses Settle_DT.
            X_Str = "SELECT   SUM(TAX1_AMOUNT) AS [TOTALTAX1]"
            X_Str += ",SUM(TAX2_AMOUNT) AS [TOTALTAX2] "
            X_Str += " from FI_giishead_SETTLED A "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " where cashier_settled_date  >=" & "#" & X_From & "#"
                    X_Str += " and cashier_settled_date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " where Settle_DT  >=" & "#" & X_From & "#"
                    X_Str += " and Settle_DT  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If

            If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            ' An aggregate query without GROUP BY always returns exactly one row, so Rows(0)
            ' exists; null sums are guarded and leave the tax at 0.
            If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TOTALTAX1")) Then XTAx1_AMount = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TOTALTAX1").ToString.Trim)
            If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TOTALTAX2")) Then XTAx2_AMount = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("TOTALTAX2").ToString.Trim)

            If XTAx1_AMount <> 0 Or XTAx2_AMount <> 0 Then
                Dim XTaX1_Desc As String = ""
                Dim XTAx2_Desc As String = ""

                ' The two description variables are passed to M_Proc_Get_TAX_Names and then used
                ' as the row labels for tax 1 and tax 2.
                Me.M_Proc_Get_TAX_Names(True, XTaX1_Desc, XTAx2_Desc)

                Dim XTot_NET_AMT_WO_TAX_VAT As Double = 0

                ' Reads the 'Total-1' amount already written above, which is why the Total-1
                ' insert must come before this block.
                X_Str = "select Amount from " & X_Temp_File_Name & " where Type ='Total-1'"
                XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                End If
                XTot_NET_AMT_WO_TAX_VAT = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0).ToString.Trim)

                If XTAx1_AMount <> 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values ("
                    X_Str += "'" & XTaX1_Desc & "'," & XTAx1_AMount & ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                    ' Net sale excludes each listed tax: for example Total-1 1150 with taxes 60
                    ' and 40 leaves 1150 - 60 - 40 = 1050.
                    XTot_NET_AMT_WO_TAX_VAT -= XTAx1_AMount
                End If
                If XTAx2_AMount <> 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values ("
                    X_Str += "'" & XTAx2_Desc & "'," & XTAx2_AMount & ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                    XTot_NET_AMT_WO_TAX_VAT -= XTAx2_AMount
                End If

                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values ("
                ' "U.A.E." gets the VAT wording; "INDIA" and every other country get the TAX
                ' wording.
                If XCountry = "INDIA" Then
                    X_Str += "'Net Sale(W/O TAX)'," & XTot_NET_AMT_WO_TAX_VAT & ")"
                ElseIf XCountry = "U.A.E." Then
                    X_Str += "'Net Sale(W/O VAT)'," & XTot_NET_AMT_WO_TAX_VAT & ")"
                Else
                    X_Str += "'Net Sale(W/O TAX)'," & XTot_NET_AMT_WO_TAX_VAT & ")"
                End If
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If

            X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)
            ' Looks for payment-summary rows whose method name is exactly 'Complimentary' or
            ' 'Coupon'; without such rows no net-of-coupon line is written.
            X_Str = "select type,Amount from " & X_Temp_File_Name & " where type in('Complimentary','Coupon')"
            XDS_TEMPDEL = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If XDS_TEMPDEL.Tables(0).Rows.Count > 0 Then
                Dim XCompCoupnAMt As Double = 0
                X_Str = "select amount from " & X_Temp_File_Name & " where type='Total-1'"
                XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
                Dim XNetTotal As Double = 0
                XNetTotal = XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0)
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                    ' Deducts every matched row from Total-1, for example 1150 - 100 complimentary
                    ' - 50 coupon = 1000.
                    For X_J As Int64 = 0 To XDS_TEMPDEL.Tables(0).Rows.Count - 1
                        XNetTotal -= Val(XDS_TEMPDEL.Tables(0).Rows(X_J).Item(1))
                    Next
                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values("
                    X_Str += "'Net Sale(W/O Comp./Coupon...)'," & XNetTotal
                    X_Str += ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                End If
            End If
            ''MODE


            X_Str = "insert into " & X_Temp_File_Name & "(Type) values('   ')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Mode summary: one row per OrderType from the settled headers, labelled with the mode
            ' name and bill count, with summed Net_Amount and the count in Qty.
            X_Str = "insert into " & X_Temp_File_Name & "(Type) values('Mode Summary')"
            ExecuteSQL_Current_Session(X_Str, X_Error)
            X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount,Qty) "
            X_Str += " SELECT (select MODE_NAME from "
            X_Str += " MODE_MASTER  where MODE_Code=a.orderType)"
            ' Access concatenates with & and converts the count implicitly, while SQL Server needs
            ' + and an explicit convert, giving a label such as Name (Bill @ 12).
            If M_MS_Access_Database Then
                X_Str += "&' (Bill @ ' & count(*)"
                X_Str += "&')'"
            Else
                X_Str += "+' (Bill @ '"
                X_Str += "+convert(varchar(10),count(*))"
                X_Str += "+')'"
            End If

            X_Str += ",SUM(Net_Amount)   "
            X_Str += ",count(*)"
            X_Str += " from FI_giishead_SETTLED A "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " where cashier_settled_date  >=" & "#" & X_From & "#"
                    X_Str += " and cashier_settled_date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " where Settle_DT  >=" & "#" & X_From & "#"
                    X_Str += " and Settle_DT  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            ' GROUP BY is appended after the # replacement; this is harmless because it contains
            ' no date delimiters.
            X_Str += " group by OrderType"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)
            ' Total of Net_Amount over all modes, using the same filter as the per-mode rows so
            ' the two agree.
            X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) "
            X_Str += " select 'Total'"
            X_Str += ",SUM(Net_Amount)   "
            X_Str += " from FI_giishead_SETTLED A "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " where cashier_settled_date  >=" & "#" & X_From & "#"
                    X_Str += " and cashier_settled_date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " where Settle_DT  >=" & "#" & X_From & "#"
                    X_Str += " and Settle_DT  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Cash-only mode stops here: it returns every column of the scratch table in table
            ' order (Type, Amount, Qty) rather than the Type, Qty, Amount order of the full
            ' report, after dropping both tables and closing the transaction.
            If OnlyCashReport Then

                X_Str = "select * from " & X_Temp_File_Name
                XDS_Data = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

                X_Str = "drop table " & X_Temp_File_Name_Temp
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "drop table " & X_Temp_File_Name
                ExecuteSQL_Current_Session(X_Str, X_Error)

                CloseTrans(X_Result_Str)
                Return XDS_Data
            End If
            X_Str = "select "
            ' Probe of open bills in fi_giishead, the header table without the _settled suffix;
            ' its rows are only counted to decide whether the unpaid section is written.
            X_Str = "  select "
            X_Str += " (select MODE_name from mode_master where mode_code=a.OrderType) as [Mode]"
            X_Str += " ,sum(net_amount) "
            X_Str += " from fi_giishead a"
            ' With company tag "DAILY" only today's bills from midnight to 23:59 count; otherwise
            ' every open bill up to X_To counts, whatever its start date.
            If M_Company_Tag = "DAILY" Then
                X_Str += " where ref_date >=" & "#" & Format(Now(), "dd-MMM-yyyy") & "#  "
                X_Str += " and ref_date <=" & "#" & Format(Now(), "dd-MMM-yyyy") & " 23:59#"
            Else
                ' A Nothing end date defaults to the current time, so the unpaid queries below
                ' still get a valid upper bound.
                If X_To Is Nothing Then X_To = Format(Now, "dd-MMM-yyyy HH:mm")
                X_Str += " where ref_date <=" & "#" & X_To & "#"
            End If
            X_Str += " group by orderType "
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values('Un-Paid Amount')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount,Qty) "
                X_Str += " select "
                ' Per-mode unpaid rows; the SQL Server label adds the bill count, while the Access
                ' label appends only a space.
                X_Str += " (select MODE_name from mode_master where mode_code=a.OrderType) +"
                If M_MS_Access_Database Then
                    X_Str += "' ' "
                Else
                    X_Str += "' (Bill @ '+convert(varchar(10),(count(*)) )+')' "
                End If
                X_Str += " ,sum(net_amount) "
                X_Str += ",count(*)"
                X_Str += " from fi_giishead a"
                If M_Company_Tag = "DAILY" Then
                    X_Str += " where ref_date >=" & "#" & Format(Now(), "dd-MMM-yyyy") & "#  and ref_date <=" & "#" & Format(Now(), "dd-MMM-yyyy") & " 23:59#"
                Else
                    X_Str += " where ref_date <=" & "#" & X_To & "#"
                End If
                X_Str += " group by orderType "
                If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
                ExecuteSQL_Current_Session(X_Str, X_Error)

                ' 'Total-2' is the placeholder for the unpaid total and is renamed to 'Total
                ' Un-Paid' after Total Sale has been computed from it.
                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount,Qty) select"
                X_Str += " 'Total-2' "
                X_Str += " ,sum(net_amount) "
                X_Str += " ,count(*) "
                X_Str += " from fi_giishead a"
                If M_Company_Tag = "DAILY" Then
                    X_Str += " where ref_date >=" & "#" & Format(Now(), "dd-MMM-yyyy") & "#  and ref_date <=" & "#" & Format(Now(), "dd-MMM-yyyy") & " 23:59#"
                Else
                    X_Str += " where ref_date <=" & "#" & X_To & "#"
                End If
                If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
                ExecuteSQL_Current_Session(X_Str, X_Error)

                ' Total Sale adds the paid and unpaid totals, for example Total-1 1150 plus
                ' Total-2 300 gives 1450; a null sum, with neither placeholder present, skips the
                ' line.
                X_Str = "select sum(amount) from " & X_Temp_File_Name & " where type IN('Total-1','Total-2')"
                XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0)) Then
                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)

                        X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) select"
                        X_Str += " 'Total Sale' "
                        X_Str += " ," & Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0))
                        ExecuteSQL_Current_Session(X_Str, X_Error)

                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If
                End If
            End If

            ' Open bills of OrderType 4 from midnight today up to the same clock time tomorrow;
            ' this window ignores X_From, X_To and the location list.
            X_Str = "select "
            X_Str = "  select "
            X_Str += " (select MODE_name from mode_master where mode_code=a.OrderType) as [Mode]"
            X_Str += " ,sum(net_amount) "
            X_Str += " from fi_giishead a"
            X_Str += " where ref_date >=" & "#" & Format(Now.Date, "dd-MMM-yyyy") & "#"
            X_Str += " AND   ref_date <=" & "#" & Format(DateAdd(DateInterval.Day, 1, Now), "dd-MMM-yyyy HH:mm:ss") & "#"
            X_Str += " AND OrderType IN (4)"
            X_Str += " group by orderType "
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0)) Then

                    X_Str = "select"
                    ' Groups those bills per customer and looks up the name from FI_Caller_Master
                    ' by CustomerID.
                    X_Str += " (select Fname from FI_Caller_Master where CallerIDNumber = a.CustomerID) as [CustName]"

                    X_Str += ",sum(Net_Amount)"
                    X_Str += " from fi_giishead a where ordertype=4"

                    X_Str += " and ref_date >=" & "#" & Format(Now.Date, "dd-MMM-yyyy HH:mm") & "#"
                    X_Str += " AND   ref_date <=" & "#" & Format(DateAdd(DateInterval.Day, 1, Now), "dd-MMM-yyyy HH:mm") & "#"
                    X_Str += " group by CustomerID "

                    If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
                    XDS_TEMPDEL = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
                    If XDS_TEMPDEL.Tables(0).Rows.Count > 0 Then

                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values("
                        X_Str += "'" & X_Line_Of_Str & "')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)

                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values("
                        ' The heading carries today's date, not the report range, matching the
                        ' window used by the query.
                        X_Str += " 'Credit sale (" & Format(Now, "dd-MMM-yyyy") & ")')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)

                        For X_I As Int16 = 0 To XDS_TEMPDEL.Tables(0).Rows.Count - 1
                            X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values("
                            X_Str += "'" & XDS_TEMPDEL.Tables(0).Rows(X_I).Item(0).ToString.Trim.Replace("'", "''") & "'"
                            X_Str += "," & XDS_TEMPDEL.Tables(0).Rows(X_I).Item(1).ToString.Trim
                            X_Str += ")"
                            ExecuteSQL_Current_Session(X_Str, X_Error)
                        Next
                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values("
                        X_Str += "'" & X_Line_Of_Str & "')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If

                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) select"
                    ' The first result row is used as the day total; the query keeps only
                    ' OrderType 4 and groups by OrderType, so it returns at most one row.
                    X_Str += " 'Day Sale(" & XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item("Mode").ToString.Trim.Replace("'", "''") & ")'"
                    X_Str += " ," & Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(1))
                    ExecuteSQL_Current_Session(X_Str, X_Error)

                    X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
                    ExecuteSQL_Current_Session(X_Str, X_Error)

                End If
            End If
            ' Business type decides whether the pax average is shown; the default set above
            ' survives a failed or empty lookup.
            XDS_XCountry = GetDataSet_FROM_CURRENT_SESSION("select Type_OF_Business from fi_company_master", X_Error, True)
            If X_Error.Trim = "" Then
                If XDS_XCountry.Tables(0).Rows.Count > 0 Then
                    XT_OF_Business = XDS_XCountry.Tables(0).Rows(0).Item(0).ToString.Trim
                End If
            End If
            If XT_OF_Business = "Restaurant" Or XT_OF_Business = "Bar Club" Then
                ''for Dine IN Total No PAX
                X_Str = " select sum(pax),sum(net_amount) "
                X_Str += " from FI_giishead_SETTLED A  "
                X_Str += " where OrderType=1"
                If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                    If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                        X_Str += " and cashier_settled_date  >=" & "#" & X_From & "#"
                        X_Str += " and cashier_settled_date  <=" & "#" & X_To & "#"
                        If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                    Else
                        X_Str += " and ref_date  >=" & "#" & X_From & "#"
                        X_Str += " and ref_date  <=" & "#" & X_To & "#"
                        If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                    End If
                Else
                    X_Str += " and Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                End If

                If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
                XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
                If X_Error = "" Then
                    If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                        ' The section is skipped when both sums are null, and the positive-pax
                        ' check below keeps the average from dividing by zero.
                        If Not (IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(1)) And IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0))) Then
                            If Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0)) > 0 Then
                                Dim X_Msg As String = ""
                                X_Msg = "DineIN Total PAX : " & XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0).ToString.Trim & "   Avg/Person  "
                                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount)"
                                X_Str += "values('" & X_Msg & "'"
                                ' Average spend per guest for OrderType 1, which the label calls
                                ' DineIN: for example net 5000 over 40 pax gives 125, formatted
                                ' with no decimals and no digit grouping.
                                X_Str += "," & FormatNumber(Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(1) / XDS_PAYMENT_SETTLED.Tables(0).Rows(0).Item(0)), 0, TriState.True, TriState.UseDefault, TriState.False)
                                X_Str += ")"
                                ExecuteSQL_Current_Session(X_Str, X_Error)
                            End If
                        End If
                    End If
                End If
            End If

            If XCountry = "INDIA" Then
                ' Renames the Total-1 placeholder now that every reader of that label has run;
                ' "U.A.E." gets the VAT wording and every other country the TAX wording.
                X_Str = "update " & X_Temp_File_Name & " set Type='Gross Sale(W/T TAX)' where type  ='Total-1' "
            ElseIf XCountry = "U.A.E." Then
                X_Str = "update " & X_Temp_File_Name & " set Type='Gross Sale(W/T VAT)' where type  ='Total-1' "
            Else
                X_Str = "update " & X_Temp_File_Name & " set Type='Gross Sale(W/T TAX)' where type  ='Total-1' "
            End If
            ExecuteSQL_Current_Session(X_Str, X_Error)
            X_Str = "update " & X_Temp_File_Name & " set Type='Total Un-Paid' where type ='Total-2' "
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "select "
            ' SELECT INTO creates the item-group table from settled lines: each line's group short
            ' name, Amount = qty*(RATE_WTT+MC_AMT) and Qty; a line with qty 2, RATE_WTT 55 and MC
            ' 5 contributes 120.
            X_Str += " (select GRP_SNAME from FI_grp_master x , FI_itmmast y  where y.item_cd = a.item_cd and x.grp_cd=y.grp_cd) as [GrpName]  "
            X_Str += ",(qty*(RATE_WTT+MC_AMT)) AS [Amount]"
            X_Str += ",Qty"
            X_Str += " into " & X_Temp_File_Name_Temp
            X_Str += "  from FI_GIISFTR_SETTLED a "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " ,FI_GIISHEAD_SETTLED b"
                    X_Str += " where a.ref_no = b.ref_no "
                    X_Str += " and a.loc_code = b.loc_code"
                    X_Str += " and  cashier_settled_date  >=" & "#" & X_From & "#"
                    X_Str += " and cashier_settled_date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " ,FI_GIISHEAD_SETTLED b"
                    X_Str += " where a.ref_no = b.ref_no "
                    X_Str += " and a.loc_code = b.loc_code"
                    X_Str += " and  Settle_DT  >=" & "#" & X_From & "#"
                    X_Str += " and Settle_DT  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Lines whose item or group has no match get the label 'Not Available', so they are
            ' summed together instead of forming a null group.
            X_Str = "update " & X_Temp_File_Name_Temp & " set GrpName='Not Available' where GrpName is null"
            ExecuteSQL_Current_Session(X_Str, X_Error)


            X_Str = "insert into " & X_Temp_File_Name & "(Type) values('   ')"
            ExecuteSQL_Current_Session(X_Str, X_Error)
            X_Str = "insert into " & X_Temp_File_Name & "(Type) values('   ')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' The empty Then branch means the group summary is written only when
            ' X_Item_Group_Summary_Required is True.
            If Not X_Item_Group_Summary_Required Then
            Else
                ''GET Item Group Summary
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values('Item Group Summary')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount,Qty) "
                ' One row per group name with summed amount and quantity, in group-name order.
                X_Str += "select GrpName,sum(Amount),sum(Qty) from " & X_Temp_File_Name_Temp
                X_Str += " group by GrpName"
                X_Str += " Order by GrpName"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If
            ' Header discounts are stored as positive amounts and negated here, so a 50 discount
            ' appears as -50.
            X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) "
            X_Str += " select 'Discount Amount'"
            X_Str += ",SUM(Discount_Amount)*-1   "
            X_Str += " from FI_giishead_SETTLED A "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " WHERE  Cashier_Settled_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " WHERE  Settle_DT  >=" & "#" & X_From & "#"
                    X_Str += " and Settle_DT  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If

            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Adds the same negated discount as a row of the item-group table.
            X_Str = "insert into " & X_Temp_File_Name_Temp & "(GrpName,Amount) "
            X_Str += " select 'Discount Amount'"
            X_Str += ",SUM(Discount_Amount)*-1   "
            X_Str += " from FI_giishead_SETTLED A "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " WHERE  Cashier_Settled_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " WHERE  Settle_DT  >=" & "#" & X_From & "#"
                    X_Str += " and Settle_DT  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            ExecuteSQL_Current_Session(X_Str, X_Error)


            X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & X_Line_Of_Str & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Probe for returned lines: negative qty at a nonzero rate; zero-rate negative lines
            ' are left out of this section.
            X_Str = "select item_Desc"
            X_Str += ",qty "
            X_Str += "  from FI_GIISFTR_SETTLED a, "
            X_Str += "  FI_GIISHEAD_SETTLED b "
            X_Str += " WHERE A.REF_NO = B.REF_NO"
            X_Str += " AND A.LOC_CODE = B.LOC_CODE"
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " and B.Cashier_Settled_Date  >=" & "#" & X_From & "#"
                    X_Str += " and B.Cashier_Settled_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and A.loc_code in (" & X_Loc_Code_String & ")"
                Else
                    X_Str += " and B.Settle_DT  >=" & "#" & X_From & "#"
                    X_Str += " and B.Settle_DT  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and A.loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " and  a.Record_ID_FI_Cashier_IN_OUT_Log =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str += " and rate <> 0"
            X_Str += " and qty < 0"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_Data = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If XDS_Data.Tables(0).Rows.Count > 0 Then
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values('   ')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values('   ')"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                ' Second probe for the same condition, reduced to one row, whose result decides
                ' whether the heading and grouped insert are built.
                X_Str = " select top 1 item_Desc"
                X_Str += "  from FI_GIISFTR_SETTLED a, "
                X_Str += "   FI_GIISHEAD_SETTLED b "
                X_Str += "  where a.ref_no = b.ref_no"
                X_Str += "  and a.loc_code = b.loc_code"
                If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                    If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                        X_Str += " and  b.Cashier_Settled_Date  >=" & "#" & X_From & "#"
                        X_Str += " and b.Cashier_Settled_Date  <=" & "#" & X_To & "#"
                        If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                    Else
                        X_Str += " and  b.Settle_DT  >=" & "#" & X_From & "#"
                        X_Str += " and b.Settle_DT  <=" & "#" & X_To & "#"
                        If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                    End If
                Else
                    X_Str += " and  a.Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                End If
                X_Str += " and rate <> 0"
                X_Str += " and qty < 0"
                If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
                XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type) values('Return Item/s (After KOT Print)')"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount,Qty) "
                    If M_MS_Access_Database Then
                        ' Builds a label of item description, summed quantity, user name and
                        ' return remark separated by slashes, for example Tea-2/user/remark;
                        ' Access uses str and trim, SQL Server ltrim/rtrim with convert.
                        X_Str += " select trim(item_Desc)+ str(sum(qty)) + '/'+ trim(a.userName) + '/'+ trim(Item_Return_Remark)"

                    Else
                        X_Str += " select rtrim(ltrim(item_Desc))+ rtrim(ltrim(convert(varchar(10),sum(qty))))+ '/' + rtrim(ltrim(a.userName)) + '/'+ rtrim(ltrim(Item_Return_Remark))"
                    End If
                    ' Amount is qty*rate summed, so returned lines give negative amounts, for
                    ' example -2 * 55 = -110.
                    X_Str += ",sum(qty*rate) "
                    X_Str += ",sum(qty)"
                    X_Str += "  from FI_GIISFTR_SETTLED a, "
                    X_Str += "   FI_GIISHEAD_SETTLED b "
                    X_Str += "  where a.ref_no = b.ref_no"
                    X_Str += "  and a.loc_code = b.loc_code"
                    If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                        If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                            X_Str += " and  b.Cashier_Settled_Date  >=" & "#" & X_From & "#"
                            X_Str += " and b.Cashier_Settled_Date  <=" & "#" & X_To & "#"
                            If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                        Else
                            X_Str += " and  b.Settle_DT  >=" & "#" & X_From & "#"
                            X_Str += " and b.Settle_DT  <=" & "#" & X_To & "#"
                            If X_Loc_Code_String.Trim <> "" Then X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                        End If
                    Else
                        X_Str += " and  a.Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                    End If
                    X_Str += " and rate <> 0"
                    X_Str += " and qty < 0"
                    X_Str += " group by item_Desc,a.userName,Item_Return_Remark"
                End If
                If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If
            ' Cashier session details and the cash reconciliation are added only when a specific
            ' session ID was requested.
            If X_Record_ID_FI_Cashier_IN_OUT_Log > 0 Then
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values('   ')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values('   ')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                Dim XDS_Station_Login_LOG As DataSet = New DataSet
                X_Str = "select User_ID"
                X_Str += " ,StationID,Cashier_IN_Datetime"
                X_Str += ",Cashier_IN_Amount,Cashier_OUT_ID"
                X_Str += ",Cashier_OUT_Datetime,Cashier_OUT_Amount"
                X_Str += ",Sale_Amount,Cash_Sale_Amount_Only"
                X_Str += ",(select First_Name from fi_usermast where user_id =a.user_id) as [UserName]"
                X_Str += ",Other_Pay_Rec_Amount"
                ' Local POS calls resolve the station name from FI_StationMaster; other callers
                ' get the fixed text 'FROM POS'.
                If X_Called_From_LOCAL_POS Then
                    X_Str += ",(select StationName from  FI_StationMaster where StationID =a.StationID) as [StationName]"
                Else
                    X_Str += ",'FROM POS' as [StationName]"
                End If
                X_Str += " from FI_Cashier_IN_OUT_Log a "
                X_Str += " where Record_ID=" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                XDS_Station_Login_LOG = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
                If XDS_Station_Login_LOG.Tables(0).Rows.Count > 0 Then
                    ' Reconciliation lines are written only for a closed session, one with a
                    ' non-null Cashier_OUT_Datetime, and only when the lookup reported no error.
                    If Not IsDBNull(XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cashier_OUT_Datetime")) Then
                        If X_Error.Trim = "" Then
                            X_Str = "insert into " & X_Temp_File_Name & "(Type) values( "
                            X_Str += " 'Cashier: " & XDS_Station_Login_LOG.Tables(0).Rows(0).Item("UserName").ToString.Trim.Replace("'", "''") & "')"
                            ExecuteSQL_Current_Session(X_Str, X_Error)

                            X_Str = "insert into " & X_Temp_File_Name & "(Type) values( "
                            X_Str += " 'St.Name: " & XDS_Station_Login_LOG.Tables(0).Rows(0).Item("StationName").ToString.Trim.Replace("'", "''") & "'"
                            X_Str += ")"
                            ExecuteSQL_Current_Session(X_Str, X_Error)

                            X_Str = "insert into " & X_Temp_File_Name & "(Type) values( "
                            X_Str += " 'In At: " & Format(XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cashier_IN_Datetime"), "dd-MMM-yyyy hh:mm tt") & "'"
                            X_Str += ")"
                            ExecuteSQL_Current_Session(X_Str, X_Error)

                            If Not IsDBNull(XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cashier_OUT_Datetime")) Then
                                X_Str = "insert into " & X_Temp_File_Name & "(Type) values( "
                                X_Str += " 'OUT At: " & Format(XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cashier_OUT_Datetime"), "dd-MMM-yyyy hh:mm tt") & "'"
                                X_Str += ")"
                                ExecuteSQL_Current_Session(X_Str, X_Error)
                            End If

                            ' The opening float (Cashier_IN_Amount) is shown as A, cash-only sales
                            ' as B, other pay/receive as C and the declared closing amount as D;
                            ' the Amount values are written as quoted text into the float column.
                            X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                            X_Str += " 'Loan Amount (A)'"
                            X_Str += ",'" & XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cashier_IN_Amount").ToString.Trim & "')"
                            ExecuteSQL_Current_Session(X_Str, X_Error)

                            X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                            X_Str += " 'Cash Sale Amount (B)'"
                            X_Str += ",'" & XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cash_Sale_Amount_Only").ToString.Trim & "')"
                            ExecuteSQL_Current_Session(X_Str, X_Error)


                            If Val(XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount").ToString.Trim) <> 0 Then
                                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                                X_Str += " 'Other Pay/Rec Amt (C)'"
                                X_Str += ",'" & XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount").ToString.Trim & "')"
                                ExecuteSQL_Current_Session(X_Str, X_Error)
                            End If

                            X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                            ' The label mentions C only when other pay/receive is nonzero.
                            If Val(XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount").ToString.Trim) <> 0 Then
                                X_Str += " 'Computer Close Amount (A+B-C)'"
                            Else
                                X_Str += " 'Computer Close Amount (A+B)'"
                            End If
                            ' The computer closing amount is the plain sum of the three fields:
                            ' for example A 500, B 2000 and C -100 give 2400.
                            X_Str += ",'" & XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cashier_IN_Amount") + XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cash_Sale_Amount_Only") + XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount") & "')"
                            ExecuteSQL_Current_Session(X_Str, X_Error)


                            X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                            X_Str += " 'Cashier Declare Amount (D)'"
                            X_Str += ",'" & XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cashier_OUT_Amount").ToString.Trim & "')"
                            ExecuteSQL_Current_Session(X_Str, X_Error)

                            If Not IsDBNull(XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cashier_OUT_Datetime")) Then

                                Dim X_Excess_Short_Amount As Double = 0
                                ' The difference is declared minus computed: with D 2450 and the
                                ' 2400 above it is 50, shown as Excess.
                                X_Excess_Short_Amount = XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cashier_OUT_Amount") - (XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cashier_IN_Amount") + XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Cash_Sale_Amount_Only") + XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount"))
                                ' A positive difference is Excess; zero or negative is written as
                                ' Short with its signed value, for example -30.
                                If X_Excess_Short_Amount > 0 Then
                                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                                    If Val(XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount").ToString.Trim) <> 0 Then
                                        X_Str += "'Excess Amount (D-(A+B-C))'"
                                    Else
                                        X_Str += "'Excess Amount (D-(A+B))'"
                                    End If
                                    X_Str += "," & X_Excess_Short_Amount & ")"
                                    ExecuteSQL_Current_Session(X_Str, X_Error)
                                Else
                                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                                    If Val(XDS_Station_Login_LOG.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount").ToString.Trim) <> 0 Then
                                        X_Str += "'Short Amount (D-(A+B-C))'"
                                    Else
                                        X_Str += "'Short Amount (D-(A+B))'"
                                    End If
                                    X_Str += "," & X_Excess_Short_Amount & ")"
                                    ExecuteSQL_Current_Session(X_Str, X_Error)
                                End If
                            End If


                        End If
                    End If
                End If
            End If

            ' Lists each other payment or receipt, for one session by its cashier ID or for the
            ' range by Cashier_Process_date; the payment mode name comes from the first matching
            ' method-master row.
            If X_Record_ID_FI_Cashier_IN_OUT_Log > 0 Then
                X_Str = "select Server_DateTime"
                X_Str += ",Amount"
                X_Str += ",Pay_To,Amount_WOVAT"
                X_Str += ",VAT_Amount "
                X_Str += ",(select top 1 name from fi_payment_method_master where code = a.payment_code) as [Payment_Mode]"
                X_Str += " from FI_PAY_REC_OTHERS a "
                X_Str += " where Record_ID_FI_Cashier_ID=" & X_Record_ID_FI_Cashier_IN_OUT_Log
            Else
                X_Str = "select Server_DateTime"
                X_Str += ",Amount"
                X_Str += ",Pay_To"
                X_Str += ",Amount_WOVAT"
                X_Str += ",VAT_Amount "
                X_Str += ",(select top 1 name from fi_payment_method_master where code = a.payment_code) as [Payment_Mode]"
                X_Str += " from FI_PAY_REC_OTHERS a"
                X_Str += " where Cashier_Process_date>=" & "#" & X_From & "#" & " And Cashier_Process_date <=" & "#" & X_To & "#"
            End If
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If X_Error.Trim = "" Then
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type) values('   ')"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                    X_Str = "insert into " & X_Temp_File_Name & "(Type) values( "
                    X_Str += "'Payment(-)/Receipt(+) Details'"
                    X_Str += ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                    For X_I As Integer = 0 To XDS_PAYMENT_SETTLED.Tables(0).Rows.Count - 1
                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values( "
                        ' A negative Amount is labelled Pay and zero or positive is labelled Rec,
                        ' each followed by the Pay_To text.
                        If Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item("Amount").ToString.Trim) < 0 Then
                            X_Str += "'Pay : " & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item("Pay_To").ToString.Trim.Replace("'", "''") & "'"
                        Else
                            X_Str += "'Rec : " & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item("Pay_To").ToString.Trim.Replace("'", "''") & "'"
                        End If
                        X_Str += ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values( "
                        X_Str += "'" & Format(XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item("Server_DateTime"), "dd-MMM-yyyy hh:mm tt") & "'"
                        X_Str += ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values( "
                        X_Str += "'Payment From : " & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item("Payment_Mode").ToString.Replace("'", "''") & "'"
                        X_Str += ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                        ' With VAT present, the label shows the base and VAT as absolute values
                        ' while Amount keeps its sign; for example Amount -105, base -100 and VAT
                        ' -5 give B.Amt :100+ VAT : 5 with amount -105.
                        If Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item("VAT_Amount")) = 0 Then
                            X_Str += "'Amount'"
                        Else
                            X_Str += "'B.Amt :" & Math.Abs(XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item("Amount_WOVAT")).ToString & "+ VAT : " & Math.Abs(XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item("VAT_Amount")).ToString & "'"
                        End If
                        X_Str += "," & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item("Amount").ToString.Trim
                        X_Str += ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        X_Str = "insert into " & X_Temp_File_Name & "(Type) values('   ')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                    Next
                End If
            End If
            ' Counts bills per table group; without a session ID this always uses
            ' Cashier_Settled_Date, whatever filter was chosen. Each group yields one row, so more
            ' than one row means at least two table groups.
            X_Str = "select count(*) from FI_giishead_SETTLED  "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                X_Str += " WHERE  Cashier_Settled_Date  >=" & "#" & X_From & "#"
                X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            End If
            If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            X_Str += " and Table_Grp_cd is not null"
            X_Str += " group by Table_Grp_cd"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 1 Then
                Dim X_Table_Mode_Name As String = ""
                X_Str = "select MODE_NAME from mode_master where mode_code=1 "
                XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
                X_Str = "select Table_Grp_cd"
                ' The group name is looked up by both group code and location, since the same
                ' group code is matched per location.
                X_Str += ",(select TABLE_GRP_NAME from FI_TABLE_GROUP_MASTER where TABLE_GRP_CD=a.TABLE_GRP_CD and loc_code=a.loc_code "
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                X_Str += ") as [Name]"
                X_Str += ",sum(Net_Amount) as [Amount]"
                X_Str += " from FI_giishead_SETTLED a"
                If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                    X_Str += " WHERE  Cashier_Settled_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
                Else
                    X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                End If
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                X_Str += " and  OrderType= 1"
                X_Str += " group by Table_Grp_cd,loc_code"
                If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
                XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

                ' The room breakdown is written only when more than one group/location row has
                ' OrderType 1 sales.
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 1 Then

                    X_Str = "insert into " & X_Temp_File_Name & "(Type) values( "
                    X_Str += "'DineIn Room Details'"
                    X_Str += ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)

                    For X_I As Int32 = 0 To XDS_PAYMENT_SETTLED.Tables(0).Rows.Count - 1
                        X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "

                        If M_MS_Access_Database Then
                            X_Str += "'" & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(1).ToString.Trim.Replace("'", "''") & "'"
                        Else
                            ' The N prefix makes the literal Unicode on SQL Server so group names
                            ' keep non-ASCII characters; Access takes a plain literal.
                            X_Str += "N'" & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(1).ToString.Trim.Replace("'", "''") & "'"
                        End If

                        X_Str += "," & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(2).ToString.Trim
                        X_Str += ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                    Next
                End If
            End If


            '==============================================
            X_Str = " select item_desc,sum(org_rate-rate) as [TotalDiscount] from fi_giisftr_settled "
            X_Str += " where ref_no in (select ref_no from fi_giishead_settled "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                X_Str += " WHERE  Cashier_Settled_Date  >=" & "#" & X_From & "#"
                X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                X_Str += ")"
            Else
                X_Str += " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
                X_Str += ")"
            End If
            X_Str += " and (org_Rate <> Rate)"
            If X_Loc_Code_String.Trim <> "" Then X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            X_Str += " group by item_desc"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If X_Error.Trim = "" Then
                If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                    X_Str = "insert into " & X_Temp_File_Name & "(Type) "
                    X_Str += " values (' ')"
                    ExecuteSQL_Current_Session(X_Str, X_Error)

                    X_Str = "insert into " & X_Temp_File_Name & "(Type) "
                    X_Str += " values (' ')"
                    ExecuteSQL_Current_Session(X_Str, X_Error)


                    X_Str = "insert into " & X_Temp_File_Name & "(Type) "
                    X_Str += " values ('Item Wise Discount')"
                    ExecuteSQL_Current_Session(X_Str, X_Error)

                    Dim XTot_Item_Wise_Disc As Double = 0
                    For X_I As Integer = 0 To XDS_PAYMENT_SETTLED.Tables(0).Rows.Count - 1
                        X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values("

                        If M_MS_Access_Database Then
                            X_Str += "'" & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(0).ToString.Trim.Replace("'", "''") & "'"
                        Else
                            X_Str += "N'" & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(0).ToString.Trim.Replace("'", "''") & "'"
                        End If

                        X_Str += "," & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(1).ToString.Trim
                        X_Str += ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        XTot_Item_Wise_Disc += Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(1).ToString.Trim)
                    Next
                    ' The heading row is inserted before its items, so its Amount is filled
                    ' afterwards with the running total, for example items of 10 and 5 give 15.
                    X_Str = "update " & X_Temp_File_Name & " set Amount =" & XTot_Item_Wise_Disc & " where Type='Item Wise Discount'"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                End If
            End If

            '' REOPEN IP BILL MESSAGE
            Dim XReopen_IP_Bills_Settled_Same_Day As String = ""
            ' Text from M_Create_ReOpen_Bill_String for the date range; it is written as its own
            ' line only when non-blank.
            XReopen_IP_Bills_Settled_Same_Day = M_Create_ReOpen_Bill_String(X_From, X_To)
            If XReopen_IP_Bills_Settled_Same_Day.Trim <> "" Then
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values(' ')"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & XReopen_IP_Bills_Settled_Same_Day.Trim & "')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If

            Dim X_Sale_Amt_Curr_Selc_Day As Double = 0
            Dim X_Gross_Sale_Amt_Curr_Selc_Day As Double = 0

            ' Four-part UNION ALL: settled bills raised on their settle day (A), raised earlier
            ' (B), raised later (C), and open bills raised in the range (D). Aggregates without
            ' GROUP BY return one row each, so the result always has four rows in that order.
            X_Str = " SELECT "
            X_Str += "'Current Bill Settled -A' "
            X_Str += ",sum(Net_Amount) as [Net_Sale_Amount]"
            X_Str += " from fi_giishead_settled b "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " where Cashier_Settled_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and b.loc_code in (" & X_Loc_Code_String & ")"
                End If
                If X_Filt_Cashier_Date_OR_Settled_Date = "Settled Date" Then
                    X_Str += " where Settle_DT  >=" & "#" & X_From & "#"
                    X_Str += " and Settle_DT  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and b.loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " where Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and b.loc_code in (" & X_Loc_Code_String & ")"
            End If
            If M_MS_Access_Database Then
                X_Str += " and DateValue(ref_date) = DateValue(Cashier_Settled_Date) "
            Else
                ' Style 111 converts a datetime to yyyy/mm/dd text, so bills are compared by
                ' calendar day and the time of day is ignored; Access does the same with
                ' DateValue.
                X_Str += " and convert(varchar,ref_date,111) = convert(varchar,Cashier_Settled_Date,111) "
            End If
            X_Str += " union all "
            X_Str += " SELECT "
            X_Str += "'Previous Bill Settled -B' "
            X_Str += ",sum(Net_Amount) as [Net_Sale_Amount]"
            X_Str += " from fi_giishead_settled b "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " where Cashier_Settled_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and b.loc_code in (" & X_Loc_Code_String & ")"
                End If
                If X_Filt_Cashier_Date_OR_Settled_Date = "Settled Date" Then
                    X_Str += " where Settle_DT  >=" & "#" & X_From & "#"
                    X_Str += " and Settle_DT  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and b.loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " where Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and b.loc_code in (" & X_Loc_Code_String & ")"
            End If
            If M_MS_Access_Database Then
                X_Str += " and DateValue(ref_date) < DateValue(Cashier_Settled_Date) "
            Else
                X_Str += " and convert(datetime,convert(varchar,ref_date,111)) < convert(datetime,convert(varchar,Cashier_Settled_Date,111)) "
            End If
            X_Str += " union all "
            X_Str += " SELECT "
            X_Str += "'Later Bill Settled -C' "
            X_Str += ",sum(Net_Amount) as [Net_Sale_Amount]"
            X_Str += " from fi_giishead_settled b "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                    X_Str += " where Cashier_Settled_Date  >=" & "#" & X_From & "#"
                    X_Str += " and Cashier_Settled_Date  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and b.loc_code in (" & X_Loc_Code_String & ")"
                End If
                If X_Filt_Cashier_Date_OR_Settled_Date = "Settled Date" Then
                    X_Str += " where Settle_DT  >=" & "#" & X_From & "#"
                    X_Str += " and Settle_DT  <=" & "#" & X_To & "#"
                    If X_Loc_Code_String.Trim <> "" Then X_Str += " and b.loc_code in (" & X_Loc_Code_String & ")"
                End If
            Else
                X_Str += " where Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then X_Str += " and b.loc_code in (" & X_Loc_Code_String & ")"
            End If
            If M_MS_Access_Database Then
                X_Str += " and DateValue(ref_date) > DateValue(Cashier_Settled_Date) "
            Else
                X_Str += " and convert(datetime,convert(varchar,ref_date,111)) > convert(datetime,convert(varchar,Cashier_Settled_Date,111)) "
            End If
            X_Str += " union all "
            X_Str += " SELECT "
            X_Str += "'Pending Bills -D' "
            X_Str += ",sum(Net_Amount) as [Net_Sale_Amount]"
            ' Pending bills come from the open header table by ref_date only; this part uses
            ' neither the session ID nor the cashier-date choice.
            X_Str += " from fi_giishead b "
            X_Str += " where ref_date  >=" & "#" & X_From & "#"
            X_Str += " and ref_date  <=" & "#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then X_Str += " and b.loc_code in (" & X_Loc_Code_String & ")"

            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            XDS_PAYMENT_SETTLED = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If XDS_PAYMENT_SETTLED.Tables(0).Rows.Count > 0 Then
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values(' ')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & XReopen_IP_Bills_Settled_Same_Day.Trim & "')"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                Dim x_Tot_Collection As Double = 0
                ' Writes rows A, B and C; a null sum is written as 0 and left out of the running
                ' total, and row A's amount is kept as the start of the selected-date sale.
                For X_I As Int16 = 0 To 2
                    X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                    X_Str += "'" & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(0) & "'"
                    If IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(1)) Then
                        X_Str += ",0)"
                    Else
                        X_Str += "," & XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(1) & ")"
                    End If
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                    If IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(1)) Then
                    Else
                        If X_I = 0 Then
                            X_Sale_Amt_Curr_Selc_Day = Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(1))
                            X_Gross_Sale_Amt_Curr_Selc_Day = X_Sale_Amt_Curr_Selc_Day
                        End If
                        If X_I = 3 Then
                            X_Gross_Sale_Amt_Curr_Selc_Day = X_Sale_Amt_Curr_Selc_Day + Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(1))
                        End If
                        x_Tot_Collection += Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(X_I).Item(1))
                    End If
                Next
                ' Total collection is A+B+C, for example 800 + 200 + 0 = 1000.
                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                X_Str += "'Total Collection (A+B+C)'"
                X_Str += "," & x_Tot_Collection & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                ' Row D, the pending bills, is written separately because it is not part of the
                ' collection total.
                X_Str += "'" & XDS_PAYMENT_SETTLED.Tables(0).Rows(3).Item(0) & "'"
                If IsDBNull(XDS_PAYMENT_SETTLED.Tables(0).Rows(3).Item(1)) Then
                    X_Str += ",0)"
                Else
                    X_Str += "," & XDS_PAYMENT_SETTLED.Tables(0).Rows(3).Item(1) & ")"
                    X_Gross_Sale_Amt_Curr_Selc_Day = X_Sale_Amt_Curr_Selc_Day + Val(XDS_PAYMENT_SETTLED.Tables(0).Rows(3).Item(1))
                End If
                ExecuteSQL_Current_Session(X_Str, X_Error)

                ' Sale for the selected date is A + D, for example 800 + 300 = 1100; when D is
                ' null it equals A.
                X_Str = "insert into " & X_Temp_File_Name & "(Type,Amount) values( "
                X_Str += "'Sale Amount for Selected Date(A+D) '"
                X_Str += "," & X_Gross_Sale_Amt_Curr_Selc_Day & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If


            X_Str = "insert into " & X_Temp_File_Name & "(Type) values(' ')"
            ExecuteSQL_Current_Session(X_Str, X_Error)
            X_Str = "insert into " & X_Temp_File_Name & "(Type) values('" & XReopen_IP_Bills_Settled_Same_Day.Trim & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Full-report read-back in Type, Qty, Amount order; every section above has already
            ' written its rows into the scratch table.
            X_Str = "select Type,Qty,Amount from " & X_Temp_File_Name
            XDS_Data = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

            ' Both scratch tables are dropped before the transaction is closed, so a run leaves no
            ' per-user tables behind.
            X_Str = "drop table " & X_Temp_File_Name_Temp
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "drop table " & X_Temp_File_Name
            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Closes the transaction opened at the start; its outcome goes to the caller through
            ' X_Result_Str, and the report DataSet is returned in either case.
            CloseTrans(X_Result_Str)
            Return XDS_Data
        End If
    End Function


End Class
