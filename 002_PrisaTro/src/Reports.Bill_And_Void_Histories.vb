' Builds the reports on discounted bills, KOT prints, cashier-versus-settle dates, cash drawer
' openings, bill reprints, killed cashier logins and voided or deleted items. Each report
' concatenates a SQL statement into the shared X_Str, runs it and returns a DataSet. Dates are
' written between # delimiters, as Access expects, and every # becomes a single quote when
' M_MS_Sql_Database is set. Most reports read settled bills from the _SETTLED tables, and some
' also add still-open bills from the plain tables tagged Un-Settled. Methods that call BeginTrans
' return Nothing when it fails and call CloseTrans before returning.
Imports PrisaTro.PrisaTro_General_Variables

Partial Public Class Reports

#Region "Sales report"

    ''' <summary>
    ''' Returns discounted bills: one row per bill when X_Report_Type is "Without Items", otherwise
    ''' one row per item line whose Org_Rate differs from Rate. X_Filt_Cashier_Date_OR_Settled_Date
    ''' picks the date column. "Cashier Date" uses Cashier_Settled_Date, "Sale Date" uses ref_date
    ''' and also pulls in unsettled bills, and any other value uses Settle_DT. X_From and X_To are
    ''' pasted into the SQL as text, so they must be in a date form the database accepts; both
    ''' bounds are inclusive.
    ''' </summary>
    Public Function Sale_Bill_Statement_Discounted_Bill(ByVal X_From As String, ByVal X_To As String,
                                          ByRef X_Result_Str As String, ByVal X_Report_Type As String,
                                          ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, ByVal X_Loc_Code_String As String,
                                          ByVal x_Bill_After_Discount_Only As Boolean, ByVal X_Cash_Only As Boolean) As DataSet
        Dim DS_res As DataSet = New DataSet
        Dim X_Local_Str As String = ""
        Dim X_Tmp_Table_to As String = M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "")
        ' The "Te" name is the table the bill rows are staged in by SELECT INTO and later dropped;
        ' it is built from M_User_Name.
        Dim X_Tmp_Table_from As String = M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "Te")

        Dim X_New_Line As String = "============="
        ' When BeginTrans fails the method returns Nothing, so callers must test for Nothing
        ' before using the result.
        If Not BeginTrans(X_Result_Str) Then Return Nothing

        If X_Report_Type = "Without Items" Then
            ' SrNo is the constant 999 for every bill row, and the final read orders by SrNo then
            ' REF_NO, so in practice the rows come out in invoice-number order.
            X_Str = "  select 999 AS [SrNo]"
            X_Str += " ,REF_NO "
            X_Str += " ,REF_DATE "
            X_Str += ",Cashier_Settled_Date as [Settle_Dt]"
            X_Str += ",a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier_PID]"
            X_Str += " ,Gross_Amount "
            X_Str += " ,Discount_Amount "
            X_Str += " ,Net_Amount "
            X_Str += " ,StationName"
            X_Str += " ,userName"
            X_Str += " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"
            X_Str += " ,D_C_P_REF_NO as [Reference]"
            X_Str += " ,(select cust_name from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [CustName]"
            X_Str += " ,Bill_Note"
            X_Str += ",Disc_Remark_H as [DiscountRemark]"
            ' The padding makes this literal 11 characters long, wider than 'Un-Settled'. The
            ' column that SELECT INTO creates from it can therefore hold the Un-Settled rows
            ' inserted later.
            X_Str += ",'Settled    ' as [Status]"
            ' Cash_Amount sums payments with Payment_Code 1, and Non_Cash_Amount sums all other
            ' codes. A bill with no matching payment rows gets NULL rather than 0. Example:
            ' payments of 30 under code 1 and 20 under code 4 give 30 and 20.
            X_Str += ",(select sum(BC_AmountPaid) from fi_payment_settled where invoice_id=a.ref_no and Payment_Code=1 ) as [Cash_Amount]"
            X_Str += ",(select sum(BC_AmountPaid) from fi_payment_settled where invoice_id=a.ref_no and Payment_Code <>1 ) as [Non_Cash_Amount]"
            X_Str += ",a.loc_code as [Location]"
            ' SELECT INTO creates the table from this column list. The Sale Date insert below
            ' names no columns, so it must match these columns position for position.
            X_Str += " INTO " + X_Tmp_Table_from
            X_Str += " from FI_giishead_SETTLED a "
            ' Three-way choice of the date column. Any value other than the two named strings
            ' falls through to Settle_DT.
            If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                X_Str += " WHERE  Cashier_Settled_Date  >=#" & X_From & "#"
                X_Str += " and Cashier_Settled_Date  <=#" & X_To & "#"
            ElseIf X_Filt_Cashier_Date_OR_Settled_Date = "Sale Date" Then
                X_Str += " WHERE  ref_date  >=#" & X_From & "#"
                X_Str += " and ref_date  <=#" & X_To & "#"

            Else
                X_Str += " WHERE  Settle_DT  >=#" & X_From & "#"
                X_Str += " and Settle_DT  <=#" & X_To & "#"
            End If

            ' Using <> 0 keeps both positive and negative discount amounts.
            X_Str += " and Discount_Amount <> 0 "
            ' X_Loc_Code_String is inserted verbatim inside IN ( ), so it must already be valid
            ' list content such as quoted codes separated by commas. A blank or all-space value
            ' means every location.
            If X_Loc_Code_String.Trim <> "" Then
                X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            If x_Bill_After_Discount_Only Then
                ' The LIKE match keeps a bill whose header discount remark contains AFTER BILL
                ' PRINT anywhere in its text.
                X_Str += " and Disc_Remark_H like '%AFTER BILL PRINT%'"
            End If
            If X_Cash_Only Then
                ' A bill passes if at least one of its payments uses a code whose payment method
                ' master row has type 'Cash', even when other payments on it are non-cash.
                X_Str += " and ref_no in (select Invoice_ID from fi_payment_settled where Invoice_ID=a.ref_no and Payment_Code in (select code from fi_payment_method_master where type='Cash') )"
            End If
            X_Str += " Order By REF_NO asc "
            ' The Replace changes every # in the statement, not only the date delimiters.
            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If

            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' For Sale Date only, open bills still in FI_giishead are appended with Status
            ' Un-Settled, a NULL settle date, Cashier_PID 0 and zero cash amounts. Such bills have
            ' no settlement rows to draw these values from.
            If X_Filt_Cashier_Date_OR_Settled_Date = "Sale Date" Then
                X_Str = " insert into " + X_Tmp_Table_from + "  select 999 AS [SrNo]"
                X_Str += " ,REF_NO "
                X_Str += " ,REF_DATE "
                X_Str += ",Null as [Settle_Dt]"
                X_Str += ",0 as [Cashier_PID]"
                X_Str += " ,Gross_Amount "
                X_Str += " ,Discount_Amount "
                X_Str += " ,Net_Amount "
                X_Str += " ,StationName"
                X_Str += " ,userName"
                X_Str += " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"
                X_Str += " ,D_C_P_REF_NO as [Reference]"
                X_Str += " ,(select cust_name from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [CustName]"
                X_Str += " ,Bill_Note"
                X_Str += ",Disc_Remark_H as [DiscountRemark]"
                X_Str += ",'Un-Settled' as [Status]"
                X_Str += ",0 as [Cash_Amount]"
                X_Str += ",0 as [Non_Cash_Amount]"
                X_Str += ",a.loc_code as [Location]"
                X_Str += " from FI_giishead a "
                X_Str += " WHERE  ref_date  >=#" & X_From & "#"
                X_Str += " and ref_date  <=#" & X_To & "#"
                X_Str += " and Discount_Amount <> 0 "
                If X_Loc_Code_String.Trim <> "" Then
                    X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                End If
                If x_Bill_After_Discount_Only Then
                    X_Str += " and Disc_Remark_H like '%AFTER BILL PRINT%'"
                End If
                If X_Cash_Only Then
                    X_Str += " and ref_no in (select Invoice_ID from fi_payment_settled where Invoice_ID=a.ref_no and Payment_Code in (select code from fi_payment_method_master where type='Cash') )"
                End If
                X_Str += " Order By REF_NO asc "
                If M_MS_Sql_Database Then
                    X_Str = X_Str.Replace("#", "'")
                End If

                ExecuteSQL_Current_Session(X_Str, X_Error)

            End If

            ' The final read renames columns for display. Because every row has SrNo 999, settled
            ' and unsettled bills are interleaved by invoice number.
            X_Str = "  select "
            X_Str += " REF_NO as [Invoice No]"
            X_Str += " ,REF_DATE as [Invoice DateTime]"
            X_Str += " ,Settle_Dt as [Settle DateTime]"
            X_Str += " ,Gross_Amount as [Gross Amount]"
            X_Str += " ,Discount_Amount as [Discount Amount]"
            X_Str += " ,Net_Amount as [Net Amount]"
            X_Str += " ,DiscountRemark"
            X_Str += " ,Cashier_PID"
            X_Str += " ,StationName"
            X_Str += " ,userName"
            X_Str += " ,Mode"
            X_Str += " ,Reference"
            X_Str += " ,CustName"
            X_Str += " ,Bill_Note"
            X_Str += " ,Status"
            X_Str += ",Cash_Amount"
            X_Str += ",Non_Cash_Amount"
            X_Str += " ,Location"
            X_Str += " from " + X_Tmp_Table_from
            X_Str += " order by SrNo,REF_NO"
            DS_res = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

            ' The table is dropped only after the DataSet has been filled, because the staged rows
            ' exist nowhere else.
            X_Str = "drop table " + X_Tmp_Table_from
            ExecuteSQL_Current_Session(X_Str, X_Error)

        Else
            ' The item branch needs no temp table. It joins settled heads to settled lines on both
            ' ref_no and loc_code, so a bill number at one location never picks up lines from
            ' another location.
            X_Str = "select "
            X_Str += " a.REF_NO "
            X_Str += " ,REF_DATE "
            X_Str += " ,item_desc as [ItemName]"
            X_Str += " ,Qty"
            X_Str += " ,Rate as [RateAfterDiscount]"
            X_Str += " ,Org_Rate as [OriginalRate]"
            X_Str += " ,Disc_Remark_H as [DiscountRemark]"
            X_Str += " ,Cashier_Settled_Date as [Settle_Dt]"
            X_Str += " ,a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier_PID]"
            X_Str += " ,Gross_Amount "
            X_Str += " ,Discount_Amount "
            X_Str += " ,Net_Amount "
            X_Str += " ,b.StationName"
            X_Str += " ,b.userName"
            X_Str += " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"
            X_Str += " ,D_C_P_REF_NO as [Reference]"
            X_Str += " ,(select cust_name from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [CustName]"
            X_Str += " ,Bill_Note"
            X_Str += ",(select sum(BC_AmountPaid) from fi_payment_settled where invoice_id=a.ref_no and Payment_Code=1 ) as [Cash_Amount]"
            X_Str += ",(select sum(BC_AmountPaid) from fi_payment_settled where invoice_id=a.ref_no and Payment_Code <>1 ) as [Non_Cash_Amount]"
            X_Str += ",a.loc_code as [Location]"
            X_Str += " from FI_giishead_SETTLED a, "
            X_Str += " FI_giisftr_SETTLED b "
            X_Str += " WHERE a.ref_no = b.ref_no "
            X_Str += " and a.loc_code = b.loc_code "
            If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                X_Str += " and  Cashier_Settled_Date  >=#" & X_From & "#"
                X_Str += " and Cashier_Settled_Date  <=#" & X_To & "#"
            ElseIf X_Filt_Cashier_Date_OR_Settled_Date = "Sale Date" Then
                X_Str += " and  ref_date  >=#" & X_From & "#"
                X_Str += " and ref_date  <=#" & X_To & "#"

            Else
                X_Str += " and  Settle_DT  >=#" & X_From & "#"
                X_Str += " and Settle_DT  <=#" & X_To & "#"

            End If

            ' Keeps only lines sold at a rate other than the original: Org_Rate 10 with Rate 8 is
            ' kept, while 10 with 10 is not.
            X_Str += " and Org_Rate <> Rate"

            If X_Loc_Code_String.Trim <> "" Then
                X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            If x_Bill_After_Discount_Only Then
                X_Str += " and Disc_Remark_H like '%AFTER BILL PRINT%'"
            End If
            If X_Cash_Only Then
                X_Str += " and a.ref_no in (select Invoice_ID from fi_payment_settled where Invoice_ID=a.ref_no and Payment_Code in (select code from fi_payment_method_master where type='Cash') )"
            End If


            ' For Sale Date, unsettled bills are added through UNION ALL with the same columns and
            ' zero cash amounts. The trailing ORDER BY then sorts the whole union by bill number;
            ' other filters add no ORDER BY.
            If X_Filt_Cashier_Date_OR_Settled_Date = "Sale Date" Then
                X_Str += " union all select "
                X_Str += " a.REF_NO "
                X_Str += " ,REF_DATE "
                X_Str += " ,item_desc as [ItemName]"
                X_Str += " ,Qty"
                X_Str += " ,Rate as [RateAfterDiscount]"
                X_Str += " ,Org_Rate as [OriginalRate]"
                X_Str += " ,Disc_Remark_H as [DiscountRemark]"
                X_Str += " ,Cashier_Settled_Date as [Settle_Dt]"
                X_Str += " ,a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier_PID]"
                X_Str += " ,Gross_Amount "
                X_Str += " ,Discount_Amount "
                X_Str += " ,Net_Amount "
                X_Str += " ,b.StationName"
                X_Str += " ,b.userName"
                X_Str += " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"
                X_Str += " ,D_C_P_REF_NO as [Reference]"
                X_Str += " ,(select cust_name from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [CustName]"
                X_Str += " ,Bill_Note"
                X_Str += ",0 as [Cash_Amount]"
                X_Str += ",0 as [Non_Cash_Amount]"
                X_Str += ",a.loc_code as [Location]"
                X_Str += " from FI_giishead a, "
                X_Str += " FI_giisftr b "
                X_Str += " WHERE a.ref_no = b.ref_no "
                X_Str += " and a.loc_code = b.loc_code "
                X_Str += " and  ref_date  >=#" & X_From & "#"
                X_Str += " and ref_date  <=#" & X_To & "#"

                X_Str += " and Org_Rate <> Rate"

                If X_Loc_Code_String.Trim <> "" Then
                    X_Str += " and a.loc_code in (" & X_Loc_Code_String & ")"
                End If
                If x_Bill_After_Discount_Only Then
                    X_Str += " and Disc_Remark_H like '%AFTER BILL PRINT%'"
                End If
                If X_Cash_Only Then
                    X_Str += " and a.ref_no in (select Invoice_ID from fi_payment_settled where Invoice_ID=a.ref_no and Payment_Code in (select code from fi_payment_method_master where type='Cash') )"
                End If

                X_Str += " Order By a.REF_NO asc "
            End If
            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If
            DS_res = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        End If

        ' CloseTrans ends the work that BeginTrans started, and both branches reach it before the
        ' result is returned.
        CloseTrans(X_Result_Str)
        Return DS_res

    End Function

