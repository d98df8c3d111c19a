' Builds sales report datasets from the settled invoice tables by assembling SQL text, often
' copying rows into a per-user temporary table with SELECT INTO, adjusting that table with updates
' and reading it back. Each report opens a transaction with BeginTrans, runs its statements
' through the current-session helpers and ends with CloseTrans, so the temp table is created,
' filled, read and dropped within one session. The report functions share the X_Str and X_Error
' variables, which they do not declare locally. Date bounds are written with # delimiters and
' rewritten to quotes for SQL Server. Padding helpers and a print-page handler that draws a grid
' of test text complete the set.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Convert
Imports System.Drawing.Font
Imports System.Drawing.Printing
Imports System.Drawing.Text
Partial Public Class Reports
#Region "Daily Reports"
    ''' <summary>
    ''' Returns one row per settled invoice (SrNo 999), a single totals row (SrNo 1) and one row per
    ''' combined invoice. The ByRef XWithPaymentNameDetail is set to True before it is tested, so
    ''' payment-method columns are always built and the caller's variable comes back True.
    ''' </summary>
    Public Function Sale_Summary2_Bill_Statement_old_Backup(ByVal X_From As String, ByVal X_To As String, ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, ByRef XWithPaymentNameDetail As Boolean, ByVal X_Loc_Code_String As String, ByRef X_Result_Str As String) As DataSet
        Dim DSGroup As New DataSet
        Dim X_Group As String : X_Group = ""
        Dim X_Doc_Summary = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Doc_Summary_TEMP_SORT = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim X_EQUAL_Line As String = "============="

        ' Slot index equals the payment method code, so slots 0 to 50 exist. A slot holding only a
        ' space means no method with that code, and no column is produced for it.
        Dim XPaymentArray As New ArrayList : Dim X As Integer
        For X = 0 To 50 : XPaymentArray.Add(" ") : Next X
        If Not BeginTrans(X_Result_Str) Then Return Nothing
        XWithPaymentNameDetail = True
        If XWithPaymentNameDetail = True Then
            Dim XPM As New DataSet : XPM = New DataSet
            X_Str = "select code,name from FI_Payment_Method_Master order by code"
            XPM = GetDataSet(X_Str, X_Error, "", True)
            Dim X1 As Integer
            For X1 = 0 To XPM.Tables(0).Rows.Count - 1
                Dim i As Int16
                ' Only codes 1 to 50 are matched, using Val on the code text. If two rows give the
                ' same code, the later row's name wins.
                For i = 1 To 50
                    If i = Val(XPM.Tables(0).Rows(X1).Item("code")) Then
                        XPaymentArray(i) = XPM.Tables(0).Rows(X1).Item("NAME").ToString.Trim
                    End If
                Next i
            Next X1
            XPM.Dispose()
        End If

        X_Str = "  select 999 AS [SrNo]"
        X_Str += " ,REF_NO "
        X_Str += " ,REF_DATE  "
        X_Str += ",Cashier_Settled_Date as [CashierDateTime]"
        X_Str += ",Settle_DT "
        X_Str += ",a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier_PID]"
        X_Str += " ,Gross_Amount "
        X_Str += " ,Discount_Amount "
        X_Str += " ,Net_Amount "
        X_Str += " ,StationName"
        X_Str += " ,UserID"
        X_Str += " ,userName"
        X_Str += " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"
        ' Access and SQL Server spell the minute unit of DATEDIFF differently ('n' versus MINUTE).
        ' Both give whole minutes from invoice creation to settlement.
        If M_MS_Access_Database Then
            X_Str += ",DATEDIFF('n',ref_date,Settle_DT) as [BillHoldTimeInMinutes]"
        Else
            X_Str += ",DATEDIFF(MINUTE,ref_date,Settle_DT) as [BillHoldTimeInMinutes]"
        End If
        X_Str += " ,D_C_P_REF_NO as [Reference]"
        X_Str += " ,(select FName from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [CustName]"
        X_Str += " ,(select CallerID from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [MobileNo]"
        X_Str += " ,Bill_Note"
        X_Str += " ,INV_Amount_WO_TAX as [BillAmtWOTax]"
        X_Str += " ,TAX1_AMOUNT "
        X_Str += " ,TAX2_AMOUNT"
        X_Str += " ,INV_Amount_WT_TAX as [BillAmtWTTax]"
        X_Str += " ,IXBEVO_REF_NO_SI_NO AS [BackOfficeInvNo]"
        X_Str += " ,TRN AS [TaxRegistrationNo]"
        X_Str += " ,(select Fname from FI_Caller_Master where CallerIDNumber= a.CustomerID) as [CustomerName]"
        X_Str += " ,Disc_Remark_H as [DiscountReason]"
        Dim K As Integer
        ' Adds one column per named method for codes 1 to 48 only. For example, code 3 named Card
        ' gives a [Card] column holding the sum of BC_AmountPaid for that invoice, location and
        ' Payment_Code 3. The column is NULL when the invoice has no such payment.
        For K = 1 To 48
            If XPaymentArray(K).ToString.Trim = "" Then
            Else
                X_Str = X_Str & ",(select  sum(BC_AmountPaid) from  FI_Payment_SETTLED where Invoice_ID=a.ref_no and loc_code=a.loc_code and Payment_Code=" & K & ") as [" & XPaymentArray(K).ToString.Trim & "]"
            End If
        Next
        X_Str += ",(select top 1 TAX_Price_Mode from FI_GIISFTR_SETTLED where ref_no=a.ref_no and loc_code =a.loc_code) as [TaxMethod]"
        X_Str += ",loc_code"
        ' SELECT INTO creates the temp table from this query's columns, so later statements can
        ' refer to the aliases used here.
        X_Str = X_Str & " INTO " & X_Doc_Summary_TEMP_SORT

        X_Str += " from FI_giishead_SETTLED a "
        ' Any value other than the two named filters falls back to the invoice date. Both bounds
        ' are inclusive.
        If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
            X_Str = X_Str & " WHERE  Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Cashier_Settled_Date  <=#" & X_To & "#"
        ElseIf X_Filt_Cashier_Date_OR_Settled_Date = "Settled Date" Then
            X_Str = X_Str & " WHERE  Settle_DT  >=#" & X_From & "#"
            X_Str = X_Str & " and Settle_DT  <=#" & X_To & "#"
        Else
            X_Str = X_Str & " WHERE  ref_date  >=#" & X_From & "#"
            X_Str = X_Str & " and ref_date  <=#" & X_To & "#"
        End If
        ' The location list is placed into the IN clause as given, so the caller must pass it
        ' already formatted for SQL.
        If X_Loc_Code_String <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If
        X_Str += " Order By REF_NO asc "
        ' The statement uses Access-style #date# literals. SQL Server needs quoted strings, so
        ' every # becomes a single quote.
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Bills with zero net amount have their with-tax and without-tax amounts zeroed first, so
        ' the totals row built next leaves them out of those two sums.
        X_Str = "update " & X_Doc_Summary_TEMP_SORT & " set BillAmtWOTax =0 ,BillAmtWTTax =0 where net_amount = 0"

        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' The totals row gets SrNo 1 against 999 for invoices, so the final ORDER BY SrNo puts it
        ' first. It is inserted before the combined-invoice rows, so those rows are not counted in
        ' it.
        X_Str = "insert into  " & X_Doc_Summary_TEMP_SORT & "(SrNo,Gross_Amount,Discount_Amount,Net_Amount,BillAmtWOTax,TAX1_AMOUNT,TAX2_AMOUNT,BillAmtWTTax)"
        X_Str += "select 1,sum(Gross_Amount),sum(Discount_Amount),sum(Net_Amount),sum(BillAmtWOTax), sum(TAX1_AMOUNT), sum(TAX2_AMOUNT),sum(BillAmtWTTax) "
        X_Str = X_Str & " from " & X_Doc_Summary_TEMP_SORT
        ExecuteSQL_Current_Session(X_Str, X_Error)


        ' Combined invoices appear as extra rows carrying only the old number, station, user and a
        ' "Combine->" reference to the new invoice. They are filtered by invoice date alone,
        ' without the location list.
        X_Str = "insert into " & X_Doc_Summary_TEMP_SORT & "(SrNo,Ref_no,StationName,UserID,Reference) "
        X_Str += " select "
        X_Str += " 999"
        X_Str += ",Old_Ref_No "
        X_Str += ",Station_Name"
        X_Str += ",User_ID"
        X_Str += ",'Combine->'+rtrim(ltrim(str(New_Ref_No)))"
        X_Str += " from FI_Combine_Invoice "
        X_Str = X_Str & " where Invoice_Date >=#" & X_From & "#"
        X_Str = X_Str & " and Invoice_Date <=#" & X_To & "#"
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "  select "
        X_Str += " REF_NO as [Invoice No]"
        X_Str += " ,REF_DATE as [Invoice DateTime]"
        X_Str += " ,Settle_Dt as [Settle DateTime]"
        ' Exclusive-tax bills show gross less both taxes. For example, gross 110 with taxes 5 and
        ' 5 shows 100. The totals row has no TaxMethod, so it takes the subtraction branch.
        X_Str += ",(case when TaxMethod='Inclusive' then Gross_Amount else (Gross_Amount-TAX1_AMOUNT-TAX2_AMOUNT) end) as [Gross Amount]"
        X_Str += " ,Discount_Amount as [Discount Amount]"
        X_Str += " ,Net_Amount as [Net Amount]"
        X_Str += " ,Cashier_PID"
        X_Str += " ,StationName"
        X_Str += " ,UserID"
        X_Str += " ,UserName"
        X_Str += " ,Mode"
        X_Str += " ,BillHoldTimeInMinutes"
        X_Str += " ,Reference"
        X_Str += " ,CustName"
        X_Str += " ,MobileNo"
        X_Str += " ,Bill_Note"
        X_Str += " ,CashierDateTime "
        X_Str += " ,BackOfficeInvNo"
        X_Str += " ,BillAmtWOTax"
        X_Str += " ,TAX1_AMOUNT"
        X_Str += " ,TAX2_AMOUNT"
        X_Str += " ,BillAmtWTTax"
        X_Str += " ,TaxRegistrationNo"
        X_Str += " ,CustomerName"
        X_Str += " ,DiscountReason"

        ' Repeats the 1 to 48 loop so the selected payment columns match exactly those created in
        ' the SELECT INTO.
        If XWithPaymentNameDetail = True Then
            Dim J As Int16
            For J = 1 To 48
                If XPaymentArray(J).ToString.Trim = "" Then
                Else
                    X_Str += ",[" & XPaymentArray(J).ToString.Trim & "]"
                End If
            Next
        End If
        X_Str += " ,Loc_code"
        X_Str = X_Str & " from " & X_Doc_Summary_TEMP_SORT
        X_Str += " order by SrNo,REF_NO"

        ' The result is read before the temp table is dropped and the transaction closed. Both
        ' steps need the same session.
        DSGroup = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        X_Str = "drop table " & X_Doc_Summary_TEMP_SORT
        ExecuteSQL_Current_Session(X_Str, X_Error)
        CloseTrans(X_Result_Str)
        Return DSGroup
    End Function

    ''' <summary>
    ''' Returns one row per settled invoice line, joined to its header on both ref_no and loc_code,
    ''' with a computed line discount against the item's default rate.
    ''' </summary>
    Public Function Sale_Summary2_Bill_Statement_Item_Wise(ByVal X_From As String, ByVal X_To As String, ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, ByVal X_Loc_Code_String As String, ByRef X_Result_Str As String) As DataSet
        Dim DSGroup As New DataSet
        Dim X_Group As String : X_Group = ""
        Dim X_Doc_Summary = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Doc_Summary_TEMP_SORT = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim X_EQUAL_Line As String = "============="
        If Not BeginTrans(X_Result_Str) Then Return Nothing
        X_Str = "  select "
        X_Str += " a.REF_NO "
        X_Str += " ,a.REF_DATE as [InvoiceDateTime] "
        X_Str += " ,FTR_REF_DATE as [ItemPunchDateTime]"
        X_Str += " ,a.Settle_DT as [SettledDateTime]"
        X_Str += ",a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier PID]"
        X_Str += " ,b.item_desc as [Item Desc]"
        X_Str += " ,(select grp_sname from fi_grp_master x , fi_itmmast y where x.grp_cd= y.grp_cd and y.itemid = b.itemID) as [GroupName]"
        X_Str += " ,b.Qty "
        X_Str += " ,b.Rate_WOT as [RateWithoutTAX]"
        ' Tax columns depend on XX_TAX_Country: two tax rates and amounts for INDIA, one VAT pair
        ' for U.A.E., and none for any other value. The amounts are the per-unit tax times
        ' quantity.
        If XX_TAX_Country = "INDIA" Then
            X_Str += " ,TAX1_RAmt as [TAX1 Rate]"
            X_Str += " ,TAX2_RAmt as [TAX2 Rate]"
            X_Str += " ,TAX1_RAmt*qty as [TAX1 Amount]"
            X_Str += " ,TAX2_RAmt*qty as [TAX2 Amount]"
        End If
        If XX_TAX_Country = "U.A.E." Then
            X_Str += " ,TAX1_RAmt as [VAT]"
            X_Str += " ,TAX1_RAmt*qty as [VAT Amount]"
        End If
        X_Str += " ,Rate_WTT as [RateWithTAX]"
        X_Str += " ,(b.Qty*b.Rate_WTT) as [ItemValue]"
        X_Str += ",b.Org_Rate as [DefaultRate]"
        X_Str += ",b.loc_code as [LocationName]"
        ' These literals only create the two discount columns in the temp table with a numeric
        ' type. The updates below overwrite every row.
        X_Str += " ,99999999.99 as [LineDiscount_Rate]"
        X_Str += " ,99999999.99 as [LineDiscount_RatePercentage]"

        X_Str += " ,b.Default_Entered_Date as [Item Entry DT]"
        X_Str += " ,b.KOTNO"
        X_Str += " ,b.KOT_Print_Seq_No as [KOTPrintTimes]"
        X_Str += " ,a.Gross_Amount "
        X_Str += " ,a.Discount_Amount "
        X_Str += " ,a.Net_Amount "
        X_Str += " ,a.StationName"
        X_Str += " ,a.userName as [InvoiceUser]"
        X_Str += " ,b.StationName as [ItemEntryStation]"
        X_Str += " ,b.userName as [ItemEntryUser]"
        X_Str += " ,D_C_P_REF_NO as [Reference]"
        X_Str += " ,(select FName from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [CustName]"
        X_Str += " ,(select CallerID from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [MobileNo]"
        X_Str += " ,Bill_Note"
        X_Str += " ,IMEI1 as [SR1],IMEI2 as [SR2]"
        X_Str += ",a.Cashier_Settled_Date as [CashierDateTime]"
        X_Str += ",(select TYPE_OF_ITEM FROM FI_ITMMAST WHERE itemID = b.itemID) as [ItemCategory]"
        X_Str += ",b.Item_Return_Remark"
        X_Str += ",b.TAX_Price_Mode"
        X_Str += ",b.item_cd"
        X_Str += ",(select MODE_NAME from MODE_MASTER where MODE_CODE = a.OrderType) as [Mode]"
        X_Str = X_Str & " INTO " & X_Doc_Summary_TEMP_SORT
        X_Str += " from FI_giishead_SETTLED a,FI_giisftr_SETTLED b "
        X_Str += " where a.ref_no = b.ref_no"
        X_Str += " and a.loc_code = b.loc_code "
        If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
            X_Str = X_Str & " and  Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Cashier_Settled_Date  <=#" & X_To & "#"
        ElseIf X_Filt_Cashier_Date_OR_Settled_Date = "Settled Date" Then
            X_Str = X_Str & " and  Settle_DT  >=#" & X_From & "#"
            X_Str = X_Str & " and Settle_DT  <=#" & X_To & "#"
        Else
            X_Str = X_Str & " and  ref_date  >=#" & X_From & "#"
            X_Str = X_Str & " and ref_date  <=#" & X_To & "#"
        End If
        If X_Loc_Code_String <> "" Then
            X_Str = X_Str & " and b.loc_code in (" & X_Loc_Code_String & ")"
        End If
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL_Current_Session(X_Str, X_Error)


        ' Resets both discount columns to zero, so lines whose price mode is neither Inclusive nor
        ' Exclusive keep a zero discount.
        X_Str = "update " & X_Doc_Summary_TEMP_SORT & " set LineDiscount_Rate=0"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Doc_Summary_TEMP_SORT & " set LineDiscount_RatePercentage=0"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Inclusive lines compare the default rate with the rate including tax, and exclusive
        ' lines compare it with the rate excluding tax. For example, DefaultRate 100 and
        ' RateWithTAX 90 on an inclusive line give 10. A line sold above its default rate gets a
        ' negative discount.
        X_Str = "update " & X_Doc_Summary_TEMP_SORT & " set LineDiscount_Rate=(DefaultRate-RateWithTAX) where TAX_Price_Mode='Inclusive' "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Doc_Summary_TEMP_SORT & " set LineDiscount_Rate=(DefaultRate-RateWithoutTAX) where TAX_Price_Mode='Exclusive' "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Continuing the example, 10 / 100 * 100 gives 10 percent. The DefaultRate <> 0 test
        ' avoids division by zero, and those rows keep 0.
        X_Str = "update " & X_Doc_Summary_TEMP_SORT & " set LineDiscount_RatePercentage=(LineDiscount_Rate/DefaultRate)*100 where LineDiscount_Rate <> 0 and DefaultRate <> 0 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "SELECT * FROM " & X_Doc_Summary_TEMP_SORT
        DSGroup = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        ' Drops the temp table after the read, inside the still-open transaction.
        M_Proc_Drop_Temp_Table(X_Doc_Summary_TEMP_SORT)
        CloseTrans(X_Result_Str)
        Return DSGroup
    End Function
    ''' <summary>
    ''' Lists item lines from settled invoices that have at least one payment in the date range.
    ''' Each row shows the name of one matching payment method and how many payment rows the invoice
    ''' has. "Cashier Date" filters on Payment_Date; any other value, including "Settled Date",
    ''' filters on Entry_Date.
    ''' </summary>
    Public Function Sale_Summary2_Item_Payment(ByVal X_From As String, ByVal X_To As String, ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, ByVal X_Selected_Locations As String, ByRef X_Result_Str As String) As DataSet
        Dim DSGroup As New DataSet
        Dim X_Group As String : X_Group = ""
        Dim X_Doc_Summary = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Doc_Summary_TEMP_SORT = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim X_EQUAL_Line As String = "============="
        If Not BeginTrans(X_Result_Str) Then Return Nothing

        X_Str = "SELECT REF_NO,ITEM_CD,ITEM_DESC"
        ' TOP 1 has no ORDER BY, so an invoice paid by several methods shows whichever matching
        ' row the database returns first. PaymentMultiMode gives the count so such invoices can be
        ' spotted.
        X_Str += ",(SELECT TOP 1 NAME  FROM FI_PAYMENT_SETTLED X , FI_PAYMENT_METHOD_MASTER Y   WHERE X.PAYMENT_CODE = Y.CODE AND X.INVOICE_ID=A.REF_NO) as [PaymentMode]"
        X_Str += ",(SELECT count(*)  FROM FI_PAYMENT_SETTLED X  WHERE  X.INVOICE_ID=A.REF_NO group by INVOICE_ID) AS [PaymentMultiMode]"
        X_Str += ",loc_code"
        X_Str += " FROM FI_GIISFTR_SETTLED A"
        X_Str += " where a.ref_no in (select Invoice_ID  "
        X_Str += " from FI_Payment_SETTLED"
        If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
            X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
            If X_Selected_Locations <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Selected_Locations.Trim & ")"
            End If
            X_Str += ")"
        Else
            X_Str = X_Str & " WHERE  Entry_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Entry_Date  <=#" & X_To & "#"
            If X_Selected_Locations <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Selected_Locations.Trim & ")"
            End If
            X_Str += ")"
        End If
        ' The same location list is also applied to the item lines themselves, not only to the
        ' payment subquery.
        If X_Selected_Locations <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Selected_Locations.Trim & ")"
        End If
        X_Str += " Order By a.REF_NO,a.item_desc asc "
        ' No temp table is used here; the query is read directly within the transaction.
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        DSGroup = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        CloseTrans(X_Result_Str)
        Return DSGroup
    End Function
    ''' <summary>
    ''' Right-pads with spaces or truncates to exactly X_Space characters. For example, "AB" with
    ''' width 5 gives "AB   ", and "ABCDEFG" with width 5 gives "ABCDE". Trailing spaces are trimmed
    ''' before padding, but leading spaces are kept.
    ''' </summary>
    Private Function AddSpace(X_Str As String, ByVal X_Space As Int16) As String
        If X_Str.Trim.Length < X_Space Then
            X_Str = X_Str.TrimEnd
            For I As Int16 = X_Str.Length To X_Space - 1S
                X_Str = X_Str & " "
            Next
            Return Left(X_Str, X_Space)
        Else
            Return Left(X_Str, X_Space)
        End If
    End Function
    ''' <summary>
    ''' Left-pads a formatted number. The width test uses the unformatted text, and the loop runs
    ''' from the formatted length up to X_Space inclusive. For example, 5.5 with "0.00" and width 8
    ''' gives "5.50" with 5 spaces added, 9 characters in all. When the raw text is already as long
    ''' as X_Space or longer, the unformatted number is returned.
    ''' </summary>
    Private Function AddSpace_NUMERIC(X_Str As Double, X_Digit_Format As String, ByVal X_Space As Int16) As String
        If X_Str.ToString.Trim.Length < X_Space Then
            AddSpace_NUMERIC = Format((X_Str), X_Digit_Format)
            For I As Int16 = AddSpace_NUMERIC.Trim.Length To X_Space
                AddSpace_NUMERIC = " " & AddSpace_NUMERIC
            Next
            AddSpace_NUMERIC = AddSpace_NUMERIC
        Else
            AddSpace_NUMERIC = (X_Str)
        End If
    End Function
    ''' <summary>
    ''' PrintPage handler that draws the word "test" in 51 rows of 21 entries, 10 units apart both
    ''' ways. HasMorePages is never set, so printing stops after this page.
    ''' </summary>
    Private Sub M_Print_Data(ByVal sender As Object, ByVal args As PrintPageEventArgs)
        Dim X_Str As String = ""
        Dim XX_File_Name As String = ""
        Dim DS As New DataSet : Dim DS_Bar_Code As New DataSet
        Dim X_Font As New Drawing.Font("Arial", 11)
        Dim Y As Double = 0.0 : Dim X As Double = 0.0 : Dim M_WS_STUD_NAME As String = "" : Dim M_STUD_CL_SEC As String = ""

        Dim ReceiptAlign As New StringFormat
        Dim ReceiptBrush = Brushes.Black

        Dim XPageWidth As Single = 0 : Dim XPageHeight As Single = 0 : Dim XLeftMargin As Single = 0 : Dim XRightMargin As Single = 0
        Dim XTopMargin As Single = 0 : Dim XTextWidth As Single = 0 : Dim XTextHeight As Single = 0 : Dim XTextX As Single = 0
        Dim TotalHeight As Double = 0 : Dim TotalWidth As Double = 0 : Dim FromX As Double = 0 : Dim FromY As Double = 0 : Dim FontSize As Double = 0

        Dim XPhase_1 As String = "" : Dim XPhase_2 As String = ""
        Dim ReceiptFont As New Drawing.Font("Arial", 10)

        ' The first row starts at x = 10, but each later row restarts at x = 0, so the first row
        ' sits 10 units to the right of the rest.
        X = 10
        Y = 10
        For I As Int16 = 0 To 50
            For J As Int16 = 0 To 20
                args.Graphics.DrawString("test", ReceiptFont, Brushes.Black, CSng(X), CSng(Y))
                X += 10
            Next
            Y += 10
            X = 0
        Next
        ' The two fonts are created by this handler and disposed here once drawing is done.
        X_Font.Dispose()
        ReceiptFont.Dispose()
    End Sub
#End Region

End Class
