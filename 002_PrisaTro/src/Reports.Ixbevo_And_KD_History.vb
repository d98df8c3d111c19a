' Builds three report DataSets from sales and kitchen tables. Each one composes SQL text, runs it
' on the current session, and shapes the rows either in generated temp tables or in memory. The
' hourly report seeds 24 hour rows, fills sales totals from a per-hour aggregate built by one
' helper, and fills distinct item counts from a second helper called once per hour. The
' kitchen-display history reads KOT log rows and folds runs of type N rows into the remark of the
' row just before them. The sales report pivots settled payments into one column per payment
' method, then returns them per bill, per location or per location and date. Each public report
' wraps its work in BeginTrans and CloseTrans, and date bounds are written as #literal# and
' switched to quotes on SQL Server.
Partial Public Class Reports

#Region "SQL String and Result String Time Declaration "

#End Region

#Region "IXBEVO REPORT"

    ''' <summary>
    ''' IxbeVoSaleByHourSummary
    ''' </summary>
    Function IXBEVO_Sale_Hour_Summary(ByVal X_From As String, ByVal X_To As String, ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long, ByVal X_Loc_Code_String As String, ByVal X_Include_UnPaid_Bills As Boolean, ByRef X_Result_Str As String, ByVal Record_ID_FI_Cashier_IN_OUT_Log As Long, ByVal X_Loc_Code As String) As DataSet

        Dim DS_RES As New DataSet

        Dim DS_Items As New DataSet

        ' Two generated table names are used: X_Group_Temp holds the 24-row hour grid returned to
        ' the caller, and X_Temp_Table receives the per-hour sales aggregate. Both are dropped
        ' before the normal return.
        Dim X_Group_Temp = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Time")
        Dim X_Temp_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")

        Dim X_Hour_12_Format As String = ""
        Dim X_Hour_24_Format As String = ""

        ' If the transaction cannot be opened, the method returns Nothing with the reason in
        ' X_Result_Str; no table has been created yet.
        If Not BeginTrans(X_Result_Str) Then Return Nothing
        ' The grid DDL uses the placeholder name tempX and is renamed by Replace, so the same text
        ' works for any generated name.
        X_Str = "Create table tempX(Time_12F varchar(20)"
        X_Str = X_Str & ",Time_24F varchar(20)"
        X_Str = X_Str & ",Total_Sale_Ammount float"
        X_Str = X_Str & ",Total_Sale_Trans_Count int"
        X_Str = X_Str & ",Item_Count int"
        X_Str = X_Str & ",RecordID int"
        X_Str = X_Str & ") "
        X_Str = X_Str.Replace("tempX", X_Group_Temp)
        Call ExecuteSQL_Current_Session(X_Str, X_Error)
        ' One zeroed row is seeded per hour 0 to 23, with RecordID equal to the hour, so hours
        ' without a sale still appear with 0 totals. X_Proc_Return_Format is called with hour i01
        ' to supply the 12-hour and 24-hour labels.
        For i01 = 0 To 23
            Call X_Proc_Return_Format(i01, X_Hour_12_Format, X_Hour_24_Format)
            X_Str = "insert into tempX("
            X_Str = X_Str & "Time_12F"
            X_Str = X_Str & ",Time_24F"
            X_Str = X_Str & ",Total_Sale_Ammount"
            X_Str = X_Str & ",Total_Sale_Trans_Count"
            X_Str = X_Str & ",Item_Count"
            X_Str = X_Str & ",RecordID"
            X_Str = X_Str & ") values("
            X_Str = X_Str & "'" & X_Hour_12_Format & "'"
            X_Str = X_Str & ",'" & X_Hour_24_Format & "'"
            X_Str = X_Str & "," & 0
            X_Str = X_Str & "," & 0
            X_Str = X_Str & "," & 0
            X_Str = X_Str & "," & i01
            X_Str = X_Str & ")"
            X_Str = X_Str.Replace("tempX", X_Group_Temp)
            Call ExecuteSQL_Current_Session(X_Str, X_Error)
        Next i01

        ' Sales amounts and transaction counts are filled only on SQL Server; on another engine
        ' those grid columns keep 0 and only Item_Count is set below.
        If M_MS_Sql_Database = True Then
            ' The helper overwrites the shared X_Str, so the update text is built afresh after it
            ' returns.
            Call IXBEVO_Sale_Hour_Summary_01(X_Temp_Table, X_From, X_To, 1, "POS_sale_header", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code)
            ' This is a SQL Server UPDATE ... FROM join. Each grid row takes Sale_Amt and
            ' TotalTrans from the aggregate row whose RecordID (the hour of doc_time) matches, so
            ' sales at 14:05 and 14:50 both land on RecordID 14; hours with no match stay 0.
            X_Str = "update tempX set "
            X_Str = X_Str & " tempX.Total_Sale_Ammount=X_Temp_Table.Sale_Amt "
            X_Str = X_Str & ",tempX.Total_Sale_Trans_Count=X_Temp_Table.TotalTrans "
            X_Str = X_Str & " from X_Temp_Table"
            X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
            X_Str = X_Str.Replace("tempX", X_Group_Temp)
            X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Table)
            Call ExecuteSQL_Current_Session(X_Str, X_Error)
            ' When the update fails, the error is passed back, the grid table is dropped and the
            ' transaction is closed with a throwaway string, so X_Result_Str keeps the original
            ' error.
            If X_Error.Trim <> "" Then
                X_Result_Str = X_Error
                Dim X_E As String = ""
                X_Str = "drop table " & X_Group_Temp
                Call ExecuteSQL_Current_Session(X_Str, X_E)
                Call CloseTrans(X_E)
                Return Nothing
            End If
        End If

        Dim X_Item_Count As Short = 0
        Dim X_i02 As Integer = 0
' This label-and-GoTo loop runs over hours X_i02 = 0..23. Each pass asks the item-wise helper for
' the number of distinct item codes sold in that hour and writes it to the grid row with that
' RecordID.
Ret01:
        X_Item_Count = IXBEVO_Sale_Hour_Summary_01_Item_Wise(X_Temp_Table, X_From, X_To, 1, Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code, X_i02)
        X_Str = "update tempX set "
        X_Str = X_Str & "Item_Count =" & CInt(X_Item_Count)
        X_Str = X_Str & " WHERE RecordID =" & X_i02
        X_Str = X_Str.Replace("tempX", X_Group_Temp)
        Call ExecuteSQL_Current_Session(X_Str, X_Error)
        X_i02 += 1
        If X_i02 <= 23 Then
            GoTo Ret01
        End If
        ' The finished grid is read before the temp tables are dropped; errors from the drops that
        ' follow are not checked.
        X_Str = "select * from " & X_Group_Temp
        DS_RES = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        X_Str = "drop table " & X_Group_Temp
        Call ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "drop table " & X_Temp_Table
        Call ExecuteSQL_Current_Session(X_Str, X_Error)
        ' CloseTrans writes its status into X_Result_Str, which is the caller's status for the
        ' whole run.
        Call CloseTrans(X_Result_Str)
        Return DS_RES
    End Function

    ''' <summary>
    ''' IxbeVoSaleByHourSummary-01
    ''' </summary>
    Private Sub IXBEVO_Sale_Hour_Summary_01(ByVal X_Temp_Table As String, ByVal X_From As String, ByVal X_To As String, ByVal XORderType As Short, ByVal X_Table_Name As String, ByVal Record_ID_FI_Cashier_IN_OUT_Log As Long, ByVal X_Loc_Code As String)

        ' Any leftover table of this name is dropped first, with the error ignored when it does
        ' not exist, because SELECT ... INTO must create the table itself.
        X_Str = "drop table " & X_Temp_Table
        Call ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Produces one row per hour of doc_time, holding the summed Net_Bill_Amount and the number
        ' of header rows (bills) for the location within the date range. Unit_Count is a constant
        ' 0 column, and X_Table_Name supplies the header table.
        X_Str = " Select DatePart(hh, doc_time) as [RecordID]"
        X_Str = X_Str & ",sum(Net_Bill_Amount) as [Sale_Amt]"
        X_Str = X_Str & ",count(*) as [TotalTrans]"
        X_Str = X_Str & ",0 as  [Unit_Count]"
        X_Str = X_Str & " into " & X_Temp_Table
        X_Str = X_Str & " from  " & X_Table_Name & " a"
        X_Str = X_Str & " where doc_date >=#" & X_From & "#"
        X_Str = X_Str & " and   doc_date <=#" & X_To & "#"
        ' The location code is quoted with embedded apostrophes doubled, so AB'C is written as
        ' 'AB''C'.
        X_Str = X_Str & " and  loc_code ='" & Replace(X_Loc_Code, "'", "''") & "'"
        X_Str = X_Str & " group by datepart(hh,doc_time)"
        ' Dates are written as Access-style #...# literals; on SQL Server every # becomes an
        ' apostrophe, so the same text yields quoted string literals.
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        Call ExecuteSQL_Current_Session(X_Str, X_Error)

    End Sub

    ''' <summary>
    ''' IxbeVoSaleByHourSummary_Item-Wise-01
    ''' </summary>
    Private Function IXBEVO_Sale_Hour_Summary_01_Item_Wise(ByVal X_Temp_Table As String, ByVal X_From As String, ByVal X_To As String, ByVal XORderType As Short, ByVal Record_ID_FI_Cashier_IN_OUT_Log As Long, ByVal X_Loc_Code As String, ByVal X_Doc_Time As Short) As Short
        ' Returns the number of distinct item codes, not a quantity. The query groups by item_cd
        ' and the row count is taken, so an hour with three lines of one item and one line of
        ' another gives 2.
        Dim X_Total_Item_Count As Short = 0
        Dim DS_Items As New DataSet
        ' Header and detail rows are paired on both doc_no and loc_code, then restricted to the
        ' single hour of doc_time passed in X_Doc_Time.
        X_Str = " Select  item_cd,count(*) As [TotalItemCount] "
        X_Str = X_Str & " From POS_sale_header a , POS_sale_detail b  "
        X_Str = X_Str & " Where a.doc_no = b.doc_no"
        X_Str = X_Str & " And a.loc_code = b.loc_code"
        X_Str = X_Str & " and doc_date >=#" & X_From & "#"
        X_Str = X_Str & " and doc_date <=#" & X_To & "#"
        X_Str = X_Str & " and b.loc_code ='" & Replace(X_Loc_Code, "'", "''") & "'"
        X_Str = X_Str & " and datepart(hh,doc_time) =" & X_Doc_Time
        X_Str = X_Str & " group by item_cd"
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        DS_Items = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        ' The count stays 0 when the DataSet is Nothing, when no rows came back, or when the first
        ' returned row has a DBNull item code.
        If DS_Items IsNot Nothing Then
            If DS_Items.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(DS_Items.Tables(0).Rows(0)(0)) Then
                    X_Total_Item_Count = DS_Items.Tables(0).Rows.Count
                End If
            End If
        End If
        DS_Items.Dispose()
        Return X_Total_Item_Count
    End Function

#End Region

#Region "KD History Report"

    ''' <summary>
    ''' KD_History_Report
    ''' </summary>
    Function KD_History_Report(ByVal X_Loc_Code As String, ByVal X_From As String, ByVal X_To As String, ByVal X_KD_Name As String, ByVal X_Status As String, ByRef X_Result_Str As String) As DataSet


        ' The result string is cleared only after the transaction opens, so a successful run hands
        ' back an empty status.
        If Not BeginTrans(X_Result_Str) Then Return Nothing
        X_Result_Str = ""

        ' A To value that lacks "23:59" gets " 23:59" appended, so a date-only bound covers KOTs
        ' up to 23:59 of that day; a value that already contains it is left unchanged.
        If InStr(X_To.Trim, "23:59") = 0 Then
            X_To = X_To.Trim & " 23:59"
        End If

        Dim DS_Orders As New DataSet


        ' The waiter is the userName of the first FI_GIISFTR row with the same KOT number. The
        ' item label shows a non-blank combo name in square brackets; otherwise it is the
        ' description followed by a space-padded combo part.
        X_Str = "Select  (select  top 1 userName from FI_GIISFTR where  KOTNO = a.kot_no) as [WaiterName]"
        X_Str = X_Str & ",b.KD_Name"
        X_Str = X_Str & ",case when rtrim(ltrim(ComboName)) <> '' then   rtrim(ltrim(item_desc))+' ['+ RTRIM(ltrim(ComboName))  +']'"
        X_Str = X_Str & " Else"
        X_Str = X_Str & " RTrim(LTrim(item_desc))+' '+ RTRIM(ltrim(ComboName)) + ' ' end as [KOT_Item_Name] "
        ' ItemRemark starts as a ten-space text literal so the column exists as text in the
        ' DataTable and can later receive the folded item list.
        X_Str = X_Str & ",'          ' as [ItemRemark]"
        X_Str = X_Str & ",a.Qty,a.kot_no"
        X_Str = X_Str & ",a.kot_datetime,a.Process_DateTime,a.prepared_datetime"
        ' PreparedTimeInM is whole minutes from KOT time to prepared time. StandTime is the item's
        ' Make_Time, and ItemType (BAR_CODE_NON_BAR_CODE) drives the folding loop below.
        X_Str = X_Str & ",DATEDIFF(MINUTE,a.kot_datetime,a.prepared_datetime) as [PreparedTimeInM]"
        X_Str = X_Str & ",(select Make_Time from fi_itmmast where itemID=a.itemID) as [StandTime]"
        X_Str = X_Str & ",D_C_P_REF_NO,a.OrderType"
        X_Str = X_Str & ",a.kot_station_name"
        X_Str = X_Str & ",(select BAR_CODE_NON_BAR_CODE from fi_itmmast where  ItemID=a.ItemID) as [ItemType]"
        X_Str = X_Str & " From FI_KOT_MONITOR_LOG a "
        X_Str = X_Str & " ,FI_Android_KD b "
        X_Str = X_Str & "  Where a.Display_Station_ID = b.KD_NO "
        ' Rows whose ItemID equals their ComboID are left out.
        X_Str = X_Str & " And ItemID <> ComboID "
        ' Each filter is skipped for the value All. The status is trimmed before that check, but
        ' the KD name is compared as given.
        If X_Status.Trim <> "All" Then
            X_Str = X_Str & " And prepared_status='" & Replace(X_Status, "'", "''") & "'"
        End If
        If X_KD_Name <> "All" Then
            X_Str = X_Str & " And b.KD_Name='" & Replace(X_KD_Name, "'", "''") & "'"
        End If
        X_Str = X_Str & " And kot_datetime >= #" & X_From & "#"
        X_Str = X_Str & " and kot_datetime <=  #" & X_To & "#"
        ' Ordering newest KOT first, and by Giisftr_Record_No within a KOT, keeps each order's
        ' lines adjacent, which the folding loop relies on.
        X_Str = X_Str & " order by kot_no desc, Giisftr_Record_No asc "
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        DS_Orders = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        ' On a query error, the transaction is closed with a throwaway string and Nothing is
        ' returned, with the error left in X_Result_Str.
        If X_Error.Trim <> "" Then
            X_Result_Str = X_Error
            DS_Orders = Nothing
            Dim X_E As String = ""
            Call CloseTrans(X_E)
            Return DS_Orders
        End If

        ' CountX is the last row index; with no rows it is -1 and the loop body never runs.
        Dim CountX As Integer = (DS_Orders.Tables(0).Rows.Count - 1)

        Dim X_OItemType As String = ""
        ' For each start row i01 > 0, the inner scan appends the names of consecutive ItemType N
        ' rows to a comma list and marks them X. At the first non-null row of another type, the
        ' list (trailing comma removed) becomes the ItemRemark of row i01 - 1, and i01 jumps to
        ' that row. Example: row 0 (non-N), row 1 (N "m1"), row 2 (N "m2"), row 3 (non-N) gives
        ' row 0 the remark "m1,m2" and resumes at row 4. Rows with a null ItemType neither join
        ' nor end a run, and an N row at index 0 is never folded.
        For i01 As Integer = 0 To CountX
            If i01 > 0 Then
                If i01 <= CountX Then
                    X_OItemType = ""
                    For SI01 As Integer = i01 To CountX
                        If SI01 > CountX Then
                            Exit For
                        End If
                        If IsDBNull(DS_Orders.Tables(0).Rows(SI01)("ItemType")) <> True Then
                            If DS_Orders.Tables(0).Rows(SI01)("ItemType") = "N" Then
                                X_OItemType = X_OItemType & DS_Orders.Tables(0).Rows(SI01)("KOT_Item_Name").ToString.Trim & ","
                                DS_Orders.Tables(0).Rows(SI01)("ItemType") = "X"
                            Else
                                If X_OItemType <> "" Then
                                    X_OItemType = X_OItemType.Substring(0, X_OItemType.Length - 1)
                                    DS_Orders.Tables(0).Rows(i01 - 1)("ItemRemark") = X_OItemType
                                    X_OItemType = ""
                                End If
                                i01 = SI01
                                Exit For
                            End If
                        End If
                    Next
                    ' A run that reaches the last row without meeting another type is still
                    ' written to row i01 - 1. Here i01 is unchanged, so the next start rows meet
                    ' the X marks and end at once.
                    If X_OItemType <> "" Then
                        X_OItemType = X_OItemType.Substring(0, X_OItemType.Length - 1)
                        DS_Orders.Tables(0).Rows(i01 - 1)("ItemRemark") = X_OItemType
                    End If
                End If
            End If
        Next

        ' Rows marked X have been folded into a remark, so they are deleted. AcceptChanges commits
        ' the deletions so the rows leave the table instead of staying in the Deleted state.
        Dim dtStudent As DataTable = DS_Orders.Tables(0)
        Dim drStudents As DataRow() = dtStudent.Select("ItemType = 'X'")
        For Each drStudentRow As DataRow In drStudents
            drStudentRow.Delete()
        Next
        DS_Orders.Tables(0).AcceptChanges()
        Dim X_C As String = ""
        ' A separate string receives the CloseTrans status, so X_Result_Str stays empty on
        ' success.
        Call CloseTrans(X_C)
        Return DS_Orders
    End Function