#End Region

#Region "KOT_Printing_Records"
    ''' <summary>
    ''' Lists KOT print records whose DATE_AND_TIME lies within the range, both ends inclusive,
    ''' optionally limited to the listed locations. The query is run inside the
    ''' BeginTrans/CloseTrans pair.
    ''' </summary>
    Public Function KOT_Printing_Records(ByVal X_From As String, ByVal X_To As String,
                                         ByVal X_Loc_Code_String As String, ByRef X_Result_Str As String) As DataSet
        Dim DS_res As DataSet = New DataSet
        Dim X_Local_Str As String = ""
        Dim X_Tmp_Table_to As String = M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "")
        Dim X_Tmp_Table_from As String = M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "Te")

        Dim X_New_Line As String = "============="
        If Not BeginTrans(X_Result_Str) Then Return Nothing

        X_Str = "select KOT_NO as [KOTNO]"
        X_Str += ",BILL_NO AS [BILLNO]"
        X_Str += ",PRINTER_NAME AS [PrinterName]"
        X_Str += ",COMP_NAME as [ComputerName]"
        X_Str += ",USER_NAME as [UserName]"
        X_Str += ",DATE_AND_TIME  as [DateAndTime] "
        X_Str += ",loc_code"
        X_Str += " from KOT_PUNCH_RECORDS"
        X_Str += " where DATE_AND_TIME >=#" & X_From & "#"
        X_Str += " AND DATE_AND_TIME <=#" & X_To & "#"

        If X_Loc_Code_String.Trim <> "" Then
            X_Str += " AND loc_code in (" & X_Loc_Code_String & ")"
        End If

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        DS_res = GetDataSet(X_Str, X_Error, "", True)

        CloseTrans(X_Result_Str)
        Return DS_res
    End Function

#End Region

#Region "DateDifference_Cashier Date and Settle DT"
    ''' <summary>
    ''' Finds settled bills with REF_DATE in the range whose Settle_DT and Cashier_Settled_Date fall
    ''' on different calendar days.
    ''' </summary>
    Public Function Cashier_And_Settled_Different_Date(ByVal X_From As String, ByVal X_To As String,
                                          ByVal X_Loc_Code As String, ByRef X_Result_Str As String) As DataSet
        Dim DS_res As DataSet = New DataSet
        Dim X_Local_Str As String = ""
        Dim X_Tmp_Table_to As String = M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "")
        Dim X_Tmp_Table_from As String = M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "Te")

        Dim X_New_Line As String = "============="
        If Not BeginTrans(X_Result_Str) Then Return Nothing
        X_Str = "select "
        X_Str += " REF_NO"
        X_Str += ",REF_DATE"
        X_Str += ",Settle_DT"
        X_Str += ",Cashier_Settled_Date"
        X_Str += ",Discount_Amount"
        X_Str += ",TOTAL_VALUE"
        X_Str += ",USER_NAME"
        X_Str += ",StationID"
        X_Str += ",StationName"
        X_Str += ",userID"
        X_Str += ",userName"
        X_Str += ",PAX"
        X_Str += ",D_C_P_REF_NO"
        X_Str += ",D_C_P_MODE"
        X_Str += ",LOC_CODE"
        X_Str += ",Gross_Amount"
        X_Str += ",Net_Amount"
        X_Str += ",Driver_Name"
        X_Str += ",Bill_Note"
        X_Str += ",Table_Grp_cd"
        X_Str += ",Record_ID_FI_Cashier_IN_OUT_Log"
        X_Str += " from "
        X_Str += " FI_GIISHEAD_SETTLED "

        ' Both dates are turned into day-only text before comparing, so a time difference within
        ' one day is ignored. Access uses FORMAT with dd-MMM-yyyy and SQL Server uses CONVERT
        ' style 106. Example: settled at 23:50 with a cashier date of 00:10 the next day gives two
        ' different day texts, so the bill is listed.
        If M_MS_Access_Database Then
            X_Str += " WHERE FORMAT(Settle_DT,'dd-MMM-yyyy') <>   FORMAT(Cashier_Settled_Date,'dd-MMM-yyyy')"
        Else
            X_Str += " WHERE convert(varchar(15),Settle_DT,106) <>  convert(varchar(15),Cashier_Settled_Date,106)"

        End If
        X_Str += " and REF_DATE >=#" & X_From & "#"
        X_Str += " and REF_DATE <=#" & X_To & "#"

        ' A blank location string adds no filter; any other value is pasted verbatim into the IN
        ' list.
        If Not X_Loc_Code.Trim = "" Then
            X_Str += " and loc_code in (" + X_Loc_Code + ")"
        End If
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        DS_res = GetDataSet(X_Str, X_Error, "", True)

        CloseTrans(X_Result_Str)
        Return DS_res

    End Function
#End Region

#Region "Cash Drawer Open Report"

    ''' <summary>
    ''' Lists cash drawer openings by computer and user within the range and the chosen locations.
    ''' Unlike the reports above it opens no transaction and returns the DataSet from GetDataSet as
    ''' it is.
    ''' </summary>
    Public Function Cash_Drawer_History(ByVal X_From As String, ByVal X_To As String,
                                        ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Int64,
                                        ByRef X_Result_Str As String, ByVal x_loc_Code_String As String) As DataSet
        Dim DS_res As DataSet = New DataSet

        X_Str = "select COMP_NAME as [ComputerName],USER_NAME as [UserName]"
        X_Str += ",DATE_AND_TIME as [DateTime] "
        X_Str += ",loc_code"
        X_Str += " from CASH_DRAWER_OPEN_HISOTRY"
        X_Str += " where DATE_AND_TIME >=#" & X_From & "#"
        X_Str += " and   DATE_AND_TIME <=#" & X_To & "#"
        If Not x_loc_Code_String.Trim = "" Then
            X_Str += " and loc_code in (" + x_loc_Code_String + ")"
        End If
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If


        DS_res = GetDataSet(X_Str, X_Error, "", True)

        Return DS_res

    End Function

