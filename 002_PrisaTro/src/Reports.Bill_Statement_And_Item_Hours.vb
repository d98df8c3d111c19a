' Builds three sale reports: a per-bill statement with one column per payment method, item
' quantity analyses, and hourly item sales, plus a private helper that fills an hourly table for
' one order type. Each public method opens a transaction with BeginTrans, returning Nothing if
' that fails, runs SQL assembled in the shared X_Str, and calls CloseTrans before returning. The
' bill statement and the hour summary stage rows in a temp table created by SELECT INTO, add
' further rows with INSERT, read the result through GetDataSet_FROM_CURRENT_SESSION and then drop
' the table. Unsettled bills come from the tables without the _SETTLED suffix.
Imports DormeFenLib001.DateTimeUtils

Partial Public Class Reports

    ''' <summary>
    ''' Returns one row per settled bill in the range, a totals row, and a row for each combined
    ''' invoice. Payment columns appear only for methods actually used in the data.
    ''' XWithPaymentNameDetail is ByRef and is set to True inside, so the caller always sees True
    ''' afterwards.
    ''' </summary>
    Public Function Sale_Summary2_Bill_Statement(ByVal X_From As String, ByVal X_To As String _
                                          , ByVal X_Filt_Cashier_Date_OR_Settled_Date As String _
                                          , ByRef XWithPaymentNameDetail As Boolean _
                                          , ByVal X_Loc_Code_String As String _
                                          , ByRef X_Result_Str As String _
                                             ) As DataSet

        Const Show_For_All_Mode As String = ""
        Dim D_Set As New DataSet

        Dim XWhere_Clause As String = ""

        Dim X_Temp_Table01 As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Temp_Table02 As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")


        Dim X_Line As String = "============="

        Dim XPayment_Name_Ok As Boolean

        Dim Dset10 As New DataSet
        ' Payment_Name gets 99 blank entries, indexes 0 to 98, so the loops below can index it
        ' directly by payment code. An entry that stays blank means no method has that code.
        Dim Payment_Name As New ArrayList
        For M1 As Integer = 2 To 100
            Payment_Name.Add(" ")
        Next

        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If

        XPayment_Name_Ok = False

        ' Probe query for card_tip: an empty X_Error afterwards sets XPayment_Name_Ok. The
        ' statement below then reads Card_TIP and Cash_TIP from the table instead of writing
        ' zeros.
        X_Str = "select top 1 card_tip from fi_giishead_settled "
        Dset10 = GetDataSet(X_Str, X_Error, "", False)

        If X_Error = "" Then
            XPayment_Name_Ok = True
        End If

        XWithPaymentNameDetail = True

        If XWithPaymentNameDetail = True Then
            Dim xx1 As New DataSet
            X_Str = "select code,name from FI_Payment_Method_Master order by code"
            xx1 = GetDataSet(X_Str, X_Error, "", True)

            ' Each master row's code is matched against 1 to 50 and its trimmed name is stored at
            ' that index, so codes outside that range are not stored. Example: code 3 named Card
            ' puts "Card" at Payment_Name(3), which later becomes a column named [Card].
            For J1 As Integer = 0 To xx1.Tables(0).Rows.Count - 1
                For I As Int16 = 1 To 50
                    If I = Val(xx1.Tables(0).Rows(J1).Item("code")) Then
                        Payment_Name(I) = xx1.Tables(0).Rows(J1).Item("NAME").ToString.Trim
                    End If
                Next
            Next

            xx1.Dispose()

        End If

        ' Bill rows get SrNo 999 so that the totals row, inserted later with SrNo 1, sorts ahead
        ' of them.
        X_Str = "  select 999 AS [SrNo]"
        X_Str = X_Str & " ,REF_NO "
        X_Str = X_Str & " ,REF_DATE  "
        X_Str = X_Str & ",Cashier_Settled_Date as [CashierDateTime]"
        X_Str = X_Str & ",Settle_DT "
        X_Str = X_Str & ",a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier_PID]"
        X_Str = X_Str & " ,Gross_Amount "
        X_Str = X_Str & " ,Discount_Amount "
        X_Str = X_Str & " ,Net_Amount "
        X_Str = X_Str & " ,StationName"
        X_Str = X_Str & " ,UserID"
        X_Str = X_Str & " ,userName"
        X_Str = X_Str & " ,Cashier_Name as [CashierName]"
        X_Str = X_Str & " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"

        If M_MS_Access_Database Then
            ' Minutes from bill creation to settlement; Access spells the minute unit 'n'. A bill
            ' created at 12:10 and settled at 12:55 gives 45.
            X_Str = X_Str & ",DATEDIFF('n',ref_date,Settle_DT) as [BillHoldTimeInMinutes]"
        Else
            X_Str = X_Str & ",DATEDIFF(MINUTE,ref_date,Settle_DT) as [BillHoldTimeInMinutes]"
        End If

        X_Str = X_Str & " ,D_C_P_REF_NO as [Reference]"
        ' Customer name and mobile number come from fi_caller_master, matched on CallerIDNumber =
        ' CustomerID. A bill without a matching caller gets NULL.
        X_Str = X_Str & " ,(select FName from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [CustName]"
        X_Str = X_Str & " ,(select CallerID from fi_caller_master  where  CallerIDNumber =a.CustomerID) as [MobileNo]"

        X_Str = X_Str & " ,Bill_Note"
        X_Str = X_Str & " ,INV_Amount_WO_TAX as [BillAmtWOTax]"
        X_Str = X_Str & " ,TAX1_AMOUNT "
        X_Str = X_Str & " ,TAX2_AMOUNT"
        X_Str = X_Str & " ,INV_Amount_WT_TAX as [BillAmtWTTax]"
        X_Str = X_Str & " ,IXBEVO_REF_NO_SI_NO AS [BackOfficeInvNo]"
        X_Str = X_Str & " ,TRN AS [TaxRegistrationNo]"
        X_Str = X_Str & " ,(select Fname from FI_Caller_Master where CallerIDNumber= a.CustomerID) as [CustomerName]"
        X_Str = X_Str & " ,Disc_Remark_H as [DiscountReason]"

        ' Adds one subquery column per named code from 1 to 48, summing that bill's payments at
        ' the same location under that code. Each column is named after the method in brackets, so
        ' names with spaces work. A bill with no payment in a method gets NULL in that column.
        For I = 1 To 48
            If Payment_Name(I).ToString.Trim = "" Then
                Continue For
            End If
            X_Str = X_Str & ",(select  sum(BC_AmountPaid) from  FI_Payment_SETTLED where Invoice_ID=a.ref_no and loc_code=a.loc_code and Payment_Code=" & I & ") as [" & Payment_Name(I).ToString.Trim & "]"
        Next

        X_Str = X_Str & ",loc_code"

        If XPayment_Name_Ok = True Then
            X_Str = X_Str & " ,Card_TIP"
            X_Str = X_Str & " ,Cash_TIP"
        Else
            X_Str = X_Str & " ,0 as [Card_TIP]"
            X_Str = X_Str & " ,0 as [Cash_TIP]"
        End If

        X_Str = X_Str & " INTO " & X_Temp_Table02
        X_Str = X_Str & " from FI_giishead_SETTLED a "

        ' "Cashier Date" filters on Cashier_Settled_Date and "Settled Date" on Settle_DT; any
        ' other value filters on ref_date. The order of these tests differs from the
        ' discounted-bill report.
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

        If X_Loc_Code_String <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If

        X_Str = X_Str & " Order By REF_NO asc "

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Bills with zero net amount have both tax-inclusive and tax-exclusive totals set to 0
        ' here, before the totals row is summed from the table.
        X_Str = "update " & X_Temp_Table02 & " set BillAmtWOTax =0 ,BillAmtWTTax =0 where net_amount = 0"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Sums the amount and tip columns of every bill row into one row with SrNo 1, ref_no 0 and
        ' loc_code 'NA'. Ordering by SrNo puts this row first. It is inserted before the combine
        ' rows, which carry no amounts.
        X_Str = "insert into  " & X_Temp_Table02 & "(SrNo,ref_no,loc_code,Gross_Amount,Discount_Amount,Net_Amount,BillAmtWOTax,TAX1_AMOUNT,TAX2_AMOUNT,BillAmtWTTax,Cash_TIP,Card_Tip)"
        X_Str = X_Str & "select 1,0,'NA',sum(Gross_Amount),sum(Discount_Amount),sum(Net_Amount),sum(BillAmtWOTax), sum(TAX1_AMOUNT), sum(TAX2_AMOUNT),sum(BillAmtWTTax),sum(Cash_TIP),sum(Card_Tip) "
        X_Str = X_Str & " from " & X_Temp_Table02
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Each invoice merged into another is added with SrNo 999 under its old number. Its
        ' Reference reads like 'Combine->120' for new number 120; STR pads the number, which
        ' LTRIM/RTRIM strips. These rows are selected on Invoice_Date whatever date filter was
        ' chosen.
        X_Str = "insert into " & X_Temp_Table02 & "(SrNo,Ref_no,StationName,UserID,Reference) "
        X_Str = X_Str & " select "
        X_Str = X_Str & " 999"
        X_Str = X_Str & ",Old_Ref_No "
        X_Str = X_Str & ",Station_Name"
        X_Str = X_Str & ",User_ID"
        X_Str = X_Str & ",'Combine->'+rtrim(ltrim(str(New_Ref_No)))"
        X_Str = X_Str & " from FI_Combine_Invoice "
        X_Str = X_Str & " where Invoice_Date >=#" & X_From & "#"
        X_Str = X_Str & " and Invoice_Date <=#" & X_To & "#"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "  select "
        X_Str = X_Str & " REF_NO as [Invoice No]"
        X_Str = X_Str & " ,REF_DATE as [Invoice DateTime]"
        X_Str = X_Str & " ,CashierDateTime "
        X_Str = X_Str & " ,Settle_Dt as [Settle DateTime]"
        X_Str = X_Str & " ,Gross_Amount as [Gross Amount]"
        X_Str = X_Str & " ,Discount_Amount as [Discount Amount]"
        X_Str = X_Str & " ,Net_Amount as [Net Amount]"
        X_Str = X_Str & " ,Cashier_PID"
        X_Str = X_Str & " ,StationName"
        X_Str = X_Str & " ,UserID"
        X_Str = X_Str & " ,UserName"
        X_Str = X_Str & ",CashierName"
        X_Str = X_Str & " ,Mode"
        X_Str = X_Str & " ,BillHoldTimeInMinutes"
        X_Str = X_Str & " ,Reference"
        X_Str = X_Str & " ,CustName"
        X_Str = X_Str & " ,MobileNo"
        X_Str = X_Str & " ,Bill_Note"
        X_Str = X_Str & " ,BackOfficeInvNo"
        X_Str = X_Str & " ,BillAmtWOTax"
        X_Str = X_Str & " ,TAX1_AMOUNT"
        X_Str = X_Str & " ,TAX2_AMOUNT"
        X_Str = X_Str & " ,BillAmtWTTax"
        X_Str = X_Str & " ,TaxRegistrationNo"
        X_Str = X_Str & " ,CustomerName"
        X_Str = X_Str & " ,DiscountReason"

        ' A payment column is kept only if its sum over the temp table is above 0, so methods with
        ' NULL or non-positive totals are left out. The totals row holds NULL in these columns and
        ' adds nothing to the sums.
        If XWithPaymentNameDetail = True Then

            Dim XSql As String = ""

            For I As Int16 = 1 To 48
                If Payment_Name(I).ToString.Trim = "" Then
                    Continue For
                End If

                XSql = "select sum([" & Payment_Name(I).ToString.Trim & "]) from " & X_Temp_Table02

                Dset10 = GetDataSet_FROM_CURRENT_SESSION(XSql, X_Error, True)

                If Dset10.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(Dset10.Tables(0).Rows(0).Item(0)) = False Then
                        If Val(Dset10.Tables(0).Rows(0).Item(0).ToString.Trim) > 0 Then
                            X_Str = X_Str & ",[" & Payment_Name(I).ToString.Trim & "]"
                        End If
                    End If
                End If
            Next
        End If

        X_Str = X_Str & " ,Loc_code"
        X_Str = X_Str & " ,Card_TIP"
        X_Str = X_Str & " ,Cash_TIP"

        X_Str = X_Str & " from " & X_Temp_Table02

        X_Str = X_Str & " order by SrNo,REF_NO"

        ' The statement is read before the table is dropped, because the staged, totals and
        ' combine rows exist only in the temp table.
        D_Set = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        X_Str = "drop table " & X_Temp_Table02
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' CloseTrans runs after the drop, so the whole temp-table sequence lies inside the
        ' BeginTrans/CloseTrans pair.
        CloseTrans(X_Result_Str)

        Return D_Set

    End Function

    '============

    Public Function Sale_Item_Analysis(ByVal X_From As String, ByVal X_To As String _
                                                , ByVal x_Location_String As String _
                                                , ByVal X_Item_Report_Type As String _
                                                , ByVal XVoidItemOnly As Boolean _
                                                , ByRef X_Result_Str As String _
                                             ) As DataSet

        Const ViewModeName As String = ""
        ' Sale_Item_Analysis returns this empty DataSet, which has no tables, when
        ' X_Item_Report_Type matches none of 'Item Summary', 'Item Location Summary' or 'Item
        ' Detail'.
        Dim D_Set As New DataSet

        Dim XWhereClause As String = ""

        Dim X_Temp_Table01 As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Temp_Table02 As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")

        Dim X_Line As String = "============="

        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If

        ' Sums Qty per item description, once over settled lines and once over unsettled ones. An
        ' item present in both appears as two rows, told apart by Status. With XVoidItemOnly only
        ' negative quantities are summed, so lines of -1 and -2 give -3.
        If X_Item_Report_Type = "Item Summary" Then
            X_Str = "Select item_desc,sum(qty) As [Sum Qty]"

            X_Str = X_Str & " ,'Settled' as [Status] "

            X_Str = X_Str & " From FI_GIISFTR_SETTLED"

            X_Str = X_Str & " Where FTR_REF_Date >=#" & X_From & "#"
            X_Str = X_Str & " and FTR_REF_Date <=#" & X_To & "#"
            If x_Location_String <> "" Then
                X_Str = X_Str & " and LOC_CODE in (" & x_Location_String & ")"
            End If

            If XVoidItemOnly = True Then
                X_Str = X_Str & " and Qty < 0 "
            End If

            X_Str = X_Str & " Group by item_desc  "

            X_Str = X_Str & " UNION ALL "

            X_Str = X_Str & " Select item_desc"
            X_Str = X_Str & " ,sum(qty) As [Sum Qty]"

            X_Str = X_Str & " ,'Un-Settled' as [Status]"

            X_Str = X_Str & " From FI_GIISFTR"
            X_Str = X_Str & " Where FTR_REF_Date >=#" & X_From & "#"
            X_Str = X_Str & " and FTR_REF_Date <=#" & X_To & "#"
            If x_Location_String <> "" Then
                X_Str = X_Str & " and LOC_CODE in (" & x_Location_String & ")"
            End If

            If XVoidItemOnly = True Then
                X_Str = X_Str & " and Qty < 0 "
            End If

            ' Unsettled lines are skipped when their REF_NO also appears among settled lines in
            ' the same range, so no bill is counted in both parts.
            X_Str = X_Str & " And REF_NO Not In (Select REF_NO From FI_GIISFTR_SETTLED"
            X_Str = X_Str & " Where FTR_REF_Date >=#" & X_From & "#"
            X_Str = X_Str & " and FTR_REF_Date <=#" & X_To & "#"
            X_Str = X_Str & ")"
            If x_Location_String <> "" Then
                X_Str = X_Str & " and LOC_CODE in (" & x_Location_String & ")"
            End If

            X_Str = X_Str & " Group by item_desc  "

            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If

            D_Set = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        End If

        ' Same two-part union as above, with loc_code added to the grouping. The whole result is
        ' ordered by item description.
        If X_Item_Report_Type = "Item Location Summary" Then
            X_Str = "Select loc_code,item_desc,sum(qty) As [Sum Qty]"

            X_Str = X_Str & " ,'Settled' as [Status] "

            X_Str = X_Str & " From FI_GIISFTR_SETTLED"

            X_Str = X_Str & " Where FTR_REF_Date >=#" & X_From & "#"
            X_Str = X_Str & " and FTR_REF_Date <=#" & X_To & "#"
            If x_Location_String <> "" Then
                X_Str = X_Str & " and LOC_CODE in (" & x_Location_String & ")"
            End If

            If XVoidItemOnly = True Then
                X_Str = X_Str & " and Qty < 0 "
            End If

            X_Str = X_Str & " Group by loc_code,item_desc  "

            X_Str = X_Str & " UNION ALL "

            X_Str = X_Str & " Select loc_code,item_desc"
            X_Str = X_Str & " ,sum(qty) As [Sum Qty]"

            X_Str = X_Str & " ,'Un-Settled' as [Status]"

            X_Str = X_Str & " From FI_GIISFTR"
            X_Str = X_Str & " Where FTR_REF_Date >=#" & X_From & "#"
            X_Str = X_Str & " and FTR_REF_Date <=#" & X_To & "#"
            If x_Location_String <> "" Then
                X_Str = X_Str & " and LOC_CODE in (" & x_Location_String & ")"
            End If

            If XVoidItemOnly = True Then
                X_Str = X_Str & " and Qty < 0 "
            End If

            X_Str = X_Str & " And REF_NO Not In (Select REF_NO From FI_GIISFTR_SETTLED"
            X_Str = X_Str & " Where FTR_REF_Date >=#" & X_From & "#"
            X_Str = X_Str & " and FTR_REF_Date <=#" & X_To & "#"
            X_Str = X_Str & ")"
            If x_Location_String <> "" Then
                X_Str = X_Str & " and LOC_CODE in (" & x_Location_String & ")"
            End If

            X_Str = X_Str & " Group by loc_code,item_desc  "

            X_Str = X_Str & " order by item_desc"

            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If

            D_Set = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        End If

        ' One row per line joined to its bill head on ref_no and loc_code. Unsettled rows carry
        ' NULL settle and cashier dates, and the union is ordered by location, invoice and punch
        ' time.
        If X_Item_Report_Type = "Item Detail" Then
            X_Str = "Select a.loc_code"
            X_Str = X_Str & ",item_desc"

            X_Str = X_Str & ",qty"
            X_Str = X_Str & ",ftr_ref_date as [PunchDateTime]"
            X_Str = X_Str & ",a.ref_no as  [InvoiceNo]"
            X_Str = X_Str & ",a.kotno"

            X_Str = X_Str & ",b.ref_date as [InvoiceDateTime]"

            X_Str = X_Str & ",b.Settle_DT as [Settle_DateTime]"

            X_Str = X_Str & ",b.Cashier_Settled_Date"


            X_Str = X_Str & ",a.USERNAME"
            X_Str = X_Str & ",b.D_C_P_REF_NO"
            X_Str = X_Str & ",(select mode_name from MODE_MASTER where mode_code = b.OrderType) as [OrderMode]"
            X_Str = X_Str & ",b.Driver_Name"
            X_Str = X_Str & ",'Settled' as [Status] "
            X_Str = X_Str & " From FI_GIISFTR_SETTLED a ,FI_GIISHEAD_SETTLED b "
            X_Str = X_Str & " Where a.ref_no = b.ref_no"
            X_Str = X_Str & " and a.loc_code = b.loc_code"

            X_Str = X_Str & " and FTR_REF_Date >=#" & X_From & "#"
            X_Str = X_Str & " and FTR_REF_Date <=#" & X_To & "#"

            If x_Location_String <> "" Then
                X_Str = X_Str & " and a.LOC_CODE in (" & x_Location_String & ")"
            End If

            If XVoidItemOnly = True Then
                X_Str = X_Str & " and Qty < 0 "
            End If


            X_Str = X_Str & " UNION ALL "

            X_Str = X_Str & " Select a.loc_code"
            X_Str = X_Str & ",item_desc"
            X_Str = X_Str & ",qty"
            X_Str = X_Str & ",ftr_ref_date as [PunchDateTime]"
            X_Str = X_Str & ",a.ref_no as  [InvoiceNo]"
            X_Str = X_Str & ",a.kotno"
            X_Str = X_Str & ",b.ref_date as [InvoiceDateTime]"

            X_Str = X_Str & ",Null as [Settle_DateTime]"

            X_Str = X_Str & ",Null as [Cashier_Settled_Date]"

            X_Str = X_Str & ",a.USERNAME"
            X_Str = X_Str & ",b.D_C_P_REF_NO"
            X_Str = X_Str & ",(select mode_name from MODE_MASTER where mode_code = b.OrderType) as [OrderMode]"
            X_Str = X_Str & ",b.Driver_Name"

            X_Str = X_Str & " ,'Un-Settled' as [Status]"
            X_Str = X_Str & " From FI_GIISFTR a, FI_GIISHEAD b"
            X_Str = X_Str & " Where a.ref_no = b.ref_no"
            X_Str = X_Str & " and a.loc_code = b.loc_code"

            X_Str = X_Str & " and FTR_REF_Date >=#" & X_From & "#"
            X_Str = X_Str & " and FTR_REF_Date <=#" & X_To & "#"

            If x_Location_String <> "" Then
                X_Str = X_Str & " and a.LOC_CODE in (" & x_Location_String & ")"
            End If

            If XVoidItemOnly = True Then
                X_Str = X_Str & " and Qty < 0 "
            End If

            X_Str = X_Str & " And a.REF_NO Not In (Select REF_NO From FI_GIISFTR_SETTLED"
            X_Str = X_Str & " Where FTR_REF_Date >=#" & X_From & "#"
            X_Str = X_Str & " and FTR_REF_Date <=#" & X_To & "#"
            X_Str = X_Str & ")"
            If x_Location_String <> "" Then
                X_Str = X_Str & " and a.LOC_CODE in (" & x_Location_String & ")"
            End If


            X_Str = X_Str & " order by a.loc_code,a.ref_no,ftr_ref_date"

            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If

            D_Set = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        End If

        ' Every report type, including an unmatched one, passes through CloseTrans before
        ' returning.
        CloseTrans(X_Result_Str)

        Return D_Set

    End Function

    '===============

    Public Function Item_Hour_Summary(ByVal X_From As String, ByVal X_To As String _
                                           , ByVal X_Loc_Code_String As String _
                                           , ByVal X_FilterDate As String _
                                           , ByVal XOnlyQtyRequired As Boolean _
                                           , ByVal X_SummaryType As String _
            , ByRef X_Result_Str As String _
                                            ) As DataSet

        ' Item_Hour_Summary groups sold lines by location, order type, item and the hour of the
        ' bill's ref_date into a temp table. It then reads that table back at the grain named by
        ' X_SummaryType.
        Dim W_Data_Set As New DataSet
        Dim Xds1 As New DataSet

        Dim X_Temp_Table_01 As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Time")
        Dim X_Temp_Table_02 As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")

        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If

        X_Str = "Select "
        X_Str = X_Str & " a.loc_code"
        X_Str = X_Str & ",b.OrderType"
        X_Str = X_Str & ",item_desc"
        ' Time_12F and Time_24F start as 19 spaces so that SELECT INTO gives them text room. This
        ' method writes nothing else into them before Hour_Summary_SubProc_01 receives the table.
        X_Str = X_Str & ",'                   ' as [Time_12F]"
        X_Str = X_Str & ",'                   ' as [Time_24F]"

        ' DatePart(hh) gives the hour from 0 to 23, so a bill at 14:35 counts under HourTime 14.
        ' TotalTrans counts joined line rows in the group, not bills.
        X_Str = X_Str & ",DatePart(hh, ref_date) as [HourTime]"
        X_Str = X_Str & ",sum(Qty) as [Sale_Qty]"
        X_Str = X_Str & ",sum(Qty*Rate) as [Sale_Amt]"
        X_Str = X_Str & ",count(*) as [TotalTrans] "
        X_Str = X_Str & " into " & X_Temp_Table_02
        X_Str = X_Str & " From  fi_giisftr_settled a "
        X_Str = X_Str & ",fi_giishead_settled b "

        X_Str = X_Str & " where a.ref_no = b.ref_no  "
        X_Str = X_Str & " And a.loc_code = b.loc_code "


        ' "Cashier Date" filters on Cashier_Settled_Date, and every other value filters on
        ' ref_date.
        If X_FilterDate = "Cashier Date" Then
            X_Str = X_Str & " And Cashier_Settled_Date >=#" & X_From & "#"
            X_Str = X_Str & " And   Cashier_Settled_Date <=#" & X_To & "#"
        Else
            X_Str = X_Str & " And ref_date >=#" & X_From & "#"
            X_Str = X_Str & " And   ref_date <=#" & X_To & "#"
        End If


        If X_Loc_Code_String <> "" Then
            X_Str = X_Str & " And a.loc_code in (" & X_Loc_Code_String & ")"
        End If

        X_Str = X_Str & " group by a.LOC_CODE,datepart(hh,ref_date),item_desc,b.OrderType"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Only 'Sale Date' adds unsettled bills. They go in through an explicit column list,
        ' leaving out bills already in FI_GIISFTR_SETTLED within the range.
        If X_FilterDate = "Sale Date" Then

            X_Str = "insert into " & X_Temp_Table_02 & "("

            X_Str = X_Str & "loc_code"
            X_Str = X_Str & ",OrderType"
            X_Str = X_Str & ",item_desc"
            X_Str = X_Str & ",Time_12F"
            X_Str = X_Str & ",Time_24F"

            X_Str = X_Str & ",HourTime"
            X_Str = X_Str & ",Sale_Qty"
            X_Str = X_Str & ",Sale_Amt"
            X_Str = X_Str & ",TotalTrans"
            X_Str = X_Str & ") "


            X_Str = X_Str & "Select "
            X_Str = X_Str & " a.loc_code"
            X_Str = X_Str & ",b.OrderType"
            X_Str = X_Str & ",item_desc"
            X_Str = X_Str & ",'                   ' as [Time_12F]"
            X_Str = X_Str & ",'                   ' as [Time_24F]"

            X_Str = X_Str & ",DatePart(hh, ref_date) as [HourTime]"
            X_Str = X_Str & ",sum(Qty) as [Sale_Qty]"
            X_Str = X_Str & ",sum(Qty*Rate) as [Sale_Amt]"
            X_Str = X_Str & ",count(*) as [TotalTrans] "
            X_Str = X_Str & " From  fi_giisftr a "
            X_Str = X_Str & ",fi_giishead b "

            X_Str = X_Str & " where a.ref_no = b.ref_no  "
            X_Str = X_Str & " And a.loc_code = b.loc_code "
            X_Str = X_Str & " And ref_date >=#" & X_From & "#"
            X_Str = X_Str & " And   ref_date <=#" & X_To & "#"


            X_Str = X_Str & " And a.REF_NO Not In (Select REF_NO From FI_GIISFTR_SETTLED"
            X_Str = X_Str & " Where FTR_REF_Date >=#" & X_From & "#"
            X_Str = X_Str & " And FTR_REF_Date <=#" & X_To & "#)"

            If X_Loc_Code_String <> "" Then
                X_Str = X_Str & " And a.loc_code in (" & X_Loc_Code_String & ")"
            End If

            If X_Loc_Code_String <> "" Then
                X_Str = X_Str & " And a.loc_code in (" & X_Loc_Code_String & ")"
            End If

            X_Str = X_Str & " group by a.LOC_CODE,datepart(hh,ref_date),item_desc,b.OrderType"

            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If

            ExecuteSQL_Current_Session(X_Str, X_Error)

        End If

        ' The helper gets the table name before any read, so whatever it writes to the table
        ' appears in the summaries below.
        Hour_Summary_SubProc_01(X_Temp_Table_02)

        ' Groups across all locations and order types, giving one row per hour and item.
        If X_SummaryType = "Item Summary" Then

            X_Str = "select "
            X_Str = X_Str & " Time_12F"
            X_Str = X_Str & ",item_desc"

            X_Str = X_Str & ",sum(Sale_Qty) as [TotalSoldQty]"
            X_Str = X_Str & ",sum(Sale_Amt) as [TotalSaleValue] "
            X_Str = X_Str & " from " & X_Temp_Table_02
            X_Str = X_Str & " group by HourTime,Time_12F,Time_24F,item_desc"

            W_Data_Set = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        End If

        ' Adds the order type to the grouping, with its name looked up in mode_master. Rows are
        ' ordered by hour, item and mode.
        If X_SummaryType = "Mode+Item Summary" Then

            X_Str = "select "
            X_Str = X_Str & " Time_12F"
            X_Str = X_Str & ",item_desc"
            X_Str = X_Str & ",(select mode_name from mode_master where mode_code=a.OrderType) as [Mode]"

            X_Str = X_Str & ",sum(Sale_Qty) as [TotalSoldQty]"
            X_Str = X_Str & ",sum(Sale_Amt) as [TotalSaleValue] "
            X_Str = X_Str & " from " & X_Temp_Table_02 & " a"
            X_Str = X_Str & " group by HourTime,OrderType,Time_12F,Time_24F,item_desc"

            X_Str = X_Str & " order by HourTime,item_desc,OrderType"

            W_Data_Set = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        End If


        ' Adds location on top of mode and item, so one row covers each hour, item, location and
        ' mode.
        If X_SummaryType = "Location+Mode+Item Summary" Then

            X_Str = "select "
            X_Str = X_Str & " Time_12F"
            X_Str = X_Str & ",item_desc"
            X_Str = X_Str & ",loc_code as [Location]"
            X_Str = X_Str & ",(select mode_name from mode_master where mode_code=a.OrderType) as [Mode]"

            X_Str = X_Str & ",sum(Sale_Qty) as [TotalSoldQty]"
            X_Str = X_Str & ",sum(Sale_Amt) as [TotalSaleValue] "
            X_Str = X_Str & " from " & X_Temp_Table_02 & " a"
            X_Str = X_Str & " group by loc_code,HourTime,OrderType,Time_12F,Time_24F,item_desc"

            X_Str = X_Str & " order by HourTime,item_desc,loc_code,OrderType"

            W_Data_Set = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        End If

        ' Tables(0) exists only when X_SummaryType matched one of the three cases above. The
        ' column is removed from the returned table only, after the query has run.
        If XOnlyQtyRequired = True Then
            W_Data_Set.Tables(0).Columns.Remove("TotalSaleValue")
        End If

        ' The temp table is dropped after W_Data_Set has been filled and before CloseTrans.
        X_Str = "drop table " & X_Temp_Table_02
        ExecuteSQL_Current_Session(X_Str, X_Error)

        CloseTrans(X_Result_Str)

        Return W_Data_Set

    End Function


    ''' <summary>
    ''' Rebuilds X_Temp_Table with hourly sales for one order type, XORderType. It drops the table
    ''' first so that SELECT INTO can create it again with the same name.
    ''' </summary>
    Private Sub Item_Sale_Hour_Summary_01(ByVal X_Temp_Table As String _
                                           , ByVal X_From As String _
                                           , ByVal X_To As String _
                                           , ByVal XORderType As Int16 _
                                           , ByVal X_Filter_Date As String _
                                           , ByVal X_Loc_Code_String As String _
                                           )

        X_Str = "drop table " & X_Temp_Table
        ExecuteSQL_Current_Session(X_Str, X_Error)

        If M_MS_Sql_Database = True Then

            ' SQL Server path: one row per item and hour, with summed quantity, summed Qty*Rate
            ' value and the count of line rows.
            X_Str = " Select item_desc,DatePart(hh, ref_date) as [RecordID]"
            X_Str = X_Str & ",sum(Qty) as [Sale_Qty]"
            X_Str = X_Str & ",sum(Qty*Rate) as [Sale_Amt]"
            X_Str = X_Str & ",count(*) as [TotalTrans]"
            X_Str = X_Str & " into " & X_Temp_Table
            X_Str = X_Str & " from  fi_giisftr_settled a , fi_giishead_settled b "
            X_Str = X_Str & " where a.ref_no = b.ref_no "
            X_Str = X_Str & " And a.loc_code = b.loc_code "

            If X_Filter_Date = "Cashier Date" Then
                X_Str = X_Str & " And Cashier_Settled_Date >=#" & X_From & "#"
                X_Str = X_Str & " And   Cashier_Settled_Date <=#" & X_To & "#"
            Else
                X_Str = X_Str & " And ref_date >=#" & X_From & "#"
                X_Str = X_Str & " And   ref_date <=#" & X_To & "#"
            End If


            If X_Loc_Code_String <> "" Then
                X_Str = X_Str & " And a.loc_code in (" & X_Loc_Code_String & ")"
            End If

            X_Str = X_Str & " And b.OrderType=" & XORderType

            X_Str = X_Str & " group by datepart(hh,ref_date),item_desc"

            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If

            ExecuteSQL_Current_Session(X_Str, X_Error)

        Else

            ' Non-SQL Server path: uses the Access HOUR function and groups per hour only, with no
            ' item column. The value sums the joined head's Gross_Amount once per line row.
            X_Str = " Select hour(ref_date) as [RecordID]"
            X_Str = X_Str & ",sum(Gross_Amount) as [Sale_Amt]"
            X_Str = X_Str & ",count(*) as [TotalTrans]"
            X_Str = X_Str & " into " & X_Temp_Table
            X_Str = X_Str & " from  fi_giisftr_settled a , fi_giishead_settled b "
            X_Str = X_Str & " where a.ref_no = b.ref_no "
            X_Str = X_Str & " and a.loc_code = b.loc_code "

            If X_Filter_Date = "Cashier Date" Then
                X_Str = X_Str & " and Cashier_Settled_Date >=#" & X_From & "#"
                X_Str = X_Str & " and   Cashier_Settled_Date <=#" & X_To & "#"
            Else
                X_Str = X_Str & " and ref_date >=#" & X_From & "#"
                X_Str = X_Str & " and   ref_date <=#" & X_To & "#"
            End If

            If X_Loc_Code_String <> "" Then
                X_Str = X_Str & " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If

            X_Str = X_Str & " and OrderType=" & XORderType

            X_Str = X_Str & " group by hour(ref_date)"

            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If

            ExecuteSQL_Current_Session(X_Str, X_Error)

        End If

    End Sub

End Class