#End Region

#Region "Sales Report"
    ''' <summary>
    ''' Pivots settled payments into one column per payment method. Depending on X_ReportType, it
    ''' returns per-bill rows, per-location totals led by a Total row, or per-location-and-date
    ''' totals; any other type returns an empty DataSet. X_Loc_Code_String is pasted into IN (...)
    ''' unchanged, so it must be an already quoted, comma-separated list, and an empty string means
    ''' all locations.
    ''' </summary>
    Function Location_Date_Summary_OR_Detail(ByVal X_From As String, ByVal X_To As String, ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long, ByVal X_Loc_Code_String As String, ByVal X_Called_From_LOCAL_POS As Boolean, ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, ByRef X_Result_Str As String, ByVal X_Item_Group_Summary_Required As Boolean, ByVal OnlyCashReport As Boolean, ByVal X_ReportType As String) As DataSet
        Dim DS_Result As New DataSet

        Dim X_Last_Loc_Code As String = ""

        ' Four generated names are used: PM for per-invoice payment sums, Main for the per-bill
        ' pivot, Main1 for location totals and Main2 for the grand total.
        Dim X_Temp_Table_PM As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Temp_Table_Main As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Temp_Table_Main1 As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Temp_Table_Main2 As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")

        Dim X_Temp_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")

        Dim X_Line As String = "============="

        ' Slots 0..50 are indexed by payment code. A slot that still holds a single space has no
        ' method name, and its code gets no column.
        Dim X_PM_List As ArrayList = New ArrayList
        For i01 = 0 To 50
            X_PM_List.Add(" ")
        Next i01

        If Not BeginTrans(X_Result_Str) Then Return Nothing

        ' Sums BC_AmountPaid per location, invoice and payment code, for payments whose cashier
        ' log belongs to a settled header within the date range. The location filter applies to
        ' the payment rows.
        X_Str = " Select "
        X_Str = X_Str & " LOC_CODE"
        X_Str = X_Str & ",Invoice_ID"
        X_Str = X_Str & ",Payment_Code"
        X_Str = X_Str & ",SUM(BC_AmountPaid) As [payment]"
        X_Str = X_Str & " into " & X_Temp_Table_PM
        X_Str = X_Str & " From FI_Payment_SETTLED "
        X_Str = X_Str & " Where Record_ID_FI_Cashier_IN_OUT_Log In "
        X_Str = X_Str & " (Select  Record_ID_FI_Cashier_IN_OUT_Log FROM  FI_giishead_SETTLED a"

        X_Str = X_Str & " where  Cashier_Settled_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Cashier_Settled_Date  <=#" & X_To & "#)"
        If X_Loc_Code_String <> "" Then
            X_Str = X_Str & " And loc_code in (" & X_Loc_Code_String & ") "
        End If
        X_Str = X_Str & " GROUP BY LOC_CODE,Invoice_ID,Payment_Code"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        Call ExecuteSQL_Current_Session(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            X_Result_Str = X_Error
            Dim X_E As String = ""
            Call CloseTrans(X_E)
            Return Nothing
        End If

        ' The index on (Invoice_Id, loc_code, Payment_Code) serves the correlated lookups below,
        ' which run once per bill for each method column.
        X_Str = "create index IDX_" & X_Temp_Table_PM.Trim & " ON " & X_Temp_Table_PM & "(Invoice_Id,loc_code,Payment_Code)"
        Call ExecuteSQL_Current_Session(X_Str, X_Error)

        Dim DS_PM As New DataSet
        X_Str = "select code,name from FI_Payment_Method_Master order by [Order_By]"
        DS_PM = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        ' Each master code is mapped through Val onto its slot; for example, code "3" named Card
        ' sets slot 3 to Card. Codes outside 1..50, including non-numeric ones that Val turns into
        ' 0, are ignored.
        For i01 = 0 To DS_PM.Tables(0).Rows.Count - 1
            For i02 As Short = 1 To 50
                If i02 = Val(DS_PM.Tables(0).Rows(i01)("code")) Then
                    X_PM_List(i02) = DS_PM.Tables(0).Rows(i01)("NAME").ToString.Trim
                End If
            Next i02
        Next i01
        DS_PM.Dispose()

        X_Str = "Select loc_code"
        X_Str = X_Str & ",Cashier_Settled_Date"
        X_Str = X_Str & ",Gross_Amount"
        X_Str = X_Str & ",Discount_Amount"
        X_Str = X_Str & ",Net_Amount"
        X_Str = X_Str & ",TAX1_AMOUNT"
        X_Str = X_Str & ",TAX2_AMOUNT"
        ' Cash is fixed to payment code 1. Each named code from 2 to 48 adds a column headed by
        ' its name, so the column list depends on the master data, and slots 49 and 50 never
        ' become columns.
        X_Str = X_Str & ",(select  sum(Payment) from  " & X_Temp_Table_PM & " where Invoice_ID=a.REF_NO And LOC_CODE=a.LOC_CODE And Payment_Code=1) as [Cash]"
        For i0 As Integer = 2 To 48
            If X_PM_List(i0).ToString.Trim <> "" Then
                X_Str = X_Str & ",(select  sum(Payment) from  " & X_Temp_Table_PM & " where Invoice_ID=a.REF_NO And LOC_CODE=a.LOC_CODE And Payment_Code=" & i0 & ") as [" & X_PM_List(i0).ToString.Trim & "]"
            End If
        Next i0
        ' REF_NO is selected last; the Bill Wise branch depends on that position.
        X_Str = X_Str & ",REF_NO"
        X_Str = X_Str & " into " & X_Temp_Table_Main
        X_Str = X_Str & " From FI_giishead_SETTLED a "
        X_Str = X_Str & " where  Cashier_Settled_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Cashier_Settled_Date  <=#" & X_To & "#"
        If X_Loc_Code_String <> "" Then
            X_Str = X_Str & " And loc_code in (" & X_Loc_Code_String & ") "
        End If
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        Call ExecuteSQL_Current_Session(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            X_Result_Str = X_Error
            Dim X_E As String = ""
            X_Str = "drop table " & X_Temp_Table_PM
            Call ExecuteSQL_Current_Session(X_Str, X_E)
            Call CloseTrans(X_E)
            Return Nothing
        End If

        ' A bill with no payment of some code gets NULL from its lookup. Setting these, and NULL
        ' header amounts, to 0 makes every cell numeric, and the later group sums never come back
        ' NULL.
        X_Str = "update " & X_Temp_Table_Main & " set Gross_Amount =0 where Gross_Amount is null "
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "update " & X_Temp_Table_Main & " set Discount_Amount =0 where Discount_Amount is null "
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "update " & X_Temp_Table_Main & " set Net_Amount =0 where Net_Amount is null "
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "update " & X_Temp_Table_Main & " set TAX1_AMOUNT =0 where TAX1_AMOUNT is null "
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "update " & X_Temp_Table_Main & " set TAX2_AMOUNT =0 where TAX2_AMOUNT is null "
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "update " & X_Temp_Table_Main & " set Cash =0 where Cash is null "
        ExecuteSQL_Current_Session(X_Str, X_Error)
        For i0 As Integer = 2 To 48
            If X_PM_List(i0).ToString.Trim <> "" Then
                X_Str = "update " & X_Temp_Table_Main & " set [" & X_PM_List(i0).ToString.Trim & "] =0 where [" & X_PM_List(i0).ToString.Trim & "] is null "
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If
        Next i0

        ' Bill Wise returns one pivot row per bill, ordered by location and invoice. REF_NO is
        ' moved from the last position to ordinal 2, so it follows loc_code and
        ' Cashier_Settled_Date.
        If X_ReportType = "Bill Wise" Then
            X_Str = "select * from " & X_Temp_Table_Main & " order by loc_code,ref_no"
            DS_Result = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            DS_Result.Tables(0).Columns(DS_Result.Tables(0).Columns.Count - 1).SetOrdinal(2)
        End If

        ' Location Summary sums every column per location into Main1 and across all bills into
        ' Main2 under the label Total. UNION ALL then puts the Total row first; both tables share
        ' the same column order.
        If X_ReportType = "Location Summary" Then
            X_Str = "create index IDX_" & X_Temp_Table_Main.Trim & " ON " & X_Temp_Table_Main & "(loc_code)"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "select loc_code"
            X_Str = X_Str & ",SUM(gross_Amount) as [GrossAmount]"
            X_Str = X_Str & ",SUM(Discount_Amount) as [DiscountAmount]"
            X_Str = X_Str & ",SUM(Net_Amount) as [NetAmount]"
            X_Str = X_Str & ",SUM(TAX1_AMOUNT) as [Tax1Amount]"
            X_Str = X_Str & ",SUM(TAX2_AMOUNT) as [Tax2Amount]"
            X_Str = X_Str & ",SUM(Cash) as [Cash]"
            For i0 As Integer = 2 To 48
                If X_PM_List(i0).ToString.Trim <> "" Then
                    X_Str = X_Str & ",sum([" & X_PM_List(i0).ToString.Trim & "]) as [" & X_PM_List(i0).ToString.Trim & "]"
                End If
            Next i0
            X_Str = X_Str & " into " & X_Temp_Table_Main1 & " from " & X_Temp_Table_Main
            X_Str = X_Str & " group by LOC_CODE order by loc_code"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "select 'Total' as [loc_code]"
            X_Str = X_Str & ",SUM(gross_Amount) as [GrossAmount]"
            X_Str = X_Str & ",SUM(Discount_Amount) as [DiscountAmount]"
            X_Str = X_Str & ",SUM(Net_Amount) as [NetAmount]"
            X_Str = X_Str & ",SUM(TAX1_AMOUNT) as [Tax1Amount]"
            X_Str = X_Str & ",SUM(TAX2_AMOUNT) as [Tax2Amount]"
            X_Str = X_Str & ",SUM(Cash) as [Cash]"
            For i0 As Integer = 2 To 48
                If X_PM_List(i0).ToString.Trim <> "" Then
                    X_Str = X_Str & ",sum([" & X_PM_List(i0).ToString.Trim & "]) as [" & X_PM_List(i0).ToString.Trim & "]"
                End If
            Next i0
            X_Str = X_Str & " into " & X_Temp_Table_Main2 & " from " & X_Temp_Table_Main
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "select * from " & X_Temp_Table_Main2
            X_Str = X_Str & " union all "
            X_Str = X_Str & " select * from " & X_Temp_Table_Main1
            DS_Result = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        End If

        ' On SQL Server, the plain date summary casts Cashier_Settled_Date to DATE, so several
        ' settlement times on one day merge into one row. The cashier log-in variant, and other
        ' engines, group on the full stored value.
        If X_ReportType = "Location+Date Summary" Or X_ReportType = "Location+Date+Cashier LogIn Summary" Then

            X_Str = "create index IDX_" & X_Temp_Table_Main.Trim & " ON " & X_Temp_Table_Main & "(loc_code,Cashier_Settled_Date)"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "select loc_code"

            If M_MS_Sql_Database = True Then
                If X_ReportType = "Location+Date Summary" Then
                    X_Str = X_Str & ",CAST(Cashier_Settled_Date AS DATE) as [Cashier_Settled_Date]"
                Else
                    X_Str = X_Str & ",Cashier_Settled_Date"
                End If
            Else
                X_Str = X_Str & ",Cashier_Settled_Date"
            End If
            X_Str = X_Str & ",SUM(gross_Amount) as [GrossAmount]"
            X_Str = X_Str & ",SUM(Discount_Amount) as [DiscountAmount]"
            X_Str = X_Str & ",SUM(Net_Amount) as [NetAmount]"
            X_Str = X_Str & ",SUM(TAX1_AMOUNT) as [Tax1Amount]"
            X_Str = X_Str & ",SUM(TAX2_AMOUNT) as [Tax2Amount]"
            X_Str = X_Str & ",SUM(Cash) as [Cash]"

            For i0 As Integer = 2 To 48
                If X_PM_List(i0).ToString.Trim <> "" Then
                    X_Str = X_Str & ",sum([" & X_PM_List(i0).ToString.Trim & "]) as [" & X_PM_List(i0).ToString.Trim & "]"
                End If
            Next i0
            X_Str = X_Str & " from " & X_Temp_Table_Main
            If M_MS_Sql_Database = True Then
                If X_ReportType = "Location+Date Summary" Then
                    X_Str = X_Str & " group by LOC_CODE,CAST(Cashier_Settled_Date AS DATE)"
                Else
                    X_Str = X_Str & " group by LOC_CODE,Cashier_Settled_Date"
                End If
            Else
                X_Str = X_Str & " group by LOC_CODE,Cashier_Settled_Date"
            End If
            X_Str = X_Str & " order by Loc_Code,Cashier_Settled_Date"
            DS_Result = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        End If

        ' Clean-up drops the indexes using the table.index form, then every temp table. Errors are
        ' not checked, so dropping a table that the chosen report type never created, such as
        ' Main1 for Bill Wise, does not stop the return.
        X_Str = "drop index " & X_Temp_Table_PM.Trim & ".IDX_" & X_Temp_Table_PM.Trim
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "drop table " & X_Temp_Table_PM
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "drop index " & X_Temp_Table_Main.Trim & ".IDX_" & X_Temp_Table_Main.Trim
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "drop table " & X_Temp_Table_Main
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "drop table " & X_Temp_Table_Main1
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "drop table " & X_Temp_Table_Main2
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "drop table " & X_Temp_Table
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' CloseTrans writes its status into X_Result_Str.
        CloseTrans(X_Result_Str)

        Return DS_Result
    End Function

#End Region


End Class