#End Region

#Region "Reprint_Settled_Bill_History"
    ''' <summary>
    ''' Lists receipt reprints, with bill number and printer, from RECEIPT_REPRINT_RECORDS. It
    ''' filters on DATE_AND_TIME and locations the same way as the cash drawer report.
    ''' </summary>
    Public Function Reprint_Settled_Bill_History(ByVal X_From As String, ByVal X_To As String,
          ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Int64,
          ByRef X_Result_Str As String, ByVal X_Selected_Locations As String) As DataSet
        Dim DS_res As DataSet = New DataSet

        X_Str = "select COMP_NAME as [ComputerName]"
        X_Str += ",USER_NAME as [UserName]"
        X_Str += ",DATE_AND_TIME as [DateTime] "
        X_Str += ",BILL_NO as [BillNo]"
        X_Str += ",PRINTER_NAME as [PrinterName]"
        X_Str += ",loc_code"
        X_Str += " from RECEIPT_REPRINT_RECORDS"
        X_Str += " where DATE_AND_TIME >=#" & X_From & "#"
        X_Str += " And   DATE_AND_TIME <=#" & X_To & "#"
        If Not X_Selected_Locations.Trim = "" Then
            X_Str += " and loc_code in (" + X_Selected_Locations + ")"
        End If


        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        DS_res = GetDataSet(X_Str, X_Error, "", True)

        Return DS_res
    End Function

