' Produces bill statement reports for invoices whose Ref_Date falls in a given range. Settled and
' unsettled invoice headers are copied into a per-user staging table, and the report is then read
' back either as detail rows or as per-mode totals. Each function opens a transaction with
' BeginTrans and closes it with CloseTrans. Staging statements run through
' ExecuteSQL_Current_Session and reads through GetDataSet_FROM_CURRENT_SESSION, so the staging
' table stays visible within the same session. The SQL is written with Access-style # date
' delimiters, which are swapped for quotes on SQL Server. The staging table is dropped before the
' transaction closes.
Imports System.Data.SqlClient
Partial Public Class Reports


    ''' <summary>
    ''' Returns Nothing when BeginTrans fails, otherwise the report DataSet. X_From and X_To go
    ''' inside date delimiters, and both ends of the range are inclusive. X_Loc_Code is spliced
    ''' as-is into an IN (...) list, so it must already be a comma-separated list of SQL literals; a
    ''' blank or all-space value applies no location filter. X_Summary_Yes chooses per-mode totals
    ''' over invoice rows.
    ''' </summary>
    Function Sale_Summary2_Bill_Statement_Filter_On_Sale_Date(ByVal X_From As String, ByVal X_To As String, ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, ByVal X_Summary_Yes As Boolean, ByRef X_Result_Str As String, ByVal X_Loc_Code As String) As DataSet
        Dim X_DataSet As DataSet = New DataSet
        Dim X_Date_Filter_Str As String = ""
        Dim X1_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        ' Staging table name. The SELECT INTO further down creates this table, so a table with
        ' this name must not already exist when the method runs.
        Dim X2_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim X_Sep_Str As String = "============="
        ' Receives only the probe result below; its rows are never read.
        Dim X_FTR_SQL_SUB As DataSet = New DataSet


        ' All staging, reading and the final drop happen inside this transaction.
        If BeginTrans(X_Result_Str) = True Then
            ' X_Str and X_Error are shared variables that are not declared in this method. Each
            ' step overwrites X_Str, and X_Error is read after a call to see whether that call
            ' failed. The probe below treats an empty X_Error as proof that fi_giishead_settled
            ' has a card_tip column.
            Dim FI_GIISHEAD_SETTLED_Have_Tips_Fields As Boolean = False
            X_Str = "select top 1 card_tip from fi_giishead_settled "
            X_FTR_SQL_SUB = GetDataSet(X_Str, X_Error, "", False)
            If X_Error = "" Then
                FI_GIISHEAD_SETTLED_Have_Tips_Fields = True
            End If

            ' Every invoice row gets SrNo 999. The totals row added later gets SrNo 1, so ordering
            ' by SrNo places the totals row first and the summary can find it by SrNo = 1.
            X_Str = "  select 999 AS [SrNo]"
            X_Str = X_Str + " ,REF_NO "
            X_Str = X_Str + " ,REF_DATE  "
            X_Str = X_Str + ",Cashier_Settled_Date as [CashierDateTime]"
            X_Str = X_Str + ",Settle_DT "
            X_Str = X_Str + ",a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier_PID]"
            X_Str = X_Str + " ,Gross_Amount "
            X_Str = X_Str + " ,Discount_Amount "
            ' Sums the per-line difference between the original and charged rate for the same
            ' location and invoice. For example, lines at 100→90 and 50→50 give 10. The result is
            ' NULL when the invoice has no matching lines.
            X_Str = X_Str + " ,(select sum(org_rate-rate) from  fi_giisftr_settled "
            X_Str = X_Str + " where loc_code=a.loc_code and ref_no =a.ref_no ) as [LineDiscountAmt]"
            X_Str = X_Str + " ,Net_Amount "
            X_Str = X_Str + " ,StationName"
            X_Str = X_Str + " ,UserID"
            X_Str = X_Str + " ,userName"
            X_Str = X_Str + " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"
            X_Str = X_Str + " ,a.loc_code"

            ' The two engines spell the minute interval differently: Access takes the 'n' string
            ' and SQL Server the MINUTE keyword. For example, ref_date 12:00 and Settle_DT 12:45
            ' give 45.
            If M_MS_Access_Database Then
                X_Str = X_Str + ",DATEDIFF('n',ref_date,Settle_DT) as [BillHoldTimeInMinutes]"
            Else
                X_Str = X_Str + ",DATEDIFF(MINUTE,ref_date,Settle_DT) as [BillHoldTimeInMinutes]"

            End If

            X_Str = X_Str + " ,D_C_P_REF_NO as [Reference]"
            X_Str = X_Str + " ,(select cust_name from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [CustName]"
            X_Str = X_Str + " ,(select PH_NO from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [MobileNo]"
            X_Str = X_Str + " ,Bill_Note"
            X_Str = X_Str + " ,INV_Amount_WO_TAX as [BillAmtWOTax]"
            X_Str = X_Str + " ,TAX1_AMOUNT "
            X_Str = X_Str + " ,TAX2_AMOUNT"
            X_Str = X_Str + " ,INV_Amount_WT_TAX as [BillAmtWTTax]"
            X_Str = X_Str + " ,IXBEVO_REF_NO_SI_NO AS [BackOfficeInvNo]"
            X_Str = X_Str + " ,TRN AS [TaxRegistrationNo]"
            X_Str = X_Str + " ,(select Fname from FI_Caller_Master where CallerIDNumber= a.CustomerID) as [CustomerName]"
            X_Str = X_Str + " ,Disc_Remark_H as [DiscountReason]"
            ' When the tip columns are missing, zeros are selected under the same names. This
            ' keeps CardTipAmount and CashTipAmount in the staging table, because the unsettled
            ' insert and the detail select both name these columns.
            If FI_GIISHEAD_SETTLED_Have_Tips_Fields = True Then
                X_Str = X_Str + ",Card_TIP AS [CardTipAmount]"
                X_Str = X_Str + ",Cash_TIP AS [CashTipAmount]"
            Else
                X_Str = X_Str + ",0 AS [CardTipAmount]"
                X_Str = X_Str + ",0 AS [CashTipAmount]"
            End If
            ' SELECT INTO sizes the Status column from this literal. The trailing spaces make it
            ' 12 characters wide, which leaves room for the 10-character 'Un-Settled' inserted
            ' later.
            X_Str = X_Str + ",'Settled     ' as [Status]"
            ' SELECT INTO creates the staging table with exactly this select list's column names
            ' and types. The INSERT statements and reports below depend on those names.
            X_Str = X_Str + " INTO " + X2_Table
            X_Str = X_Str + " from FI_giishead_SETTLED a "

            ' The # marks are Access date delimiters. For SQL Server, every # in the finished
            ' statement becomes a quote, so X_Loc_Code must not contain #.
            X_Str = X_Str + " WHERE  Ref_Date  >=#" & X_From & "#"
            X_Str = X_Str + " and  Ref_Date  <=#" & X_To & "#"
            If X_Loc_Code.Trim <> "" Then
                X_Str = X_Str + " and loc_code in (" + X_Loc_Code.Trim() + ")"
            End If

            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If
            Call ExecuteSQL_Current_Session(X_Str, X_Error)

            ' The column list (X_Str) and the select list (XX_INSERT_SELECT_REPORT) grow side by
            ' side. INSERT matches them by position, so a column added to one must be added at the
            ' same place in the other.
            Dim XX_INSERT_SELECT_REPORT As String = ""
            X_Str = " insert into " + X2_Table + "("
            XX_INSERT_SELECT_REPORT = "select "
            X_Str = X_Str + " SrNo"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + "  999 AS [SrNo]"
            X_Str = X_Str + ",REF_NO "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",REF_NO "
            X_Str = X_Str + ",REF_DATE  "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",REF_DATE  "
            X_Str = X_Str + " ,Gross_Amount "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Gross_Amount "
            X_Str = X_Str + " ,Discount_Amount "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Discount_Amount "
            X_Str = X_Str + " ,LineDiscountAmt"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,(select sum(org_rate-rate) from  fi_giisftr_settled "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " where loc_code=a.loc_code and ref_no =a.ref_no ) as [LineDiscountAmt]"
            X_Str = X_Str + " ,Net_Amount "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Net_Amount "
            X_Str = X_Str + " ,StationName"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,StationName"
            X_Str = X_Str + " ,UserID"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,UserID"
            X_Str = X_Str + " ,userName"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,userName"
            X_Str = X_Str + " ,Mode"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"
            X_Str = X_Str + " ,loc_code"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",loc_code"

            X_Str = X_Str + ",BillHoldTimeInMinutes"
            ' Unsettled invoices have no settle time, so their hold time runs to the current
            ' moment. For example, a bill opened 40 minutes ago shows 40.
            If M_MS_Access_Database Then
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",DATEDIFF('n',ref_date,now()) as [BillHoldTimeInMinutes]"
            Else
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",DATEDIFF(MINUTE,ref_date,getdate()) as [BillHoldTimeInMinutes]"
            End If

            X_Str = X_Str + " ,Reference"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,D_C_P_REF_NO as [Reference]"
            X_Str = X_Str + " ,CustName"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",(select cust_name from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [CustName]"
            X_Str = X_Str + " ,MobileNo"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,(select PH_NO from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [MobileNo]"
            X_Str = X_Str + " ,Bill_Note"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Bill_Note"
            X_Str = X_Str + " ,BillAmtWOTax"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,INV_Amount_WO_TAX as [BillAmtWOTax]"
            X_Str = X_Str + " ,TAX1_AMOUNT "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,TAX1_AMOUNT "
            X_Str = X_Str + " ,TAX2_AMOUNT"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,TAX2_AMOUNT"
            X_Str = X_Str + " ,BillAmtWTTax"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,INV_Amount_WT_TAX as [BillAmtWTTax]"
            X_Str = X_Str + " ,BackOfficeInvNo"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,IXBEVO_REF_NO_SI_NO AS [BackOfficeInvNo]"
            X_Str = X_Str + " ,TaxRegistrationNo"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,TRN AS [TaxRegistrationNo]"
            X_Str = X_Str + " ,CustomerName"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,(select Fname from FI_Caller_Master where CallerIDNumber= a.CustomerID) as [CustomerName]"
            X_Str = X_Str + " ,DiscountReason"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Disc_Remark_H as [DiscountReason]"
            X_Str = X_Str + " ,CardTipAmount"
            ' Unsettled invoices always get zero card and cash tips.
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,0"
            X_Str = X_Str + " ,CashTipAmount"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,0"
            X_Str = X_Str + " ,Status"
            ' Marks rows from FI_giishead. The value fits the padded Status column created by the
            ' first statement.
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,'Un-Settled'"
            X_Str = X_Str + " ) "
            X_Str = X_Str + XX_INSERT_SELECT_REPORT
            X_Str = X_Str + " from FI_giishead a "

            X_Str = X_Str + " WHERE  Ref_Date  >=#" & X_From & "#"
            X_Str = X_Str + " and  Ref_Date  <=#" & X_To & "#"
            If X_Loc_Code.Trim <> "" Then
                X_Str = X_Str + " and loc_code in (" + X_Loc_Code.Trim() + ")"
            End If

            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If
            Call ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Bills with a zero net amount have their tax-exclusive and tax-inclusive amounts
            ' zeroed. This must run before the totals row is built, so those bills add nothing to
            ' the bill-amount totals.
            X_Str = "update " + X2_Table + " set BillAmtWOTax =0 ,BillAmtWTTax =0 where net_amount = 0"
            Call ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Adds one row per combined invoice in the date range, filtered on Invoice_Date rather
            ' than Ref_Date. Its amounts and Mode stay NULL, so SUM ignores these rows and the
            ' summary's mode groups skip them. The Reference shows the target number: str(1234) is
            ' right-justified, and trimming yields 'Combine->1234'.
            X_Str = "insert into " + X2_Table + "(SrNo,Ref_no,StationName,UserID,Reference,Status,loc_code) "
            X_Str = X_Str + " select "
            X_Str = X_Str + " 999"
            X_Str = X_Str + ",Old_Ref_No "
            X_Str = X_Str + ",Station_Name"
            X_Str = X_Str + ",User_ID"
            X_Str = X_Str + ",'Combine->'+rtrim(ltrim(str(New_Ref_No)))"
            X_Str = X_Str + ",' ' "
            X_Str = X_Str + ",loc_code "
            X_Str = X_Str + " from FI_Combine_Invoice "
            X_Str = X_Str + " where Invoice_Date >=#" & X_From & "#"
            X_Str = X_Str + " and Invoice_Date <=#" & X_To & "#"
            If X_Loc_Code.Trim <> "" Then
                X_Str = X_Str + " and loc_code in (" + X_Loc_Code.Trim() + ")"
            End If
            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If
            Call ExecuteSQL_Current_Session(X_Str, X_Error)
            ' Only this step reports a failure to the user, and it does so without stopping the
            ' report.
            If X_Error.Trim <> "" Then
                MsgBox("Error while taking invoice combine record")
            End If
            ' Builds the totals row with SrNo 1 and ref_no 0 from every row staged so far. Its
            ' Mode stays NULL, which is how the summary locates it. For example, two invoices
            ' netting 100 and 50 give a Net_Amount of 150.
            X_Str = "insert into  " + X2_Table + "(SrNo,ref_no,Gross_Amount,Discount_Amount,Net_Amount,BillAmtWOTax,TAX1_AMOUNT,TAX2_AMOUNT,BillAmtWTTax,Status,loc_code)"
            X_Str = X_Str + "select 1,0,sum(Gross_Amount),sum(Discount_Amount),sum(Net_Amount),sum(BillAmtWOTax), sum(TAX1_AMOUNT), sum(TAX2_AMOUNT),sum(BillAmtWTTax),' ',' ' "
            X_Str = X_Str + " from " + X2_Table
            Call ExecuteSQL_Current_Session(X_Str, X_Error)


            ' Detail output returns every staged row: the totals row first (SrNo 1), then invoices
            ' and combined entries ordered by REF_NO.
            If X_Summary_Yes = False Then
                X_Str = "  select "
                X_Str = X_Str + " REF_NO as [Invoice No]"
                X_Str = X_Str + " ,REF_DATE as [Invoice DateTime]"
                X_Str = X_Str + " ,Settle_Dt as [Settle DateTime]"
                X_Str = X_Str + " ,Gross_Amount as [Gross Amount]"
                X_Str = X_Str + " ,Discount_Amount as [Discount Amount]"
                X_Str = X_Str + " ,LineDiscountAmt"
                X_Str = X_Str + " ,Net_Amount as [Net Amount]"
                X_Str = X_Str + " ,UserName"
                ' Looks up the first_name of a user whose User_ID equals a payment's
                ' Cashier_log_ID for this invoice number. TOP 1 keeps a single name when the
                ' invoice has several payments, and the match ignores location.
                X_Str = X_Str + ",(SELECT top 1  first_name  FROM FI_Payment_SETTLED x , FI_USERMAST y where x.Cashier_log_ID = y.User_ID And Invoice_ID=a.ref_no) as [CashierName]"
                X_Str = X_Str + " ,StationName"
                X_Str = X_Str + " ,Mode"
                X_Str = X_Str + " ,loc_code"
                X_Str = X_Str + " ,BillHoldTimeInMinutes"
                X_Str = X_Str + " ,Reference"
                X_Str = X_Str + " ,CustName"
                X_Str = X_Str + " ,MobileNo"
                X_Str = X_Str + " ,Bill_Note"
                X_Str = X_Str + " ,CashierDateTime "
                X_Str = X_Str + " ,BackOfficeInvNo"
                X_Str = X_Str + " ,BillAmtWOTax"
                ' For INDIA, TAX1 is labelled SGST and TAX2 CGST. Otherwise only TAX1 is returned
                ' and TAX2 is left out of the result.
                If M_Company_Country_TAG = "INDIA" Then
                    X_Str = X_Str + ",TAX1_AMOUNT as [SGST]"
                    X_Str = X_Str + ",TAX2_AMOUNT as [CGST]"
                Else
                    X_Str = X_Str + ",TAX1_AMOUNT"
                End If
                X_Str = X_Str + ",BillAmtWTTax"
                X_Str = X_Str + ",TaxRegistrationNo"
                X_Str = X_Str + ",CustomerName"
                X_Str = X_Str + ",DiscountReason"
                X_Str = X_Str + ",UserID"
                X_Str = X_Str + ",Status"
                X_Str = X_Str + ",CardTipAmount"
                X_Str = X_Str + ",CashTipAmount"
                X_Str = X_Str + " from " + X2_Table + " a"
                X_Str = X_Str + " order by SrNo,REF_NO"
                X_DataSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)


            Else

                ' Sums bill amounts per mode name. The condition MODE <> '' drops both empty and
                ' NULL modes, which excludes the combined rows, the totals row and invoices whose
                ' OrderType has no mode_master match.
                X_Str = "select mode "
                X_Str = X_Str + ",sum(BillAmtWOTax) as [TotalAmtWOTAX]"
                If M_Company_Country_TAG = "INDIA" Then
                    X_Str = X_Str + ",sum(TAX1_AMOUNT) as [TotalAmtSGST]"
                    X_Str = X_Str + ",sum(TAX2_AMOUNT) as [TotalAmtCGST]"
                Else
                    X_Str = X_Str + ",sum(TAX1_AMOUNT) as [TotalTAXAmt]"
                End If
                X_Str = X_Str + ",sum(BillAmtWTTax)  as [TotalAmtWTTAX] "
                X_Str = X_Str + " from " + X2_Table
                X_Str = X_Str + " WHERE MODE <> ''"
                X_Str = X_Str + " group by mode"
                X_Str = X_Str + " union all"
                ' The Total line reuses the precomputed totals row instead of summing again. It
                ' therefore still includes invoices left out of the mode groups above, and can
                ' exceed the sum of those groups. Column names come from the first branch of the
                ' UNION.
                X_Str = X_Str + " select 'Total' "
                X_Str = X_Str + ",BillAmtWOTax as [TotalAmtWOTAX]"
                If M_Company_Country_TAG = "INDIA" Then
                    X_Str = X_Str + ",TAX1_AMOUNT as [TotalAmtSGST]"
                    X_Str = X_Str + ",TAX2_AMOUNT as [TotalAmtCGST]"
                Else
                    X_Str = X_Str + ",TAX1_AMOUNT as [TotalTAXAmt]"
                End If
                X_Str = X_Str + ",BillAmtWTTax  as [TotalAmtWTTAX] "
                X_Str = X_Str + " from " + X2_Table
                X_Str = X_Str + " WHERE MODE is null and SrNo = 1"
                X_DataSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            End If
            ' The staging table is dropped on both output paths before CloseTrans.
            X_Str = "drop table " + X2_Table
            Call ExecuteSQL_Current_Session(X_Str, X_Error)

            Call CloseTrans(X_Result_Str)
            Return X_DataSet
        Else
            Return Nothing
        End If


    End Function


    ''' <summary>
    ''' Item-level variant of the report above. It stages one row per invoice line by joining
    ''' headers to their lines. It has no location filter, no combined-invoice rows, no totals row,
    ''' no tip columns and no Status column. The Nothing-on-failed-transaction rule and the
    ''' X_Summary_Yes choice work the same way.
    ''' </summary>
    Function Sale_Summary2_Bill_Statement_Filter_On_Sale_Date_With_Item_Detail(ByVal X_From As String, ByVal X_To As String, ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, ByVal X_Summary_Yes As Boolean, ByRef X_Result_Str As String) As DataSet
        Dim X_DataSet As DataSet = New DataSet
        Dim X_Date_Filter_Str As String = ""
        Dim X1_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X2_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim X_Sep_Str As String = "============="
        Dim XX_INSERT_SELECT_REPORT As String = ""


        If BeginTrans(X_Result_Str) = True Then


            ' The join repeats the header values on every line. For example, an invoice with three
            ' lines yields three rows that each carry the same Net_Amount and bill amounts.
            X_Str = "  select 999 AS [SrNo]"
            X_Str = X_Str + " ,a.REF_NO "
            X_Str = X_Str + " ,REF_DATE  "
            X_Str = X_Str + ",item_desc"
            X_Str = X_Str + ",qty"
            X_Str = X_Str + ",FTR_REF_DATE as [ItemPunchDateTime]"
            X_Str = X_Str + ",Rate as [EnteredRate]"
            X_Str = X_Str + ",Rate_WOT as [RateWithoutTax]"
            ' XX_TAX_Country decides whether the line tax columns are named SGST/CGST or
            ' TAX1_RAmt. The unsettled insert and the detail select test the same variable, so the
            ' names they use exist in the staging table.
            If XX_TAX_Country = "INDIA" Then
                X_Str = X_Str + ",TAX1_RAmt AS [SGST]"
                X_Str = X_Str + ",TAX2_RAmt AS [CGST]"
            Else
                X_Str = X_Str + ",TAX1_RAmt"
            End If
            X_Str = X_Str + ",Rate_WTT as [RateWithTax]"
            X_Str = X_Str + ",TAX_Price_Mode as [TAXRateMethod]"
            X_Str = X_Str + ",Cashier_Settled_Date as [CashierDateTime]"
            X_Str = X_Str + ",Settle_DT "
            X_Str = X_Str + ",a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier_PID]"
            X_Str = X_Str + " ,Gross_Amount "
            X_Str = X_Str + " ,Discount_Amount "
            X_Str = X_Str + " ,(select sum(org_rate-rate) from  fi_giisftr_settled "
            X_Str = X_Str + " where loc_code=a.loc_code and ref_no =a.ref_no ) as [LineDiscountAmt]"
            X_Str = X_Str + " ,Net_Amount "
            X_Str = X_Str + " ,a.StationName"
            X_Str = X_Str + " ,a.UserID "
            X_Str = X_Str + " ,a.userName"
            X_Str = X_Str + " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"
            If M_MS_Access_Database Then
                X_Str = X_Str + ",DATEDIFF('n',ref_date,Settle_DT) as [BillHoldTimeInMinutes]"
            Else
                X_Str = X_Str + ",DATEDIFF(MINUTE,ref_date,Settle_DT) as [BillHoldTimeInMinutes]"

            End If
            X_Str = X_Str + " ,D_C_P_REF_NO as [Reference]"
            X_Str = X_Str + " ,(select cust_name from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as  [CustName]"
            X_Str = X_Str + " ,(select PH_NO from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [MobileNo]"
            X_Str = X_Str + " ,Bill_Note"
            X_Str = X_Str + " ,INV_Amount_WO_TAX as [BillAmtWOTax]"
            X_Str = X_Str + " ,TAX1_AMOUNT "
            X_Str = X_Str + " ,TAX2_AMOUNT"
            X_Str = X_Str + " ,INV_Amount_WT_TAX as [BillAmtWTTax]"
            X_Str = X_Str + " ,IXBEVO_REF_NO_SI_NO AS [BackOfficeInvNo]"
            X_Str = X_Str + " ,TRN AS [TaxRegistrationNo]"
            X_Str = X_Str + " ,(select Fname from FI_Caller_Master where CallerIDNumber= a.CustomerID) as [CustomerName]"
            X_Str = X_Str + " ,Disc_Remark_H as [DiscountReason]"
            ' loc_code comes from the line table, which equals the header's value because of the
            ' join condition.
            X_Str = X_Str + " ,b.loc_code"
            X_Str = X_Str + " INTO " + X2_Table
            X_Str = X_Str + " from FI_giishead_SETTLED a ,FI_giisftr_SETTLED b"
            X_Str = X_Str + " where a.ref_no = b.ref_no"
            X_Str = X_Str + " and a.loc_code = b.loc_code"

            X_Str = X_Str + " and  Ref_Date  >=#" & X_From & "#"
            X_Str = X_Str + " and  Ref_Date  <=#" & X_To & "#"

            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If

            Call ExecuteSQL_Current_Session(X_Str, X_Error)
            ' The column list and select list are again built in parallel and must stay aligned by
            ' position.
            X_Str = " insert into " + X2_Table + "("

            XX_INSERT_SELECT_REPORT = " select "

            X_Str = X_Str + " SrNo"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " 999 AS [SrNo]"
            X_Str = X_Str + ",REF_NO "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",a.REF_NO "
            X_Str = X_Str + ",REF_DATE  "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,REF_DATE  "
            X_Str = X_Str + ",item_desc"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",item_desc"
            X_Str = X_Str + ",qty"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",Qty"

            X_Str = X_Str + ",ItemPunchDateTime"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",FTR_REF_DATE as [ItemPunchDateTime]"
            X_Str = X_Str + ",EnteredRate"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",Rate as [EnteredRate]"
            X_Str = X_Str + ",RateWithoutTax"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",Rate_WOT as [RateWithoutTax]"
            If XX_TAX_Country = "INDIA" Then
                X_Str = X_Str + ",SGST"
                X_Str = X_Str + ",CGST"
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",TAX1_RAmt AS [SGST]"
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",TAX2_RAmt AS [CGST]"
            Else
                X_Str = X_Str + ",TAX1_RAmt"
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",TAX1_RAmt"
            End If
            X_Str = X_Str + ",RateWithTax"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",Rate_WTT as [RateWithTax]"
            X_Str = X_Str + ",TAXRateMethod"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",TAX_Price_Mode as [TAXRateMethod]"
            X_Str = X_Str + ",Cashier_PID"
            ' Unsettled rows get Cashier_PID 0 and, further down, a hold time of 0. Settle_DT and
            ' CashierDateTime are not listed, so they stay NULL for these rows.
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",0 as [Cashier_PID]"
            X_Str = X_Str + " ,Gross_Amount "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Gross_Amount "
            X_Str = X_Str + " ,Discount_Amount "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Discount_Amount "
            X_Str = X_Str + " ,LineDiscountAmt"
            ' For unsettled invoices, the line discount is summed from fi_giisftr, the table
            ' joined in this statement.
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",(select sum(org_rate-rate) from  fi_giisftr  where loc_code=a.loc_code and ref_no =a.ref_no ) as [LineDiscountAmt]"
            X_Str = X_Str + " ,Net_Amount "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Net_Amount "
            X_Str = X_Str + " ,StationName"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,a.StationName"
            X_Str = X_Str + " ,UserID"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,a.UserID"
            X_Str = X_Str + " ,userName"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,a.userName"
            X_Str = X_Str + " ,Mode"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"

            X_Str = X_Str + ",BillHoldTimeInMinutes"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",0 as [BillHoldTimeInMinutes]"

            X_Str = X_Str + " ,Reference"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",D_C_P_REF_NO as [Reference]"
            X_Str = X_Str + " ,CustName"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",(select cust_name from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [CustName]"
            X_Str = X_Str + " ,MobileNo"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",(select PH_NO from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [MobileNo]"
            X_Str = X_Str + " ,Bill_Note"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Bill_Note"
            X_Str = X_Str + " ,BillAmtWOTax"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",INV_Amount_WO_TAX as [BillAmtWOTax]"
            X_Str = X_Str + " ,TAX1_AMOUNT "
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,TAX1_AMOUNT "
            X_Str = X_Str + " ,TAX2_AMOUNT"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,TAX2_AMOUNT"
            X_Str = X_Str + " ,BillAmtWTTax"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",INV_Amount_WT_TAX as [BillAmtWTTax]"
            X_Str = X_Str + " ,BackOfficeInvNo"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",IXBEVO_REF_NO_SI_NO AS [BackOfficeInvNo]"
            X_Str = X_Str + " ,TaxRegistrationNo"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",TRN AS [TaxRegistrationNo]"
            X_Str = X_Str + " ,CustomerName"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",(select Fname from FI_Caller_Master where CallerIDNumber= a.CustomerID) as [CustomerName]"
            X_Str = X_Str + " ,DiscountReason"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",Disc_Remark_H as [DiscountReason] "
            X_Str = X_Str + " ,loc_code"
            XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",b.loc_code  "

            X_Str = X_Str + " ) "

            X_Str = X_Str + XX_INSERT_SELECT_REPORT
            X_Str = X_Str + " from FI_giishead a, FI_giisftr b"
            X_Str = X_Str + " WHERE a.ref_no = b.ref_no"
            X_Str = X_Str + " and a.loc_code = b.loc_code"

            X_Str = X_Str + " and  Ref_Date  >=#" & X_From & "#"
            X_Str = X_Str + " and  Ref_Date  <=#" & X_To & "#"

            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If

            Call ExecuteSQL_Current_Session(X_Str, X_Error)

            ' Zeroes bill amounts on zero-net bills. This runs before either output is read, so
            ' those bills contribute nothing to the summary sums.
            X_Str = "update " + X2_Table + " set BillAmtWOTax =0 ,BillAmtWTTax =0 where net_amount = 0"
            Call ExecuteSQL_Current_Session(X_Str, X_Error)

            If X_Summary_Yes = False Then
                X_Str = "  select "
                X_Str = X_Str + " REF_NO as [Invoice No]"
                X_Str = X_Str + " ,REF_DATE as [Invoice DateTime]"
                X_Str = X_Str + " ,Settle_Dt as [Settle DateTime]"
                X_Str = X_Str + ",item_desc"
                X_Str = X_Str + ",qty"
                X_Str = X_Str + ",ItemPunchDateTime"
                X_Str = X_Str + ",EnteredRate"
                X_Str = X_Str + ",RateWithoutTax"
                ' The line tax columns selected here must match the names chosen at staging time
                ' under the same XX_TAX_Country test.
                If XX_TAX_Country = "INDIA" Then
                    X_Str = X_Str + ",SGST"
                    X_Str = X_Str + ",CGST"
                    XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",TAX1_RAmt AS [SGST]"
                    XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",TAX2_RAmt AS [CGST]"
                Else
                    X_Str = X_Str + ",TAX1_RAmt"
                    XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,TAX1_AMOUNT"
                End If
                X_Str = X_Str + ",RateWithTax"
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,BillAmtWTTax"
                X_Str = X_Str + ",TAXRateMethod"
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + ",(select MODE_NAME from mode_master where mode_code=a.OrderType) "
                X_Str = X_Str + " ,Gross_Amount as [Gross Amount]"
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Gross_Amount "
                X_Str = X_Str + " ,Discount_Amount as [Discount Amount]"
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Discount_Amount "
                X_Str = X_Str + " ,LineDiscountAmt"
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,LineDiscountAmt"
                X_Str = X_Str + " ,Net_Amount as [Net Amount]"
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,Net_Amount as [Net Amount]"
                X_Str = X_Str + " ,UserName"
                XX_INSERT_SELECT_REPORT = XX_INSERT_SELECT_REPORT + " ,UserName"

                ' Same cashier lookup as the first report: one first_name per invoice number,
                ' regardless of location.
                X_Str = X_Str + ",(SELECT top 1  first_name  FROM FI_Payment_SETTLED x , FI_USERMAST y where x.Cashier_log_ID = y.User_ID and Invoice_ID=a.ref_no) as [CashierName]"
                X_Str = X_Str + " ,StationName"
                X_Str = X_Str + " ,Mode"
                X_Str = X_Str + " ,BillHoldTimeInMinutes"
                X_Str = X_Str + " ,Reference"
                X_Str = X_Str + " ,CustName"
                X_Str = X_Str + " ,MobileNo"
                X_Str = X_Str + " ,Bill_Note"
                X_Str = X_Str + " ,CashierDateTime "
                X_Str = X_Str + " ,BackOfficeInvNo"
                X_Str = X_Str + " ,BillAmtWOTax"
                ' The header tax columns follow M_Company_Country_TAG, while the line tax columns
                ' above follow XX_TAX_Country.
                If M_Company_Country_TAG = "INDIA" Then
                    X_Str = X_Str + " ,TAX1_AMOUNT as [SGST]"
                    X_Str = X_Str + " ,TAX2_AMOUNT as [CGST]"
                Else
                    X_Str = X_Str + " ,TAX1_AMOUNT"
                End If
                X_Str = X_Str + " ,BillAmtWTTax"
                X_Str = X_Str + " ,TaxRegistrationNo"
                X_Str = X_Str + " ,CustomerName"
                X_Str = X_Str + " ,DiscountReason"
                X_Str = X_Str + " ,UserID"
                ' Rows come back one per invoice line, ordered by REF_NO. Header columns repeat on
                ' every line.
                X_Str = X_Str + " ,loc_code"
                X_Str = X_Str + " from " + X2_Table + " a"
                X_Str = X_Str + " order by SrNo,REF_NO"
                X_DataSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            Else

                ' Per-mode totals only; unlike the first report, no Total line is appended.
                X_Str = "select mode "
                X_Str = X_Str + ",sum(BillAmtWOTax) as [TotalAmtWOTAX]"
                If M_Company_Country_TAG = "INDIA" Then
                    X_Str = X_Str + ",sum(TAX1_AMOUNT) as [TotalAmtSGST]"
                    X_Str = X_Str + ",sum(TAX2_AMOUNT) as [TotalAmtCGST]"
                Else
                    X_Str = X_Str + ",sum(TAX1_AMOUNT) as [TotalTAXAmt]"
                End If
                X_Str = X_Str + ",sum(BillAmtWTTax)  as [TotalAmtWTTAX] "
                ' DISTINCT collapses the repeated header values to one row per invoice before
                ' summing, so each bill counts once. For example, a three-line invoice with
                ' BillAmtWTTax 118 adds 118 rather than 354.
                X_Str = X_Str + " from (select distinct mode, ref_no, loc_code, BillAmtWOTax, TAX1_AMOUNT, TAX2_AMOUNT, BillAmtWTTax from " + X2_Table
                X_Str = X_Str + " WHERE MODE <> '') t"
                X_Str = X_Str + " group by mode"
                X_DataSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

            End If
            ' The staging table is dropped on both output paths before CloseTrans.
            X_Str = "drop table " + X2_Table
            Call ExecuteSQL_Current_Session(X_Str, X_Error)

            Call CloseTrans(X_Result_Str)
            Return X_DataSet
        Else
            Return Nothing
        End If


    End Function
End Class
