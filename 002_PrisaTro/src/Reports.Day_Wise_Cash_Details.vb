' Builds one of five sales and cashier report tables from settled invoices that belong to cashier
' shifts opened inside a date range. It opens a transaction, loads payment method names into a
' list indexed by payment code, and copies the keys of the matching shifts into a per-user temp
' table. A query for the chosen layout then joins the settled invoice header to that temp table
' and reshapes the result in memory: it blanks repeated bill-level cells, prunes empty payment
' columns and appends a footer row of totals. Each branch drops the temp table itself, and the
' transaction is closed in a Finally block. The shared members X_Str and X_Error carry each SQL
' statement and its error text from one call to the next.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Printing
Imports VelriTia
Imports System.Security
Imports System.Security.Permissions
Imports System.Security.Policy
Imports C1.Win.C1FlexGrid
Imports System.Math

Partial Public Class Reports

    ''' <summary>
    ''' X_Bill_OR_ItemWie picks the layout by exact match against "BillWise", "BillWiseMultiRow",
    ''' "ItemWise", "CheckSaleHeader" or "ItemWiseWithCosting". X_Loc_Code_String and the record ID
    ''' string are pasted straight into SQL IN (...) lists, so they must already be SQL list text,
    ''' such as quoted location codes separated by commas, or bare IDs like 12,15. An empty string
    ''' means no filter on that key. The function returns Nothing when the transaction cannot be
    ''' opened.
    ''' </summary>
    Public Function Day_Wise_Cash_BillWise_OR_ItemWise(ByVal X_From As String, ByVal X_To As String, ByVal X_Loc_Code_String As String, ByVal X_Record_ID_FI_Cashier_IN_OUT_Log_String As String, ByRef X_Bill_OR_ItemWie As String, ByRef X_Result_Str As String) As DataSet
        Dim DtSet_Tmp As New DataSet
        Dim DtSet1 As New DataSet
        ' Position-indexed list: Item(J) holds the trimmed name of payment code J, and a blank
        ' entry means there is no active method with that code.
        Dim arrlist_PayMode_Name As New ArrayList
        Dim arrlist_PayMode_Name_str As String = ""
        Dim tmp_code As Short = 0

        ' Adds 99 blank entries at indexes 0 to 98, so that Item(J) can be assigned for any code
        ' up to 50 without an index error.
        For X As Integer = 2 To 100
            arrlist_PayMode_Name.Add(" ")
        Next

        Dim X_DtSet As New DataSet

        Dim All_Location As String = ""

        Dim Temp_Table_Name_Cashier_Log As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Temp_Cash")
        Dim Temp_Table_Name_Stamp As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")


        Dim Total_Lines As String = "============="

        Dim DtSet As New DataSet

        Dim Total_Collection As Double = 0
        Dim Total_Collection_Total As Double = 0
        Dim Total_no_Modes_Active As Short = 0

        Dim Total_Amount As Double = 0

        Dim Total_Qty As String = ""
        Dim Total_Items As String = ""

        ' This check sits before the Try so that CloseTrans in the Finally block runs only after a
        ' transaction has actually been opened.
        If BeginTrans(X_Result_Str) = False Then Return Nothing
        Try

        '===> Filling Arraylist of Pay Modes
        X_Str = "select code,name from FI_Payment_Method_Master where code > 0 order by code"
        ' Reads only methods with a positive code, ordered by code, to fill the indexed name list
        ' below.
        DtSet_Tmp = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        ' For each method, J scans 1 to 50 and stores the name at the matching index. For example,
        ' code 3 named "Card" sets Item(3) = "Card". Codes above 50 never reach the list, so they
        ' never become report columns.
        For I As Integer = 0 To DtSet_Tmp.Tables(0).Rows.Count - 1
            For J As Short = 1 To 50
                If J = Val(DtSet_Tmp.Tables(0).Rows(I)("code")) Then
                    arrlist_PayMode_Name.Item(J) = DtSet_Tmp.Tables(0).Rows(I)("NAME").ToString().Trim()
                End If
            Next
        Next
        X_Str = "select count(*) from fi_payment_method_master"
        DtSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        ' Counts every row of the payment method master, including those with a code of zero or
        ' below that the name list skips.
        Total_no_Modes_Active = DtSet.Tables(0).Rows(0)(0)


        '===> Creating Temp Table as per the Location and Cashier Shift
        Dim Temp_Table_name_loc_code As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(M_User_Name, True, "loc_code")

        ' Snapshots the location and record ID of each cashier shift in range into a temp table,
        ' which every branch joins to restrict invoices to those shifts.
        X_Str = "select loc_code,Record_id,Cashier_In_Datetime "
        X_Str += " into " + Temp_Table_name_loc_code
        X_Str += " from FI_Cashier_IN_OUT_Log  "

        ' X_From and X_To are pasted verbatim between # delimiters, which is Access date syntax,
        ' so they must be in a date format the database accepts. Both ends of the range are
        ' inclusive.
        X_Str += " WHERE  Cashier_IN_Datetime  >=#" & X_From & "#"
        X_Str += " And Cashier_IN_Datetime  <=#" & X_To & "#"

        If X_Loc_Code_String <> "" Then
            X_Str += " And loc_code in (" & X_Loc_Code_String & ")"
        End If
        If X_Record_ID_FI_Cashier_IN_OUT_Log_String <> "" Then
            X_Str += " and Record_ID in (" & X_Record_ID_FI_Cashier_IN_OUT_Log_String & ")"
        End If

        ' On SQL Server every # in the statement becomes a single quote, which turns the Access
        ' date literals into quoted strings. Any # inside the pasted filter lists is changed as
        ' well.
        If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")
        ExecuteSQL_Current_Session(X_Str, X_Error)


        ' Bill-wise layout: one row per settled invoice, with one amount column per active payment
        ' method.
        If X_Bill_OR_ItemWie = "BillWise" Then

            X_Str = " select  REF_NO as [InvoiceNo]"
            X_Str += " ,REF_DATE  as [InvoiceDateTime] "
            X_Str += ",Cashier_Settled_Date as [CashierDateTime]"
            X_Str += ",Settle_DT as [SettledDateTime] "
            X_Str += " ,Gross_Amount as [GrossAmount] "
            X_Str += " ,Discount_Amount as [DiscountedAmount] "
            X_Str += " ,Net_Amount  as [NetAmount]"
            X_Str += " ,INV_Amount_WO_TAX as [BillAmtWOTax]"
            X_Str += " ,TAX1_AMOUNT "
            X_Str += " ,TAX2_AMOUNT"
            X_Str += " ,INV_Amount_WT_TAX as [BillAmtWTTax]"

            ' Adds three correlated subqueries for each payment code 1 to 48 that has a name. For
            ' example, code 2 named "Cash" yields a [Cash__] column summing BC_AmountPaid for that
            ' invoice and location under code 2. The "__" suffix is what the later pruning,
            ' totalling and renaming steps search for.
            For M As Integer = 1 To 48
                If arrlist_PayMode_Name.Item(M).ToString().Trim() <> "" Then
                    X_Str += ",(select  sum(BC_AmountPaid) from  FI_Payment_SETTLED where Invoice_ID=a.ref_no and loc_code=a.loc_code and Payment_Code=" & M & ") as [" & arrlist_PayMode_Name.Item(M).ToString().Trim() & "__]"
                    ' The card and approval aliases repeat once per payment code. The later checks
                    ' match these columns with Contains rather than equality, so columns whose
                    ' names extend the alias are caught too.
                    X_Str += ",(select top 1 Last_4Digit_Card_No from  FI_Payment_SETTLED where Invoice_ID=a.ref_no and loc_code=a.loc_code and Payment_Code=" & M & ") as [CardLast4DigitCode]"
                    X_Str += ",(select top 1 Approval_Code from  FI_Payment_SETTLED where Invoice_ID=a.ref_no and loc_code=a.loc_code and Payment_Code=" & M & ") as [CardApproval_Code]"
                End If

            Next
            X_Str += " ,StationName"
            X_Str += " ,UserID"
            X_Str += " ,userName"
            X_Str += ",a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier_PID]"
            X_Str += " ,Cashier_Name as [CashierName]"

            X_Str += " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"

            ' DATEDIFF syntax differs by engine: Access takes the 'n' interval for minutes and SQL
            ' Server takes MINUTE. Both give the whole minutes from invoice creation to
            ' settlement.
            If M_MS_Access_Database Then
                X_Str += ",DATEDIFF('n',ref_date,Settle_DT) as [BillHoldTimeInMinutes]"
            Else
                X_Str += ",DATEDIFF(MINUTE,ref_date,Settle_DT) as [BillHoldTimeInMinutes]"
            End If

            X_Str += " ,D_C_P_REF_NO as [Reference]"
            X_Str += " ,(select FName from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [CustName]"
            X_Str += " ,(select CallerID from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [MobileNo]"
            X_Str += " ,Bill_Note"
            X_Str += " ,IXBEVO_REF_NO_SI_NO AS [BackOfficeInvNo]"
            X_Str += " ,TRN AS [TaxRegistrationNo]"
            X_Str += " ,(select Fname from FI_Caller_Master where CallerIDNumber= a.CustomerID) as [CustomerName]"
            X_Str += " ,Disc_Remark_H as [DiscountReason]"
            X_Str += ",a.loc_code"


            ' The comma join to the shift snapshot, together with the two WHERE conditions, keeps
            ' only invoices whose shift record and location both match a snapshot row.
            X_Str += " from FI_giishead_SETTLED a, "
            X_Str += Temp_Table_name_loc_code + " b"

            X_Str += " where a.Record_ID_FI_Cashier_IN_OUT_Log= b.Record_id "
            X_Str += " and a.loc_code= b.loc_code "

            ' The location filter is applied again on the invoice table itself, on top of the
            ' filter already used to build the snapshot.
            If X_Loc_Code_String <> "" Then
                X_Str += " And a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            ' Ordering by location and then invoice number keeps each location's invoices together
            ' in the output.
            X_Str += " Order by a.loc_code,a.ref_no asc "

            If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")
            DtSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

            Dim Item_Name As String = ""
            ' Payment columns are split into those to drop (zero total) and those to keep. Kept
            ' names and their totals are added in step, so index c in one list matches index c in
            ' the amount list.
            Dim arrlist_Col_With_Zero_val_LedgerAndCredit As New ArrayList
            Dim arrlist_Col_With_No_Zero_val_LedgerAndCredit As New ArrayList
            ''===> Begin OF Dropping Seleted Cards
            Dim arrlist_Col_With_Zero_val_Card As New ArrayList
            Dim arrlist_Col_With_Zero_val_Approval_Code As New ArrayList
            Dim arrlist_Col_With_No_Zero_val_LedgerAndCredit_Amount As New ArrayList


            ' Compute returns DBNull when every value in the column is null, and Total_Amount then
            ' stays 0. A column whose values cancel out to exactly 0 is treated the same way.
            For c1 As Short = 0 To DtSet.Tables(0).Columns.Count - 1
                If DtSet.Tables(0).Columns(c1).ColumnName.Contains("__") = True Then
                    Total_Amount = 0
                    Item_Name = DtSet.Tables(0).Columns(c1).ColumnName

                    If Not IsDBNull(DtSet.Tables(0).Compute("sum([" & Item_Name & "])", String.Empty)) Then
                        Total_Amount = DtSet.Tables(0).Compute("sum([" & Item_Name & "])", String.Empty)
                    End If

                    ' Dropping zero-total columns means payment methods not used in the period do
                    ' not appear as empty columns.
                    If Total_Amount = 0 Then
                        arrlist_Col_With_Zero_val_LedgerAndCredit.Add(Item_Name)
                    Else
                        arrlist_Col_With_No_Zero_val_LedgerAndCredit.Add(Item_Name)
                        arrlist_Col_With_No_Zero_val_LedgerAndCredit_Amount.Add(Total_Amount)
                    End If

                End If
            Next
            ' Columns are removed only after the scan, because removing them inside the index loop
            ' would shift the remaining columns' positions under the counter.
            For c1 As Short = 0 To arrlist_Col_With_Zero_val_LedgerAndCredit.Count - 1
                DtSet.Tables(0).Columns.Remove(arrlist_Col_With_Zero_val_LedgerAndCredit(c1))
            Next

            ''===> Begin OF Handling Cards 
            For c1 As Short = 0 To DtSet.Tables(0).Columns.Count - 1
                ' A card-number column is marked for removal only when every row is null or blank.
                ' On an empty result the count of 0 equals Rows.Count, so every card column is
                ' marked.
                If DtSet.Tables(0).Columns(c1).ColumnName.Contains("CardLast4DigitCode") = True Then
                    Dim X_Col_Name As String = DtSet.Tables(0).Columns(c1).ColumnName.ToString().Trim()
                    Dim c_no_Card As Short

                    ' LINQ over the table's rows counts the cells that are DBNull or whitespace
                    ' once converted to text.
                    c_no_Card = (From r As DataRow In DtSet.Tables(0) Where IsDBNull(r(X_Col_Name)) OrElse r(X_Col_Name).ToString.Trim = "").Count()
                    If DtSet.Tables(0).Rows.Count = c_no_Card Then
                        arrlist_Col_With_Zero_val_Card.Add(X_Col_Name)
                    End If
                End If

                ' The approval-code columns follow the same rule: they are kept only if at least
                ' one row has a value.
                If DtSet.Tables(0).Columns(c1).ColumnName.Contains("CardApproval_Code") = True Then
                    Dim X_Col_Name As String = DtSet.Tables(0).Columns(c1).ColumnName.ToString().Trim()
                    Dim c_no_Card As Short

                    c_no_Card = (From r As DataRow In DtSet.Tables(0) Where IsDBNull(r(X_Col_Name)) OrElse r(X_Col_Name).ToString.Trim = "").Count()
                    If DtSet.Tables(0).Rows.Count = c_no_Card Then
                        arrlist_Col_With_Zero_val_Approval_Code.Add(X_Col_Name)
                    End If


                End If
            Next
            ' The card and approval columns are removed after both scans, for the same
            ' index-shifting reason as the payment columns.
            For c1 As Short = 0 To arrlist_Col_With_Zero_val_Card.Count - 1
                DtSet.Tables(0).Columns.Remove(arrlist_Col_With_Zero_val_Card(c1))
            Next
            For c1 As Short = 0 To arrlist_Col_With_Zero_val_Approval_Code.Count - 1
                DtSet.Tables(0).Columns.Remove(arrlist_Col_With_Zero_val_Approval_Code(c1))
            Next
            ' Added after the pruning, so that only kept payment columns feed the per-row total.
            DtSet.Tables(0).Columns.Add("Total_Sale_Collection", GetType(System.Double))

            Dim Total_Sale_Collection As Double


            ' Each row's collection is the sum of its kept payment cells. Val of ToString turns
            ' DBNull into 0, so [Cash__] = 60 with a null [Card__] gives 60.
            For l1 As Short = 0 To DtSet.Tables(0).Rows.Count - 1
                Total_Sale_Collection = 0
                For c1 As Short = 0 To arrlist_Col_With_No_Zero_val_LedgerAndCredit.Count - 1
                    Total_Sale_Collection += Val(DtSet.Tables(0).Rows(l1).Item(arrlist_Col_With_No_Zero_val_LedgerAndCredit(c1)).ToString)
                Next
                DtSet.Tables(0).Rows(l1)("Total_Sale_Collection") = Total_Sale_Collection

            Next

            ' The footer row is added only when there is data, so an empty result stays empty.
            If DtSet.Tables(0).Rows.Count > 0 Then
                DtSet.Tables(0).Rows.Add()

                ' Payment totals come from the amounts stored during pruning, which were computed
                ' before the footer row existed.
                For c As Short = 0 To arrlist_Col_With_No_Zero_val_LedgerAndCredit.Count - 1
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1).Item(arrlist_Col_With_No_Zero_val_LedgerAndCredit(c)) = arrlist_Col_With_No_Zero_val_LedgerAndCredit_Amount(c)
                Next
                Total_Amount = 0
                ' The footer cell is still null when this Compute runs, and a sum skips nulls. Two
                ' invoices collecting 60 and 40 therefore put 100 in the footer, not 200.
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([Total_Sale_Collection])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([Total_Sale_Collection])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("Total_Sale_Collection") = Total_Amount
                End If

                Total_Amount = 0
                ' The same sum-then-store pattern fills the footer for gross, discount, net,
                ' pre-tax, TAX1 and with-tax amounts.
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([GrossAmount])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([GrossAmount])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("GrossAmount") = Total_Amount
                End If
                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([DiscountedAmount])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([DiscountedAmount])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("DiscountedAmount") = Total_Amount
                End If
                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([NetAmount])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([NetAmount])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("NetAmount") = Total_Amount
                End If
                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([BillAmtWOTax])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([BillAmtWOTax])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("BillAmtWOTax") = Total_Amount
                End If
                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([TAX1_AMOUNT])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([TAX1_AMOUNT])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("TAX1_AMOUNT") = Total_Amount
                End If
                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([BillAmtWTTax])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([BillAmtWTTax])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("BillAmtWTTax") = Total_Amount
                End If

            End If


            ' The "__" suffix is stripped only after the footer is filled, because the kept-name
            ' list still holds the suffixed names. "Cash__" becomes "Cash".
            For c As Short = 0 To arrlist_Col_With_No_Zero_val_LedgerAndCredit.Count - 1
                DtSet.Tables(0).Columns(arrlist_Col_With_No_Zero_val_LedgerAndCredit(c)).ColumnName = DtSet.Tables(0).Columns(arrlist_Col_With_No_Zero_val_LedgerAndCredit(c)).ColumnName.Replace("__", "")
            Next


            ' Each branch drops the shift snapshot itself once its query has used it.
            X_Str = "drop table " + Temp_Table_name_loc_code

            ExecuteSQL_Current_Session(X_Str, X_Error)

        End If

        ' Multi-row bill layout: the inner join to the payment table yields one row per payment
        ' record, so a bill paid in cash and card gives two rows.
        If X_Bill_OR_ItemWie = "BillWiseMultiRow" Then
            X_Str = " select  REF_NO as [InvoiceNo]"
            X_Str += " ,REF_DATE  as [InvoiceDateTime] "
            X_Str += ",Cashier_Settled_Date as [CashierDateTime]"
            X_Str += ",Settle_DT as [SettledDateTime] "
            X_Str += " ,Gross_Amount as [GrossAmount] "
            X_Str += " ,Discount_Amount as [DiscountedAmount] "
            X_Str += " ,Net_Amount  as [NetAmount]"

            ' Looks up the payment method name from the row's Payment_code instead of making one
            ' column per method.
            X_Str += " ,(SELECT NAME FROM fi_payment_method_master WHERE code=c.Payment_code) as [PaymentType] "
            X_Str += " ,c.BC_AmountPaid as [PaidAmount]"

            X_Str += ",Last_4Digit_Card_No  as [CardLast4DigitCode]"
            X_Str += ",Approval_Code as [CardApproval_Code]"

            X_Str += " ,INV_Amount_WO_TAX as [BillAmtWOTax]"
            X_Str += " ,TAX1_AMOUNT "
            X_Str += " ,TAX2_AMOUNT"
            X_Str += " ,INV_Amount_WT_TAX as [BillAmtWTTax]"




            X_Str += " ,StationName"
            X_Str += " ,UserID"
            X_Str += " ,userName"
            X_Str += ",a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier_PID]"
            X_Str += " ,Cashier_Name as [CashierName]"

            X_Str += " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"

            If M_MS_Access_Database Then

                X_Str += ",DATEDIFF('n',ref_date,Settle_DT) as [BillHoldTimeInMinutes]"

            Else
                X_Str += ",DATEDIFF(MINUTE,ref_date,Settle_DT) as [BillHoldTimeInMinutes]"
            End If

            X_Str += " ,D_C_P_REF_NO as [Reference]"

            X_Str += " ,(select FName from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [CustName]"
            X_Str += " ,(select CallerID from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [MobileNo]"
            X_Str += " ,Bill_Note"
            X_Str += " ,IXBEVO_REF_NO_SI_NO AS [BackOfficeInvNo]"
            X_Str += " ,TRN AS [TaxRegistrationNo]"
            X_Str += " ,(select Fname from FI_Caller_Master where CallerIDNumber= a.CustomerID) as [CustomerName]"
            X_Str += " ,Disc_Remark_H as [DiscountReason]"

            X_Str += ",a.loc_code"

            ' The three-table comma join keeps only invoices that have at least one payment row at
            ' the same location.
            X_Str += " from FI_giishead_SETTLED a, "
            X_Str += Temp_Table_name_loc_code + " b,"
            X_Str += " Fi_Payment_Settled c "
            X_Str += " where a.Record_ID_FI_Cashier_IN_OUT_Log= b.Record_id "
            X_Str += " and a.loc_code= b.loc_code "
            X_Str += " and c.Invoice_ID = a.ref_no "
            X_Str += " and c.loc_code=a.loc_code "
            If X_Loc_Code_String <> "" Then
                X_Str += " And a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str += " Order by a.loc_code,a.ref_no asc "

            If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")

            DtSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

            ' These variables hold the invoice number and location of the last bill started, so
            ' the loop can tell a continuation row from a new bill.
            Dim Invoice_ID As Long = 0
            Dim loc_code As String = ""

            ' Rows are ordered by location and invoice, so the payments of one bill are adjacent.
            ' The first row keeps the bill-level values and each later row of that bill has them
            ' blanked.
            For l1 As Short = 0 To DtSet.Tables(0).Rows.Count - 1

                If l1 = 0 Then
                    Invoice_ID = Val(DtSet.Tables(0).Rows(l1)("InvoiceNo").ToString.Trim())
                    loc_code = DtSet.Tables(0).Rows(l1)("loc_code").ToString.Trim()
                Else
                    ' Invoice numbers are compared as numbers through Val, and the location must
                    ' also match. The same ref_no at another location starts a new bill.
                    If Val(DtSet.Tables(0).Rows(l1)("InvoiceNo").ToString.Trim()) = Invoice_ID And DtSet.Tables(0).Rows(l1)("loc_code").ToString.Trim() = loc_code Then

                        ' Bill-level cells are nulled on continuation rows. Payment type, paid
                        ' amount, card fields and loc_code stay on every row.
                        DtSet.Tables(0).Rows(l1)("InvoiceNo") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("InvoiceDateTime") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("CashierDateTime") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("SettledDateTime") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("GrossAmount") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("DiscountedAmount") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("NetAmount") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("BillAmtWOTax") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("TAX1_AMOUNT") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("TAX2_AMOUNT") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("BillAmtWTTax") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("StationName") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("UserID") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("userName") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("Cashier_PID") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("CashierName") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("Mode") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("BillHoldTimeInMinutes") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("Reference") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("CustName") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("MobileNo") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("Bill_Note") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("BackOfficeInvNo") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("TaxRegistrationNo") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("CustomerName") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("DiscountReason") = DBNull.Value


                    Else
                        ' A different invoice or location starts a new bill, so its keys become
                        ' the reference for the rows that follow.
                        Invoice_ID = Val(DtSet.Tables(0).Rows(l1)("InvoiceNo").ToString.Trim())
                        loc_code = DtSet.Tables(0).Rows(l1)("loc_code").ToString.Trim()


                    End If
                End If
            Next ''For l1 As Short = 0 To DtSet.Tables(0).Rows.Count - 1


            '''''''''================================ Begin of Handling Bill Level Payment Modes
            Dim Expr_Inv As String = ""
            ' These lists mirror the bill-wise pruning lists, with the same paired-index rule for
            ' the kept names and their totals.
            Dim arrlist_Col_With_Zero_val_LedgerAndCredit_inv As New ArrayList
            Dim arrlist_Col_With_No_Zero_val_LedgerAndCredit_inv As New ArrayList
            Dim arrlist_Col_With_Zero_val_Card_inv As New ArrayList
            Dim arrlist_Col_With_Zero_val_Approval_Code_inv As New ArrayList
            Dim arrlist_Col_With_No_Zero_val_LedgerAndCredit_Amount_inv As New ArrayList

            ' The same zero-total pruning as the bill-wise path, applied to any column whose name
            ' contains "__".
            For c1 As Short = 0 To DtSet.Tables(0).Columns.Count - 1
                If DtSet.Tables(0).Columns(c1).ColumnName.Contains("__") = True Then
                    Total_Amount = 0

                    Expr_Inv = DtSet.Tables(0).Columns(c1).ColumnName
                    If Not IsDBNull(DtSet.Tables(0).Compute("sum([" & Expr_Inv & "])", String.Empty)) Then
                        Total_Amount = DtSet.Tables(0).Compute("sum([" & Expr_Inv & "])", String.Empty)
                    End If

                    If Total_Amount = 0 Then
                        arrlist_Col_With_Zero_val_LedgerAndCredit_inv.Add(Expr_Inv)
                    Else
                        arrlist_Col_With_No_Zero_val_LedgerAndCredit_inv.Add(Expr_Inv)
                        arrlist_Col_With_No_Zero_val_LedgerAndCredit_Amount_inv.Add(Total_Amount)
                    End If

                End If
            Next

            For c1 As Short = 0 To arrlist_Col_With_Zero_val_LedgerAndCredit_inv.Count - 1
                DtSet.Tables(0).Columns.Remove(arrlist_Col_With_Zero_val_LedgerAndCredit_inv(c1))
            Next
            ' The per-row collection sums the kept "__" columns, with nulls read as 0 through Val.
            DtSet.Tables(0).Columns.Add("Total_Sale_Collection", GetType(System.Double))
            Dim Total_Sale_Collection As Double
            For l1 As Short = 0 To DtSet.Tables(0).Rows.Count - 1
                Total_Sale_Collection = 0
                For c1 As Short = 0 To arrlist_Col_With_No_Zero_val_LedgerAndCredit_inv.Count - 1
                    Total_Sale_Collection += Val(DtSet.Tables(0).Rows(l1).Item(arrlist_Col_With_No_Zero_val_LedgerAndCredit_inv(c1)).ToString)
                Next
                DtSet.Tables(0).Rows(l1)("Total_Sale_Collection") = Total_Sale_Collection
            Next

            ' The footer is appended only when there are data rows.
            If DtSet.Tables(0).Rows.Count > 0 Then
                DtSet.Tables(0).Rows.Add()
                For c As Short = 0 To arrlist_Col_With_No_Zero_val_LedgerAndCredit_inv.Count - 1
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1).Item(arrlist_Col_With_No_Zero_val_LedgerAndCredit_inv(c)) = arrlist_Col_With_No_Zero_val_LedgerAndCredit_Amount_inv(c)
                Next

                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([Total_Sale_Collection])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([Total_Sale_Collection])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("Total_Sale_Collection") = Total_Amount
                End If


                Total_Amount = 0
                ' PaidAmount is on every payment row, so its footer is the total collected across
                ' all payments.
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([PaidAmount])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([PaidAmount])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("PaidAmount") = Total_Amount
                End If


                Total_Amount = 0
                ' Because continuation rows were nulled, each bill is counted once. A bill with
                ' gross 100 paid as 60 plus 40 adds 100 to the footer, not 200.
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([GrossAmount])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([GrossAmount])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("GrossAmount") = Total_Amount
                End If
                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([DiscountedAmount])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([DiscountedAmount])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("DiscountedAmount") = Total_Amount
                End If
                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([NetAmount])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([NetAmount])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("NetAmount") = Total_Amount
                End If
                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([BillAmtWOTax])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([BillAmtWOTax])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("BillAmtWOTax") = Total_Amount
                End If
                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([TAX1_AMOUNT])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([TAX1_AMOUNT])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("TAX1_AMOUNT") = Total_Amount
                End If

                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([BillAmtWTTax])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([BillAmtWTTax])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("BillAmtWTTax") = Total_Amount
                End If
            End If

            ' The suffix is stripped after totals, so the lists' suffixed names still resolved
            ' while they were in use.
            For c As Short = 0 To arrlist_Col_With_No_Zero_val_LedgerAndCredit_inv.Count - 1
                DtSet.Tables(0).Columns(arrlist_Col_With_No_Zero_val_LedgerAndCredit_inv(c)).ColumnName = DtSet.Tables(0).Columns(arrlist_Col_With_No_Zero_val_LedgerAndCredit_inv(c)).ColumnName.Replace("__", "")
            Next

            X_Str = "drop table " + Temp_Table_name_loc_code

            ExecuteSQL_Current_Session(X_Str, X_Error)


        End If




        ' Item-wise layout: one row per punched item line of each settled invoice, with a remark
        ' column for the zero-priced rows folded into it below.
        If X_Bill_OR_ItemWie = "ItemWise" Then

            X_Str = " select  a.REF_NO as [InvoiceNo]"
            X_Str += ",c.Record_No as [PunchSeq]"
            X_Str += ",a.REF_DATE  as [InvoiceDateTime] "
            X_Str += ",c.ftr_ref_date as [ItemPunchDateTime]"
            X_Str += ",a.Cashier_Settled_Date as [CashierDateTime]"
            X_Str += ",a.Settle_DT as [SettledDateTime] "
            X_Str += ",c.item_desc"
            ' A literal of ten spaces creates a text column, which the folding step below fills
            ' with a comma-separated list of item descriptions.
            X_Str += ",'          ' as [ItemRemark]"
            X_Str += ",c.rate as [FixRate]"
            X_Str += ",c.qty"
            X_Str += ",c.Rate_WOT as [RateWOVat]"
            ' Pre-tax line value, rate times quantity. A rate of 5 and a qty of 2 give 10.
            X_Str += ",c.Rate_WOT*c.qty as [RateWOVatValue]"
            X_Str += ",c.tax1"
            X_Str += ",c.tax2"
            X_Str += ",c.Tax_Price_Mode"
            X_Str += ",c.Tax1_Ramt"
            X_Str += ",c.TAx2_RAmt"
            X_Str += ",c.Rate_WTT as [RateWTVat]"
            ' Line value from the with-tax rate times quantity, which is the value the footer
            ' totals.
            X_Str += ",(c.Rate_WTT)*c.qty as [ItemValueAfterDisc]"
            X_Str += ",(select grp_sname from fi_grp_master x,fi_itmmast y  where x.grp_cd =y.grp_cd and  y.itemid =c.itemid) as [GroupName]"
            ' The cost columns use isnull, so they are built only on SQL Server. On Access
            ' AvgCost, AvgCostValue and ProfitValue do not exist, which is why the footer checks
            ' Columns.Contains. With RateWOT 5, qty 2 and avg_cost 3, ProfitValue is 10 - 6 = 4.
            If M_MS_Sql_Database = True Then
                X_Str += ",isnull(c.avg_cost,0) as [AvgCost]"
                X_Str += ",isnull(c.avg_cost,0)*qty as [AvgCostValue]"
                X_Str += ",((c.Rate_WOT*c.qty) - (isnull(c.avg_cost,0)*c.qty)) as [ProfitValue]"
            End If
            X_Str += ",c.username as [ItemPunchedBy] "

            X_Str += ",c.KOTNO "
            X_Str += ",c.mc_per"
            X_Str += ",c.sc_per"
            X_Str += ",c.mc_amt"
            X_Str += ",c.sc_amt"
            X_Str += ",c.Disc_Remark_D"


            X_Str += ",a.Gross_Amount as [GrossAmount] "
            X_Str += ",a.Discount_Amount as [DiscountedAmount] "
            X_Str += ",a.Net_Amount  as [NetAmount]"
            X_Str += ",a.INV_Amount_WO_TAX as [BillAmtWOTax]"
            X_Str += ",a.TAX1_AMOUNT as [InvoiceTax1Amount] "
            X_Str += ",a.TAX2_AMOUNT as [InvoiceTax2Amount] "
            X_Str += ",a.INV_Amount_WT_TAX as [BillAmtWTTax]"

            X_Str += " ,a.StationName"
            X_Str += " ,a.userName as [BillCreatedBy]"
            X_Str += ",a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier_PID]"
            X_Str += ",a.Cashier_Name as [CashierName]"
            X_Str += " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"

            If M_MS_Access_Database Then
                X_Str += ",DATEDIFF('n',ref_date,Settle_DT) as [BillHoldTimeInMinutes]"
            Else
                X_Str += ",DATEDIFF(MINUTE,ref_date,Settle_DT) as [BillHoldTimeInMinutes]"
            End If
            X_Str += " ,a.D_C_P_REF_NO as [Reference]"

            X_Str += " ,(select FName from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [CustName]"
            X_Str += " ,(select CallerID from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [MobileNo]"
            X_Str += " ,Bill_Note as [BillNote]"
            X_Str += " ,IXBEVO_REF_NO_SI_NO AS [BackOfficeInvNo]"
            X_Str += " ,TRN AS [TaxRegistrationNo]"
            X_Str += " ,(select Fname from FI_Caller_Master where CallerIDNumber= a.CustomerID) as [CustomerName]"
            X_Str += " ,Disc_Remark_H as [DiscountReason]"
            X_Str += ",a.loc_code"

            ' ItemType is a helper that drives the remark folding, and it is removed before the
            ' table is returned.
            X_Str += ",(select BAR_CODE_NON_BAR_CODE from fi_itmmast where  ItemID=c.ItemID) as [ItemType]"


            X_Str += " from FI_giishead_SETTLED a, "
            X_Str += Temp_Table_name_loc_code + " b,"
            X_Str += "  FI_giisftr_SETTLED c"
            X_Str += " where a.Record_ID_FI_Cashier_IN_OUT_Log= b.Record_id "
            X_Str += " and a.loc_code= b.loc_code "
            X_Str += " and a.ref_no= c.ref_no "
            X_Str += " and a.loc_code= c.loc_code "
            If X_Loc_Code_String <> "" Then
                X_Str += " And a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            ' Sorting by Record_No within each invoice keeps items in punch order, which the
            ' folding step relies on when it attaches a row to the one before it.
            X_Str += " Order by c.loc_code,c.ref_no asc,c.Record_No asc "

            If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")

            DtSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

            ' This Expr_Inv is a Long scoped to this block, separate from the String of the same
            ' name in the multi-row branch.
            Dim Expr_Inv As Long = 0
            Dim loc_code As String = ""
            ' On later rows of the same invoice and location, gross, discount, net, note and
            ' discount reason are nulled, so footer sums count each bill once. The per-invoice tax
            ' and pre-tax columns stay on every row.
            For l1 As Integer = 0 To DtSet.Tables(0).Rows.Count - 1
                If l1 = 0 Then
                    Expr_Inv = Val(DtSet.Tables(0).Rows(l1)("InvoiceNo").ToString.Trim())
                    loc_code = DtSet.Tables(0).Rows(l1)("loc_code").ToString.Trim()
                Else
                    If Val(DtSet.Tables(0).Rows(l1)("InvoiceNo").ToString.Trim()) = Expr_Inv And _
                        DtSet.Tables(0).Rows(l1)("loc_code").ToString.Trim() = loc_code Then
                        DtSet.Tables(0).Rows(l1)("GrossAmount") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("DiscountedAmount") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("NetAmount") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("BillNote") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("DiscountReason") = DBNull.Value
                        Expr_Inv = Val(DtSet.Tables(0).Rows(l1)("InvoiceNo").ToString.Trim())
                    Else
                        Expr_Inv = Val(DtSet.Tables(0).Rows(l1)("InvoiceNo").ToString.Trim())
                        loc_code = DtSet.Tables(0).Rows(l1)("loc_code").ToString.Trim()
                    End If
                End If
            Next ''For l1 As Short = 0 To DtSet.Tables(0).Rows.Count - 1

            ' The footer is appended only when there are item rows.
            If DtSet.Tables(0).Rows.Count > 0 Then
                DtSet.Tables(0).Rows.Add()

                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([ItemValueAfterDisc])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([ItemValueAfterDisc])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("ItemValueAfterDisc") = Total_Amount

                End If


                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([GrossAmount])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([GrossAmount])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("GrossAmount") = Total_Amount
                End If

                ' AvgCostValue and ProfitValue exist only in the SQL Server query, so each is
                ' totalled only when the column is present.
                If DtSet.Tables(0).Columns.Contains("AvgCostValue") AndAlso Not IsDBNull(DtSet.Tables(0).Compute("sum([AvgCostValue])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([AvgCostValue])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("AvgCostValue") = Total_Amount
                End If
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([RateWOVatValue])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([RateWOVatValue])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("RateWOVatValue") = Total_Amount
                End If
                If DtSet.Tables(0).Columns.Contains("ProfitValue") AndAlso Not IsDBNull(DtSet.Tables(0).Compute("sum([ProfitValue])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([ProfitValue])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("ProfitValue") = Total_Amount
                End If


                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([DiscountedAmount])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([DiscountedAmount])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("DiscountedAmount") = Total_Amount
                End If
                Total_Amount = 0
                If Not IsDBNull(DtSet.Tables(0).Compute("sum([NetAmount])", String.Empty)) Then
                    Total_Amount = DtSet.Tables(0).Compute("sum([NetAmount])", String.Empty)
                    DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("NetAmount") = Total_Amount
                End If


            End If

            ' This is the index of the last row. When a footer was added, that row is the footer,
            ' and the ln < Total_Row_Count test keeps it out of the scan.
            Dim Total_Row_Count As Integer = DtSet.Tables(0).Rows.Count - 1

            Dim Tot_Desc As String = ""


            ' Folds zero-priced "N" rows into the ItemRemark of the row just before them. With
            ' rows Burger, No onion (N, rate 0), Extra sauce (N, rate 0), Fries, pass I=1 gives
            ' Burger the remark "No onion,Extra sauce" and marks both N rows "X". Row 0 is never a
            ' scan start.
            For I As Integer = 0 To Total_Row_Count - 1
                If I > 0 Then
                    If I <= Total_Row_Count Then
                        Tot_Desc = ""
                        ' Each pass looks at no more than five rows, starting at I.
                        For ln As Integer = I To I + 4
                            If ln < Total_Row_Count Then


                                ' Rows whose ItemType is null are passed over without ending the
                                ' window.
                                If Not IsDBNull(DtSet.Tables(0).Rows(ln)("ItemType")) Then
                                    ' A matching row's description is appended and the row is
                                    ' marked "X" for deletion. The remark is rewritten each time
                                    ' with the trailing comma removed, so it is complete even if
                                    ' the window runs out.
                                    If DtSet.Tables(0).Rows(ln)("ItemType") = "N" And DtSet.Tables(0).Rows(ln)("RateWOVat") = 0 Then
                                        Tot_Desc += DtSet.Tables(0).Rows(ln)("item_desc").ToString.Trim + ","
                                        DtSet.Tables(0).Rows(ln)("ItemType") = "X"
                                        DtSet.Tables(0).Rows(I - 1)("ItemRemark") = Tot_Desc.Substring(0, Tot_Desc.Length - 1)
                                    Else
                                        If Tot_Desc <> "" Then
                                            Tot_Desc = Tot_Desc.Substring(0, Tot_Desc.Length - 1)
                                            DtSet.Tables(0).Rows(I - 1)("ItemRemark") = Tot_Desc
                                        End If
                                        I = ln
                                        Exit For
                                    End If
                                End If


                            Else
                                Exit For
                            End If
                        Next


                    End If


                End If
            Next

            ' Rows are deleted only after the scan, so indexes stay fixed while it runs. Delete
            ' marks each row, and AcceptChanges then removes the marked rows from the table.
            Dim myRows_Group() As DataRow = DtSet.Tables(0).Select("ItemType = 'X'")

            For Each dr1 As DataRow In myRows_Group
                dr1.Delete()
            Next
            DtSet.Tables(0).AcceptChanges()

            ' ItemType was needed only for folding, so it is dropped from the output.
            DtSet.Tables(0).Columns.Remove("ItemType")

            X_Str = "drop table " + Temp_Table_name_loc_code
            ExecuteSQL_Current_Session(X_Str, X_Error)
        End If

        ' Consistency check: each invoice's header NetAmount is compared with the sum of its item
        ' lines (Rate_WTT times qty), and the returned table lists only the invoices that fail.
        If X_Bill_OR_ItemWie = "CheckSaleHeader" Then
            ' A per-user error table holds one row per failing invoice: ref number, location and a
            ' description of up to 100 characters.
            Dim Temp_Table As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te_Error")
            X_Str = "create table " + Temp_Table
            X_Str += "("
            X_Str += " Ref_no int"
            X_Str += ",loc_code varchar(50)"
            X_Str += ",Error_Desc varchar(100)"
            X_Str += ")"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = " select  REF_NO "
            X_Str += ",a.loc_code"
            X_Str += ",Net_Amount  as [NetAmount]"
            ' A large literal seeds a numeric Footer_Amount column. It keeps that value for
            ' invoices with no item sum.
            X_Str += ",999999999.99  as [Footer_Amount]"
            X_Str += " from FI_giishead_SETTLED a, "
            X_Str += Temp_Table_name_loc_code + " b"
            X_Str += " where a.Record_ID_FI_Cashier_IN_OUT_Log= b.Record_id "
            X_Str += " and a.loc_code= b.loc_code "
            If X_Loc_Code_String <> "" Then
                X_Str += " And a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str += " Order by a.loc_code,a.ref_no asc "
            If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")
            DtSet_Tmp = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

            ' One item-sum query is run per invoice, each keyed by ref number and location.
            For I As Short = 0 To DtSet_Tmp.Tables(0).Rows.Count - 1
                X_Str = "select sum(Rate_WTT*qty) from fi_giisftr_settled "
                X_Str += " where ref_no =" & DtSet_Tmp.Tables(0).Rows(I)("Ref_no")
                ' Single quotes in the location code are doubled so the value stays a valid SQL
                ' string literal.
                X_Str += " and  loc_code ='" & DtSet_Tmp.Tables(0).Rows(I)("loc_code").ToString.Trim().Replace("'", "''") + "'"
                DtSet1 = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

                ' An empty X_Error means the item-sum query succeeded. Otherwise the error text
                ' itself is logged in the Else branch.
                If X_Error.Trim() = "" Then
                    If DtSet1.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(DtSet1.Tables(0).Rows(0)(0)) Then
                        ' The item sum is stored rounded to 2 places.
                        DtSet_Tmp.Tables(0).Rows(I)("Footer_Amount") = Math.Round(DtSet1.Tables(0).Rows(0)(0), 2)
                    End If
                    ' An invoice with no item rows yields a null sum and is logged as an error
                    ' row.
                    If DtSet1.Tables(0).Rows.Count = 0 OrElse IsDBNull(DtSet1.Tables(0).Rows(0)(0)) Then
                        X_Str = "insert into " + Temp_Table
                        X_Str += " values("
                        X_Str += DtSet_Tmp.Tables(0).Rows(I)("ref_no").ToString.Trim
                        X_Str += ",'" + DtSet_Tmp.Tables(0).Rows(I)("loc_code").ToString.Trim.Replace("'", "''") + "'"
                        X_Str += ",'" + X_Error.Replace("'", "''") + "'"
                        X_Str += ")"
                        ExecuteSQL_Current_Session(X_Str, "Footer Record not Found")
                    Else

                        ' Both sides are rounded to 2 places before comparing. A net of 100.004
                        ' against an item sum of 100 passes, while 100 against 99.5 fails.
                        If Math.Round(Val(DtSet_Tmp.Tables(0).Rows(I)("NetAmount")), 2) <> Math.Round(Val(DtSet1.Tables(0).Rows(0)(0)), 2) Then
                            ' For that case the stored description reads "Header : 100  Footer :
                            ' 99.5".
                            X_Error = "Header : " + Math.Round(Val(DtSet_Tmp.Tables(0).Rows(I)("NetAmount")), 2).ToString().Trim() + "  Footer : " + Math.Round(Val(DtSet1.Tables(0).Rows(0)(0)), 2).ToString().Trim()
                            X_Str = "insert into " + Temp_Table
                            X_Str += " values("
                            X_Str += DtSet_Tmp.Tables(0).Rows(I)("ref_no").ToString.Trim
                            X_Str += ",'" + DtSet_Tmp.Tables(0).Rows(I)("loc_code").ToString.Trim.Replace("'", "''") + "'"
                            X_Str += ",'" + X_Error.Replace("'", "''") + "'"
                            X_Str += ")"
                            ExecuteSQL_Current_Session(X_Str, X_Error)
                        End If
                    End If

                Else
                    ' The failed query's error text becomes this invoice's Error_Desc.
                    X_Str = "insert into " + Temp_Table
                    X_Str += " values("
                    X_Str += DtSet_Tmp.Tables(0).Rows(I)("ref_no").ToString.Trim
                    X_Str += ",'" + DtSet_Tmp.Tables(0).Rows(I)("loc_code").ToString.Trim.Replace("'", "''") + "'"
                    X_Str += ",'" + X_Error.Replace("'", "''") + "'"
                    X_Str += ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                End If
            Next
            ' Only the logged rows are returned, so every invoice matching its lines gives an
            ' empty table.
            X_Str = "select * from " + Temp_Table
            DtSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

            ' Both the error table and the shift snapshot are dropped after the result is read.
            X_Str = "drop table " + Temp_Table
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "drop table " + Temp_Table_name_loc_code
            ExecuteSQL_Current_Session(X_Str, X_Error)

        End If

        ' Item-wise layout with raw material breakup: each item line is followed by one row per
        ' raw material consumed for it, with that material's quantity and cost.
        If X_Bill_OR_ItemWie = "ItemWiseWithCosting" Then

            X_Str = " select  a.REF_NO as [InvoiceNo]"

            X_Str += ",c.loc_code"
            X_Str += ",c.Record_No as [PunchSeq]"
            X_Str += ",a.REF_DATE  as [InvoiceDateTime] "
            X_Str += ",c.ftr_ref_date as [ItemPunchDateTime]"
            X_Str += ",a.Cashier_Settled_Date as [CashierDateTime]"
            X_Str += ",a.Settle_DT as [SettledDateTime] "
            X_Str += ",c.item_desc"
            X_Str += ",c.rate as [FixRate]"
            X_Str += ",c.qty"
            X_Str += ",c.Rate_WOT as [RateWOVat]"

            X_Str += ",(c.Rate_WOT*c.qty) as [RateWOVatValue]"

            X_Str += ",(select grp_sname from fi_grp_master x,fi_itmmast y  where x.grp_cd =y.grp_cd and  y.itemid =c.itemid) as [MenuGroupName]"
            If M_MS_Sql_Database = True Then
                X_Str += ",isnull(c.avg_cost,0) as [AvgCost]"
                X_Str += ",isnull(c.avg_cost,0)*c.qty as [AvgCostValue]"
                X_Str += ",((c.Rate_WOT*c.qty) - (isnull(c.avg_cost,0)*c.qty)) as [ProfitValue]"
            End If
            X_Str += ",d.ITEM_CD as [RawItemCd]"
            X_Str += ",(select item_desc from itmmast where item_cd=d.ITEM_CD) as [RawItemName]"
            X_Str += ",d.qty as [RawQty_BreakUP]"
            X_Str += ",(select unit from itmmast x where x.item_cd =d.item_cd) as [RawUnit]"
            X_Str += ",d.RAW_AVG_COST as [RawCost_BreakUP] "
            ' Raw value equals average cost times consumed quantity. A cost of 1.5 for a qty of 2
            ' gives 3.
            X_Str += ",(d.RAW_AVG_COST*d.qty) AS [RawValue_BreakUP]"

            ' Raw materials take their group from grp_master and itmmast, unlike menu items, which
            ' use the fi_ tables.
            X_Str += ",(select grp_sname from grp_master x,itmmast y  where x.grp_cd =y.grp_cd and  y.item_cd =d.item_cd) as [RawGroupName]"

            X_Str += ",d.IXBEVO_REF_NO "

            X_Str += " from FI_giishead_SETTLED as a "
            X_Str += " INNER JOIN " + Temp_Table_name_loc_code + " as b "
            X_Str += " on a.Record_ID_FI_Cashier_IN_OUT_Log= b.Record_id "
            X_Str += " And a.loc_code= b.loc_code "
            X_Str += " INNER JOIN FI_giisftr_SETTLED as c"
            X_Str += " ON a.ref_no= c.ref_no "
            X_Str += " And a.loc_code= c.loc_code "
            ' The left outer join keeps items that have no consumption records as a single row
            ' with null raw columns. An item with three consumption records appears three times.
            X_Str += " LEFT OUTER join FI_GIISFTR_RM_CONSUMPTION as d "
            X_Str += " ON d.POS_LOC_CODE= c.loc_code"
            X_Str += " And d.POS_ITEM_CD= c.item_cd "
            X_Str += " And d.POS_Ref_No= c.ref_no "
            X_Str += " And d.POS_Record_No= c.Record_no "

            ' Here the location filter text is appended to the ON clause of the raw material join.
            If X_Loc_Code_String <> "" Then
                X_Str += " And a.loc_code In (" & X_Loc_Code_String & ")"
            End If
            X_Str += " Order by c.loc_code,c.ref_no asc,c.Record_No asc "

            If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")

            DtSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)


            Dim Inv_no As String = ""
            Dim Loc As String = ""
            Dim ln As Long
            ' Repeated rows of one item line get their item-level cells nulled, so only the raw
            ' material breakup shows beneath the first row.
            For l1 As Short = 0 To DtSet.Tables(0).Rows.Count - 1
                If l1 = 0 Then
                    Inv_no = Val(DtSet.Tables(0).Rows(l1)("InvoiceNo").ToString.Trim())
                    Loc = DtSet.Tables(0).Rows(l1)("loc_code").ToString.Trim()
                    ln = DtSet.Tables(0).Rows(l1)("PunchSeq").ToString.Trim()
                Else
                    ' The key is invoice number, location and punch sequence together, compared
                    ' against the values held from the previous distinct item line.
                    If Val(DtSet.Tables(0).Rows(l1)("InvoiceNo").ToString.Trim()) = Inv_no And _
                            DtSet.Tables(0).Rows(l1)("loc_code").ToString.Trim() = Loc And DtSet.Tables(0).Rows(l1)("PunchSeq").ToString.Trim() = ln Then

                        'BILL LEVEL INFORMATION
                        DtSet.Tables(0).Rows(l1)("InvoiceNo") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("loc_code") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("RateWOVat") = DBNull.Value

                        DtSet.Tables(0).Rows(l1)("PunchSeq") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("InvoiceDateTime") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("ItemPunchDateTime") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("CashierDateTime") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("SettledDateTime") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("item_desc") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("FixRate") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("qty") = DBNull.Value
                        DtSet.Tables(0).Rows(l1)("RateWOVatValue") = DBNull.Value
                        ' The cost columns exist only in the SQL Server query, so they are cleared
                        ' only when present.
                        If DtSet.Tables(0).Columns.Contains("AvgCost") Then
                            DtSet.Tables(0).Rows(l1)("AvgCost") = DBNull.Value
                            DtSet.Tables(0).Rows(l1)("AvgCostValue") = DBNull.Value
                            DtSet.Tables(0).Rows(l1)("ProfitValue") = DBNull.Value
                            DtSet.Tables(0).Rows(l1)("SettledDateTime") = DBNull.Value
                            DtSet.Tables(0).Rows(l1)("item_desc") = DBNull.Value
                            DtSet.Tables(0).Rows(l1)("ProfitValue") = DBNull.Value
                        End If
                        DtSet.Tables(0).Rows(l1)("SettledDateTime") = DBNull.Value
                    Else
                        ' A new item line replaces the held key for the rows that follow.
                        Inv_no = Val(DtSet.Tables(0).Rows(l1)("InvoiceNo").ToString.Trim())
                        Loc = DtSet.Tables(0).Rows(l1)("loc_code").ToString.Trim()
                        ln = DtSet.Tables(0).Rows(l1)("PunchSeq").ToString.Trim()
                    End If
                End If
            Next

            ' Unlike the other branches, the footer row is added even when there are no rows.
            ' Compute then returns DBNull, and the footer cells stay blank.
            DtSet.Tables(0).Rows.Add()
            If Not IsDBNull(DtSet.Tables(0).Compute("sum([RawValue_BreakUP])", String.Empty)) Then
                Total_Amount = DtSet.Tables(0).Compute("sum([RawValue_BreakUP])", String.Empty)
                DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("RawValue_BreakUP") = Total_Amount
            End If
            ' Nulled repeat rows make this footer count each item line's value once, however many
            ' raw rows follow it. An item worth 20 with raw values 2, 3 and 1 adds 20 here and 6
            ' to RawValue_BreakUP.
            If Not IsDBNull(DtSet.Tables(0).Compute("sum([RateWOVatValue])", String.Empty)) Then
                Total_Amount = DtSet.Tables(0).Compute("sum([RateWOVatValue])", String.Empty)
                DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("RateWOVatValue") = Total_Amount
            End If
            If DtSet.Tables(0).Columns.Contains("ProfitValue") AndAlso Not IsDBNull(DtSet.Tables(0).Compute("sum([ProfitValue])", String.Empty)) Then
                Total_Amount = DtSet.Tables(0).Compute("sum([ProfitValue])", String.Empty)
                DtSet.Tables(0).Rows(DtSet.Tables(0).Rows.Count - 1)("ProfitValue") = Total_Amount
            End If

            X_Str = "drop table " + Temp_Table_name_loc_code
            ExecuteSQL_Current_Session(X_Str, X_Error)
        End If


        Finally
            ' CloseTrans runs on every exit from the Try, including an exception. With no Catch
            ' block, the exception still propagates to the caller after the transaction is closed.
            CloseTrans(X_Result_Str)
        End Try

        ' Returns the DataSet produced by whichever branch ran. Callers read its first table.
        Return DtSet
    End Function

End Class