#End Region

#Region "Kill Cashier LogIN History "

    ''' <summary>
    ''' Lists forced cashier logouts, showing the cashier's own user and station beside the user and
    ''' station that killed the login. It filters on Kill_DateTime and locations.
    ''' </summary>
    Public Function Kill_Cashier_LogIN_History(ByVal X_From As String, ByVal X_To As String,
          ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Int64,
          ByRef X_Result_Str As String, ByVal X_Selected_Locations As String) As DataSet
        Dim DS_res As DataSet = New DataSet

        X_Str = "SELECT "
        X_Str += " User_Name as [Cashier User Name]"
        X_Str += ",Station_Name as [Cashier Station Name]"
        X_Str += ",Kill_By_Station_Name as [Kill by Station Name]"
        X_Str += ",Kill_By_User_Name as [Kill by User Name]"
        X_Str += ",User_ID as [UserID]"
        X_Str += ",StationID "
        X_Str += ",Kill_By_User_ID as [Kill by User ID]"
        X_Str += ",Kill_By_Station_ID as [Kill by Station ID]"
        X_Str += ",Kill_DateTime as [Kill DateAndTime]"
        X_Str += ",Record_ID as [Process ID]"
        X_Str += ",LOC_CODE"
        X_Str += " from FI_Kill_Cashier_Login_History"
        X_Str += " where Kill_DateTime >=#" & X_From & "#"
        X_Str += " and   Kill_DateTime <=#" & X_To & "#"
        If Not X_Selected_Locations.Trim = "" Then
            X_Str += " and loc_code in (" + X_Selected_Locations + ")"
        End If
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        DS_res = GetDataSet(X_Str, X_Error, "", True)

        Return DS_res

    End Function

