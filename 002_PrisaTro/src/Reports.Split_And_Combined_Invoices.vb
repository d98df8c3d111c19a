' Builds report datasets for settled sales and for invoice events. The item-wise sales export
' opens a transaction and copies settled invoice lines into a per-user work table with SELECT
' INTO. It then fills in the discount columns with UPDATE statements, reads the table back and
' drops it. A second method joins reopen events into one text line. Four listings return split,
' combine, combine-item and table-change events for a date range. Every query wraps its date
' literals in '#'. Each '#' becomes a single quote when M_MS_Sql_Database is True, so one
' statement text serves both database kinds.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Partial Public Class Reports


    ''' <summary>
    ''' Returns one row per settled invoice line for export. It returns Nothing without running any
    ''' query if the transaction cannot be started. X_Str and X_Error are not declared here, so the
    ''' class holds them and other methods reuse them. Errors from the individual statements go into
    ''' X_Error, and this method never reads it.
    ''' </summary>
    Public Function Sale_Summary_Item_Wise_To_Export_Tally(ByVal X_From As String, ByVal X_To As String, ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, ByRef X_Result_Str As String) As DataSet
        Dim X_Data_Set As New DataSet
        Dim X_Sale_Temp As String = ""
        Dim X_Temp_File_Name As String
        Dim X_Temp_File_Name_Te As String
        Dim X_Temp_Line As String = ""

        X_Temp_File_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        ' The name with the "Te" suffix is the table that the SELECT INTO creates, that the
        ' updates and ALTERs change, and that is dropped once it has been read.
        X_Temp_File_Name_Te = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        X_Temp_Line = "============="

        ' The transaction stays open across the whole sequence. Every later statement goes through
        ' the _Current_Session helpers, and CloseTrans runs only after the table has been read and
        ' dropped.
        If BeginTrans(X_Result_Str) = False Then
            Sale_Summary_Item_Wise_To_Export_Tally = Nothing
            Exit Function
        End If

        X_Str = "  select "
        X_Str = X_Str & " a.ref_no_with_ps as [InvoiceNo]"
        X_Str = X_Str & " ,a.REF_DATE as [InvoiceDateTime] "
        X_Str = X_Str & " ,FTR_REF_DATE as [ItemPunchDateTime]"
        X_Str = X_Str & " ,a.Settle_DT as [SettledDateTime]"
        X_Str = X_Str & ",a.Record_ID_FI_Cashier_IN_OUT_Log as [Cashier PID]"
        X_Str = X_Str & " ,b.item_desc as [Item Desc]"
        ' Each group-name subquery looks up the item's group. It yields NULL when the item has no
        ' matching group row.
        X_Str = X_Str & " ,(select top 1 grp_sname from fi_grp_master x , fi_itmmast y where x.grp_cd= y.grp_cd and y.itemid = b.itemID) as [GroupName]"
        X_Str = X_Str & " ,b.Qty "
        X_Str = X_Str & " ,b.Rate_WOT as [RateWithoutTAX]"

        ' The tax columns depend on XX_TAX_Country. "INDIA" adds two rate columns and two amount
        ' columns, "U.A.E." adds the VAT pair, and any other value adds neither. Each amount is
        ' the per-unit tax times the quantity, so TAX1_RAmt 5 with qty 3 gives 15.
        If XX_TAX_Country = "INDIA" Then
            X_Str = X_Str & " ,TAX1_RAmt as [TAX1 Rate]"
            X_Str = X_Str & " ,TAX2_RAmt as [TAX2 Rate]"
            X_Str = X_Str & " ,TAX1_RAmt*qty as [TAX1 Amount]"
            X_Str = X_Str & " ,TAX2_RAmt*qty as [TAX2 Amount]"
        End If

        If XX_TAX_Country = "U.A.E." Then
            X_Str = X_Str & " ,TAX1_RAmt as [VAT]"
            X_Str = X_Str & " ,TAX1_RAmt*qty as [VAT Amount]"
        End If

        X_Str = X_Str & " ,Rate_WTT as [RateWithTAX]"
        ' ItemValue uses the tax-inclusive rate, so qty 2 at RateWithTAX 105.00 gives 210.00.
        X_Str = X_Str & " ,(b.Qty*b.Rate_WTT) as [ItemValue]"
        X_Str = X_Str & " ,b.Org_Rate as [DefaultRate]"
        ' SELECT INTO takes each new column's type from its expression. This literal therefore
        ' makes both discount columns decimals with two places and room for eight integer digits.
        ' The updates below overwrite the value, so it never reaches the result.
        X_Str = X_Str & " ,99999999.99 as [LineDiscount_Rate]"
        X_Str = X_Str & " ,99999999.99 as [LineDiscount_RatePercentage]"
        X_Str = X_Str & " ,b.Default_Entered_Date as [Item Entry DT]"
        X_Str = X_Str & " ,b.KOTNO"
        X_Str = X_Str & " ,b.KOT_Print_Seq_No as [KOTPrintTimes]"
        X_Str = X_Str & " ,a.Gross_Amount "
        X_Str = X_Str & " ,a.Discount_Amount "
        X_Str = X_Str & " ,a.Net_Amount "
        X_Str = X_Str & " ,a.StationName"
        X_Str = X_Str & " ,a.userName as [InvoiceUser]"
        X_Str = X_Str & " ,b.StationName as [ItemEntryStation]"
        X_Str = X_Str & " ,b.userName as [ItemEntryUser]"
        X_Str = X_Str & " ,D_C_P_REF_NO as [Reference]"
        X_Str = X_Str & " ,Bill_Note"
        X_Str = X_Str & " ,IMEI1 as [SR1],IMEI2 as [SR2]"

        X_Str = X_Str & ",a.Cashier_Settled_Date as [CashierDateTime]"
        X_Str = X_Str & ",(select top 1 TYPE_OF_ITEM FROM FI_ITMMAST WHERE itemID = b.itemID) as [ItemCategory]"
        X_Str = X_Str & ",b.Item_Return_Remark"
        X_Str = X_Str & ",b.TAX_Price_Mode"
        X_Str = X_Str & ",item_cd "


        ' Each payment column sums BC_AmountPaid for one group of Payment_Code values: 1, 7, 2 to
        ' 5, 6, and every code outside 1 to 7. SUM gives NULL, not 0, when the invoice has no
        ' payment in that group.
        X_Str = X_Str & ",(select sum(BC_AmountPaid) from fi_payment_settled where Payment_Code = 1 and Invoice_ID=a.ref_no ) as [Cash]"
        X_Str = X_Str & ",(select sum(BC_AmountPaid) from fi_payment_settled where Payment_Code = 7 and  Invoice_ID=a.ref_no ) as [Cheque]"
        X_Str = X_Str & ",(select sum(BC_AmountPaid) from fi_payment_settled where Payment_Code  in (2,3,4,5) and  Invoice_ID=a.ref_no ) as [Card]"
        X_Str = X_Str & ",(select sum(BC_AmountPaid) from fi_payment_settled where Payment_Code  in (6) and  Invoice_ID=a.ref_no ) as [creditcustomer]"
        X_Str = X_Str & ",(select sum(BC_AmountPaid) from fi_payment_settled where Payment_Code not in (1,2,3,4,5,6,7) and  Invoice_ID=a.ref_no ) as [voucher]"
        ' When an invoice has several payment rows, no ORDER BY decides which row these TOP 1
        ' subqueries return.
        X_Str = X_Str & ",(select top 1 payment_code from fi_payment_settled where  Invoice_ID=a.ref_no) as [PaymentCode]"
        X_Str = X_Str & ",(select top 1 name from FI_Payment_Method_Master x , fi_payment_settled y where x.code=y.payment_code and   Invoice_ID=a.ref_no  ) as [PaymentMode]"


        X_Str = X_Str & ",(select FName from FI_Caller_Master where CallerIDNumber = a.CustomerID) as [CustName]"

        ' SELECT INTO creates the work table from the select list above, so its columns and their
        ' types come from those expressions and aliases.
        X_Str = X_Str & " INTO " & X_Temp_File_Name_Te & ""
        X_Str = X_Str & " from FI_giishead_SETTLED a"
        X_Str = X_Str & ",FI_giisftr_SETTLED b "
        X_Str = X_Str & " where a.ref_no = b.ref_no"
        X_Str = X_Str & " and a.loc_code = b.loc_code "

        ' An invoice is included when any one of its payment rows falls within the range. All of
        ' its lines are exported then, even if other payments fall outside the range.
        X_Str = X_Str & " and a.ref_no in (select Invoice_ID  "
        X_Str = X_Str & " from FI_Payment_SETTLED"

        ' Only the exact text "Cashier Date" filters on Payment_Date. Any other value, including
        ' an empty string, filters on Entry_Date.
        If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
            X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
            X_Str = X_Str & ")"
            X_Str = X_Str & " Order By a.REF_NO,b.Record_No asc "
        Else
            X_Str = X_Str & " WHERE  Entry_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Entry_Date  <=#" & X_To & "#"
            X_Str = X_Str & ")"
            X_Str = X_Str & " Order By a.REF_NO,b.Record_No asc "
        End If

        ' The replace affects every '#' in the statement. It works here because no column name or
        ' alias in the query contains that character.
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Both discount columns are first reset to 0, which replaces the placeholder literal.
        ' Lines whose TAX_Price_Mode is neither 'Inclusive' nor 'Exclusive' therefore end with
        ' zero discount.
        X_Str = "update " & X_Temp_File_Name_Te & " set LineDiscount_Rate=0"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_File_Name_Te & " set LineDiscount_RatePercentage=0"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' In Inclusive mode the discount is measured against the rate with tax. For example,
        ' DefaultRate 120 and RateWithTAX 108 give LineDiscount_Rate 12.
        X_Str = "update " & X_Temp_File_Name_Te & " set LineDiscount_Rate=(DefaultRate-RateWithTAX) where TAX_Price_Mode='Inclusive' "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_File_Name_Te & " set LineDiscount_Rate=(DefaultRate-RateWithoutTAX) where TAX_Price_Mode='Exclusive' "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' The percentage is computed only where the rate is non-zero. Continuing the example, (12
        ' / 120) * 100 gives 10.
        X_Str = "update " & X_Temp_File_Name_Te & " set LineDiscount_RatePercentage=(LineDiscount_Rate/DefaultRate)*100 where LineDiscount_Rate <> 0 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Changing a column's type to decimal(18,2) converts the stored values, which are rounded
        ' to two places.
        X_Str = "alter table " & X_Temp_File_Name_Te & " alter column RateWithoutTAX decimal(18,2) "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' The VAT and [VAT Amount] columns exist only when the U.A.E. branch added them.
        X_Str = "alter table " & X_Temp_File_Name_Te & " alter column VAT decimal(18,2) "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "alter table " & X_Temp_File_Name_Te & " alter column [VAT Amount] decimal(18,2) "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "SELECT * FROM " & X_Temp_File_Name_Te
        ' The read must come before the drop, because the returned DataSet is all that remains of
        ' the work table.
        X_Data_Set = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        M_Proc_Drop_Temp_Table(X_Temp_File_Name_Te)


        CloseTrans(X_Result_Str)
        Return X_Data_Set

    End Function


    ''' <summary>
    ''' No return type is declared, so the result is Object, and it is always a String. It is empty
    ''' when the query fails or finds no rows.
    ''' </summary>
    Public Function M_Create_ReOpen_Bill_String(ByVal X_From_Dt As String, ByVal X_To_Dt As String)
        Dim X_Temp As String = ""
        Dim X_Str As String = ""
        Dim X_Error As String = ""
        X_Str = ""
        Dim X_Data_Set As New DataSet

        ' Only Nothing triggers the defaults, which are the start of today and today at 23:59. An
        ' empty string is passed into the query unchanged.
        If X_From_Dt Is Nothing Then
            X_From_Dt = Format(Now, "dd-MMM-yyyy")
        End If

        If X_To_Dt Is Nothing Then
            X_To_Dt = Format(Now, "dd-MMM-yyyy") & " 23:59"
        End If

        X_Str = "select "
        X_Str += " loc_code"
        X_Str += ",ID"
        X_Str += ",InvoiceID"
        X_Str += ",Action_Name"
        X_Str += ",Entry_DateAndTime"
        X_Str += ",Cashier_DateAndTime"
        X_Str += ",User_ID"
        X_Str += ",User_Name"
        X_Str += ",Reason"
        X_Str += " from FI_Events_Action "
        X_Str += " where Cashier_DateAndTime >=#" & X_From_Dt & "#"
        X_Str += " and  Cashier_DateAndTime <=#" & X_To_Dt & "#"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        X_Data_Set = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        If X_Error.Trim = "" Then
            If X_Data_Set IsNot Nothing Then
                If X_Data_Set.Tables(0).Rows.Count > 0 Then
                    X_Temp = "ReOpen Bills Details : "
                    ' Each event is appended as "Bill : …,User : …,DT …,Reason : …" directly after
                    ' the previous one, with no separator between events.
                    For I As Short = 0 To X_Data_Set.Tables(0).Rows.Count - 1
                        X_Temp += "Bill : " & X_Data_Set.Tables(0)(I)("InvoiceID").ToString.Trim & _
                                  ",User : " & X_Data_Set.Tables(0)(I)("User_Name").ToString.Trim & _
                                  ",DT " & Format(X_Data_Set.Tables(0)(I)("Entry_DateAndTime"), "dd-MMM-yyyy hh:mm tt") & _
                                  ",Reason : " & X_Data_Set.Tables(0)(I)("Reason").ToString.Trim
                    Next
                End If
            End If
        End If


        X_Data_Set = Nothing
        Return X_Temp
    End Function


    ''' <summary>
    ''' Lists split-invoice events within the date range, newest first, with the item name, the
    ''' original Qty and ShiftQty for each.
    ''' </summary>
    Public Function Split_Invoice_Records(ByVal X_Loc_Code_String As String, ByVal X_From As String, ByVal X_To As String, ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long, ByVal X_Station_ID As Short, ByRef X_Result_Str As String) As DataSet

        ' A To value without "23:59" gets " 23:59" appended, so a date-only end includes its whole
        ' last day. A value that already contains "23:59" is left as it is.
        If InStr(X_To.Trim, "23:59") = 0 Then
            X_To = X_To.Trim + " 23:59"
        End If

        Dim X_Data_Set As New DataSet

        X_Str = "select Old_Ref_No"
        X_Str += ",New_Ref_No"
        X_Str += ",ItemName"
        X_Str += ",Qty"
        X_Str += ",ShiftQty"
        X_Str += ",Rate"
        X_Str += ",ItemID"
        X_Str += ",User_ID"
        X_Str += ",User_Name"
        X_Str += ",Station_ID"
        X_Str += ",Station_Name"
        X_Str += ",MAC_ID"
        X_Str += ",Event_DateTime"
        X_Str += ",loc_code"
        X_Str += " from FI_Split_Invoice a"
        X_Str += " where Event_DateTime >= #" & X_From & "#"
        X_Str += " and Event_DateTime <=  #" & X_To & "#"

        ' The string goes into IN (...) as given. The caller must supply a comma-separated list in
        ' the form the loc_code column needs, and a blank string means all locations.
        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If

        X_Str += " Order By Event_DateTime desc"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        X_Data_Set = GetDataSet(X_Str, X_Error, "", True)

        ' On any error the caller receives Nothing instead of a partial or empty DataSet, so
        ' callers must test for Nothing.
        If X_Error.Trim <> "" Then
            X_Data_Set = Nothing
        End If

        Return X_Data_Set

    End Function

    ''' <summary>
    ''' Lists combine-invoice events at header level: the old and new reference numbers, user,
    ''' station and time, with no item columns. Date padding, location filter, ordering and error
    ''' handling work as in Split_Invoice_Records.
    ''' </summary>
    Public Function Combine_Invoice_Records(ByVal X_Loc_Code_String As String, ByVal X_From As String, ByVal X_To As String, ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long, ByVal X_Station_ID As Short, ByRef X_Result_Str As String) As DataSet

        If InStr(X_To.Trim, "23:59") = 0 Then
            X_To = X_To.Trim + " 23:59"
        End If

        Dim X_Data_Set As New DataSet

        X_Str = "select Old_Ref_No"
        X_Str += ",New_Ref_No"
        X_Str += ",User_ID"
        X_Str += ",User_Name"
        X_Str += ",Station_ID"
        X_Str += ",Station_Name"
        X_Str += ",MAC_ID"
        X_Str += ",Event_DateTime"
        X_Str += ",loc_code"
        X_Str += " from FI_Combine_Invoice a"
        X_Str += " where Event_DateTime >= #" & X_From & "#"
        X_Str += " and Event_DateTime <=  #" & X_To & "#"

        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If

        X_Str += " Order By Event_DateTime desc"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        X_Data_Set = GetDataSet(X_Str, X_Error, "", True)

        If X_Error.Trim <> "" Then
            X_Data_Set = Nothing
        End If

        Return X_Data_Set

    End Function


    ''' <summary>
    ''' Lists one row per item that was moved when invoices were combined, with the bill numbers
    ''' aliased to OldBillNo and NewBillNo. Its detail table names its timestamp Event_Date_Time,
    ''' not Event_DateTime, so both the filter and the sort use that name.
    ''' </summary>
    Public Function Combine_Invoice_With_Item_Details_Records(ByVal X_Loc_Code_String As String, ByVal X_From As String, ByVal X_To As String, ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long, ByVal X_Station_ID As Short, ByRef X_Result_Str As String) As DataSet

        If InStr(X_To.Trim, "23:59") = 0 Then
            X_To = X_To.Trim + " 23:59"
        End If

        Dim X_Data_Set As New DataSet

        X_Str = "select Old_Ref_No as [OldBillNo]"
        X_Str += ",New_Ref_No as [NewBillNo]"
        X_Str += ",itemid"
        X_Str += ",item_desc"
        X_Str += ",qty"
        X_Str += ",rate"
        X_Str += ",KOTNO"
        X_Str += ",Event_Date_Time"
        X_Str += ",loc_code"
        X_Str += ",User_ID as [UserID]"
        X_Str += ",User_Name as [UserName]"
        X_Str += " from FI_Combine_Invoice_detail a"
        X_Str += " where Event_Date_Time >= #" & X_From & "#"
        X_Str += " and Event_Date_Time <=  #" & X_To & "#"

        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If

        X_Str += " Order By Event_Date_Time desc"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        X_Data_Set = GetDataSet(X_Str, X_Error, "", True)

        If X_Error.Trim <> "" Then
            X_Data_Set = Nothing
        End If

        Return X_Data_Set

    End Function

    ''' <summary>
    ''' Lists table-change events that match the date and location filters and have OrderType=1.
    ''' Rows are newest first, and the caller gets Nothing on error, the same as the other listings.
    ''' </summary>
    Public Function Table_Change_Records(ByVal X_Loc_Code_String As String, ByVal X_From As String, ByVal X_To As String, ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long, ByVal X_Station_ID As Short, ByRef X_Result_Str As String) As DataSet

        If InStr(X_To.Trim, "23:59") = 0 Then
            X_To = X_To.Trim + " 23:59"
        End If

        Dim X_Data_Set As New DataSet

        X_Str = "select Old_Table_No"
        X_Str += ",New_Table_No"
        X_Str += ",Invoice_No"
        X_Str += ",User_ID"
        X_Str += ",User_Name"
        X_Str += ",Station_ID"
        X_Str += ",Station_Name"
        X_Str += ",MAC_ID"
        X_Str += ",Event_DateTime"
        X_Str += ",loc_code"
        X_Str += " from FI_Table_Change a"
        X_Str += " where Event_DateTime >= #" & X_From & "#"
        X_Str += " and Event_DateTime <=  #" & X_To & "#"
        X_Str += " and OrderType=1"
        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If

        X_Str += " Order By Event_DateTime desc"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        X_Data_Set = GetDataSet(X_Str, X_Error, "", True)

        If X_Error.Trim <> "" Then
            X_Data_Set = Nothing
        End If

        Return X_Data_Set

    End Function


End Class