#End Region

#Region "Deleted or Void or Cancel Items Before Receipt Save"

    ''' <summary>
    ''' Reports items removed from an order before the receipt was saved, either as detail rows or,
    ''' when X_Summary is set, as one total row per location. A positive X_Station_ID limits the
    ''' report to that station; zero or a negative value means all stations.
    ''' </summary>
    Public Function Deleted_Void_Cancel_Items_FB_Save(ByVal X_From As String, ByVal X_To As String,
                                           ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Int64,
                                           ByVal X_Station_ID As Int16, ByVal X_Summary As Boolean,
                                           ByRef X_Result_Str As String, ByVal x_Loc_Code_String As String) As DataSet
        Dim DS_res As DataSet

        ' A positive cashier log record ID replaces X_From and X_To with the whole day of that
        ' shift's Cashier_IN_Datetime. For example, a login at 18:30 on day D gives D at midnight
        ' through D 23:59. If the lookup reports an error or finds no row, the passed range stays.
        If X_Record_ID_FI_Cashier_IN_OUT_Log > 0 Then
            Dim DS_Five As DataSet = New DataSet
            X_Str = "select Cashier_IN_Datetime from FI_Cashier_IN_OUT_Log where Record_ID=" & X_Record_ID_FI_Cashier_IN_OUT_Log
            DS_Five = GetDataSet(X_Str, X_Error, "", True)
            If X_Error.Trim = "" Then
                If DS_Five.Tables(0).Rows.Count > 0 Then
                    X_From = Format(DS_Five.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy")
                    X_To = Format(DS_Five.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy") & " 23:59"
                End If
            End If
        End If
        DS_res = New DataSet

        If Not X_Summary Then
            ' Detail rows come newest first because of the ORDER BY Punch_DT desc at the end.
            X_Str = "SELECT ITEM_DESC as [ItemName],QTY"
            X_Str += ",RATE,USER_NAME as [UserName]"
            X_Str += ",Punch_DT AS [PunchDateTime]"
            X_Str += ",Station_Name as [StationName]"
            X_Str += ",Button_Pressed as [PressedButton]"
            X_Str += ",LOC_CODE as [Location]"
            X_Str += ",ComputerName"
            X_Str += ",ComputerIP"
            X_Str += ",MAC_ADDRESS"
            X_Str += ",USER_ID"
            X_Str += ",Station_ID"
            X_Str += " FROM FI_DELETED_ITEM_BF_SAVE"
            X_Str += " where Punch_DT >=#" & X_From & "#"
            X_Str += " and   Punch_DT <=#" & X_To & "#"
            If X_Station_ID > 0 Then
                X_Str += " and Station_ID = " & X_Station_ID
            End If
            If Not x_Loc_Code_String.Trim = "" Then
                X_Str += " and loc_code in (" + x_Loc_Code_String + ")"
            End If
            X_Str += " ORDER BY Punch_DT desc"
        Else
            ' Summary value is the sum of Rate*Qty per location. Lines of 2 at 5 and 1 at 3 give
            ' TotAmt 13 and TotQty 3.
            X_Str = "SELECT loc_code,sum(RATE*QTY) AS [TotAmt],sum(QTY) as [TotQty]"
            X_Str += " FROM FI_DELETED_ITEM_BF_SAVE"
            X_Str += " where Punch_DT >=#" & X_From & "#"
            X_Str += " and   Punch_DT <=#" & X_To & "#"
            If X_Station_ID > 0 Then
                X_Str += " and Station_ID = " & X_Station_ID
            End If
            If Not x_Loc_Code_String.Trim = "" Then
                X_Str += " and loc_code in (" + x_Loc_Code_String + ")"
            End If
            X_Str += " group by loc_code"


        End If

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        DS_res = GetDataSet(X_Str, X_Error, "", True)
        ' A non-empty X_Error after the query makes the method return Nothing instead of a
        ' DataSet.
        If Not X_Error.Trim = "" Then
            DS_res = Nothing
        End If

        Return DS_res
    End Function
#End Region
#Region "Void_Cancel Items"
    ''' <summary>
    ''' Lists voided lines, meaning lines with negative Qty and non-zero Rate, from both settled and
    ''' unsettled bills, each tagged with its Status.
    ''' </summary>
    Public Function Void_Cancel_Items(ByVal X_From As String, ByVal X_To As String,
                                           ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Int64,
                                           ByVal X_Station_ID As Int16,
                                           ByRef X_Result_Str As String, ByVal X_Selected_Locations As String) As DataSet
        ' InStr returns 0 when "23:59" is absent, so a bare date in X_To is stretched to the last
        ' minute of that day. A value that already contains 23:59 is left alone.
        If InStr(X_To.Trim, "23:59") = 0 Then
            X_To = X_To.Trim & " 23:59"
        End If
        Dim DS_res As DataSet

        ' Same override as in the deleted-items report: a positive log ID swaps the range for the
        ' day of that shift's login.
        If X_Record_ID_FI_Cashier_IN_OUT_Log > 0 Then
            Dim DS_Five As DataSet = New DataSet
            X_Str = "select Cashier_IN_Datetime from FI_Cashier_IN_OUT_Log where Record_ID=" & X_Record_ID_FI_Cashier_IN_OUT_Log
            DS_Five = GetDataSet(X_Str, X_Error, "", True)
            If X_Error.Trim = "" Then
                If DS_Five.Tables(0).Rows.Count > 0 Then
                    X_From = Format(DS_Five.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy")
                    X_To = Format(DS_Five.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy") & " 23:59"
                End If
            End If
        End If
        DS_res = New DataSet

        X_Str = "select "
        ' Access has TRIM while SQL Server needs RTRIM(LTRIM()), hence two spellings of the same
        ' trimmed columns.
        If M_MS_Access_Database Then
            X_Str += " trim(UserName) as [ByUser]"
            X_Str += ",trim(item_desc) as [ItemName]"
        Else
            X_Str += " rtrim(ltrim(UserName)) as [ByUser]"
            X_Str += ",rtrim(ltrim(item_desc)) as [ItemName]"
        End If

        X_Str += ",Qty"
        X_Str += ",Rate"
        ' With a negative quantity the void amount is negative: -2 at a rate of 5 gives -10.
        X_Str += ",(Qty*Rate) as [Void Amount]"
        X_Str += ",FTR_REF_DATE as [Void DateTime]"
        X_Str += ",Item_Return_Remark"
        X_Str += ",StationName"
        X_Str += ",ITEM_CD"
        X_Str += ",itemid"
        X_Str += ",Ref_No"
        X_Str += ",loc_code"
        X_Str += ",'Settled' as [Status]"
        X_Str += ",kotno"
        X_Str += " from fi_giisftr_settled "
        X_Str += " where qty < 0 "
        X_Str += " and Rate <> 0"
        X_Str += " and FTR_REF_DATE >=#" & X_From & "#"
        X_Str += " and FTR_REF_DATE <=#" & X_To & "#"
        If Not X_Selected_Locations.Trim = "" Then
            X_Str += " and loc_code in (" + X_Selected_Locations + ")"
        End If

        ' UNION rather than UNION ALL drops rows that are identical in every column, both within
        ' and across the two parts.
        X_Str += " union  "
        X_Str += " select "
        If M_MS_Access_Database Then
            X_Str += " trim(UserName) as [ByUser]"
            X_Str += ",trim(item_desc) as [ItemName]"
        Else
            X_Str += " rtrim(ltrim(UserName)) as [ByUser]"
            X_Str += ",rtrim(ltrim(item_desc)) as [ItemName]"
        End If

        X_Str += ",Qty"
        X_Str += ",Rate"
        X_Str += ",(Qty*Rate) as [Void Amount]"
        X_Str += ",FTR_REF_DATE as [Void DateTime]"
        X_Str += ",Item_Return_Remark"
        X_Str += ",StationName"
        X_Str += ",ITEM_CD"
        X_Str += ",itemid"
        X_Str += ",Ref_No"
        X_Str += ",loc_code"
        X_Str += ",'Un-Settled' as [Status]"
        X_Str += ",kotno"
        X_Str += " from fi_giisftr "
        X_Str += " where qty < 0 "
        X_Str += " and Rate <> 0"
        X_Str += " and FTR_REF_DATE >=#" & X_From & "#"
        X_Str += " and FTR_REF_DATE <=#" & X_To & "#"
        ' An unsettled line is skipped when its ref_no appears in fi_giisftr_settled within the
        ' same range. A bill found in both tables is therefore listed only as Settled.
        X_Str += " and ref_no not in ("
        X_Str += " select ref_no from fi_giisftr_settled "
        X_Str += " where FTR_REF_DATE >=#" & X_From & "#"
        X_Str += " and   FTR_REF_DATE <=#" & X_To & "#"
        X_Str += ")"
        If Not X_Selected_Locations.Trim = "" Then
            X_Str += " and loc_code in (" + X_Selected_Locations + ")"
        End If

        ' The ORDER BY applies to the whole union, sorting by void time and then by the trimmed
        ' user alias.
        X_Str += " ORDER BY FTR_REF_DATE,[ByUser] "
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        DS_res = GetDataSet(X_Str, X_Error, "", True)
        ' On a query error the method returns Nothing rather than a partly filled DataSet.
        If Not X_Error.Trim = "" Then
            DS_res = Nothing
        End If

        Return DS_res
    End Function

#End Region

End Class
