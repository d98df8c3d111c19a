' Produces raw-material consumption, stock movement and location profit reports as DataSets. The
' consumption and profit reports copy filtered sales rows into a generated temporary table inside
' a session transaction (using select ... into). They then run one of several grouping queries
' chosen by an exact report-type string, fill derived columns in memory where needed, drop the
' table and close the transaction. The bill-wise consumption and stock reports query the base
' tables directly through GetDataSet. Dates arrive as text between # delimiters, which are turned
' into single quotes on SQL Server.
Partial Public Class Reports

    ''' <summary>
    ''' X_Report_Type must exactly match "Details" or one of the three "Location+..." summary
    ''' strings. x_Loc_code_String, when not blank, is inserted as an IN list, so it must already
    ''' hold quoted, comma-separated codes.
    ''' </summary>
    Function Consumption_Details(ByVal x_Loc_code_String As String, ByVal X_Report_Type As String, ByVal X_From_dd_MMM_yyyy As String, ByVal X_To_dd_MMM_yyyy As String, ByRef X_Result_Str As String) As DataSet

        Dim X_Tmp_DataSet As New DataSet
        Dim X_Tmp_File As String

        X_Tmp_File = M_Proc_Generate_Temp_File_Name("user", True, "cons")

        If Not BeginTrans(X_Result_Str) Then Return Nothing

        X_Str = "select "
        X_Str = X_Str + " POS_LOC_CODE AS [POSLocation]"
        ' The department comes from the menu item's Food_Dept_Code. Menu names and units come from
        ' FI_ITMMAST, and raw-material names and units come from ITMMAST.
        X_Str = X_Str + ",(select Food_Dept_Name from FI_Food_Dept where Food_Dept_Code =b.Food_Dept_Code) as [Department]"
        X_Str = X_Str + ",POS_REF_NO AS [POS_INVOICE]"
        X_Str = X_Str + ",REF_DATE AS [Date]"
        X_Str = X_Str + ",pos_item_cd as [MenuCode]"
        X_Str = X_Str + ",(select item_desc from FI_ITMMAST WHERE ITEM_CD = A.pos_item_cd) AS [MenuName]"
        X_Str = X_Str + ",pos_qty as [MenuQty]"
        X_Str = X_Str + ",(select unit from fi_itmmast where item_cd=a.pos_item_cd) as [MenuCodeUnit]"
        X_Str = X_Str + ",a.item_cd as [RawCode]"
        X_Str = X_Str + ",(select item_desc from ITMMAST WHERE ITEM_CD = A.item_cd) AS [RawName]"
        X_Str = X_Str + ",qty as [RawQty]"
        X_Str = X_Str + ",(select unit from itmmast where item_cd=a.item_cd) as [RawCodeUnit]"
        X_Str = X_Str + ",Raw_Avg_Cost [RawCost]"
        X_Str = X_Str + ",IXBEVO_REF_NO"
        X_Str = X_Str + ",POS_Record_no "
        ' SELECT INTO creates the temp table from this result, so the aliases above become the
        ' column names the report queries below use.
        X_Str = X_Str + " into " & X_Tmp_File
        X_Str = X_Str + " FROM FI_GIISFTR_RM_CONSUMPTION A"
        X_Str = X_Str + " , fi_itmmast b "
        X_Str = X_Str + " where a.POS_Item_Cd = b.item_cd "
        X_Str = X_Str + " and ref_date >=#" & X_From_dd_MMM_yyyy & "#"
        X_Str = X_Str + " and   ref_date <=#" & X_To_dd_MMM_yyyy & "#"

        If Not x_Loc_code_String.Trim = "" Then
            X_Str = X_Str + " and POS_loc_code in (" & x_Loc_code_String & ")"
        End If

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL_Current_Session(X_Str, X_Error)

        If X_Report_Type = "Details" Then

            X_Str = "select "
            X_Str = X_Str + " POSLocation"
            X_Str = X_Str + ",Department"
            X_Str = X_Str + ",RawCode"
            X_Str = X_Str + ",RawName"
            X_Str = X_Str + ",RawQty"
            X_Str = X_Str + ",RawCodeUnit"
            X_Str = X_Str + ",RawCost"
            ' The value of each consumption line is quantity times average cost. For example, 2.5
            ' at 4 gives 10.
            X_Str = X_Str + ",(RawQty*RawCost) as [RawValue]"
            X_Str = X_Str + ",POS_INVOICE"
            X_Str = X_Str + ",Date"
            X_Str = X_Str + ",MenuCode"
            X_Str = X_Str + ",MenuName"
            X_Str = X_Str + ",MenuQty"
            X_Str = X_Str + ",MenuCodeUnit"
            X_Str = X_Str + ",IXBEVO_REF_NO"
            X_Str = X_Str + " from " & X_Tmp_File
            X_Str = X_Str + " ORDER BY POSLocation,POS_INVOICE,POS_Record_no"

        End If

        If X_Report_Type = "Location+Department+Date+Item Summary" Then

            X_Str = "select "
            X_Str = X_Str + " POSLocation"
            X_Str = X_Str + ",Date"
            X_Str = X_Str + ",Department"
            X_Str = X_Str + ",RawCode"
            X_Str = X_Str + ",RawName"

            X_Str = X_Str + ",sum(RawQty) as [TotalRawQty]"
            ' The constant only creates a numeric RawCost column in the result. Every row's value
            ' is replaced in the loop below.
            X_Str = X_Str + ",99999999.9999 as [RawCost]"
            X_Str = X_Str + ",sum(RawQty*RawCost) as [TotalRawValue]"

            ' MAX picks one unit per group, since RawCodeUnit is not among the grouping columns.
            X_Str = X_Str + ",max(RawCodeUnit) as [RawUnit]"
            X_Str = X_Str + " from " & X_Tmp_File
            X_Str = X_Str + " Group by POSLocation,Date,Department,RawCode,RawName"
            X_Str = X_Str + " ORDER BY POSLocation,Date,Department,RawCode,RawName"

        End If

        If X_Report_Type = "Location+Department+Date Summary" Then

            X_Str = "select "
            X_Str = X_Str + " POSLocation"
            X_Str = X_Str + ",Date"
            X_Str = X_Str + ",Department"
            X_Str = X_Str + ",sum(RawQty) as [TotalRawQty]"
            X_Str = X_Str + ",99999999.9999 as [RawCost]"
            X_Str = X_Str + ",sum(RawQty*RawCost) as [TotalRawValue]"

            X_Str = X_Str + " from " & X_Tmp_File
            X_Str = X_Str + " Group by POSLocation,Date,Department"
            X_Str = X_Str + " ORDER BY POSLocation,Date,Department"

        End If

        If X_Report_Type = "Location+Department Summary" Then

            X_Str = "select "
            X_Str = X_Str + " POSLocation"
            X_Str = X_Str + ",Department"

            X_Str = X_Str + ",sum(RawQty) as [TotalRawQty]"
            X_Str = X_Str + ",99999999.9999 as [RawCost]"
            X_Str = X_Str + ",sum(RawQty*RawCost) as [TotalRawValue]"

            X_Str = X_Str + " from " & X_Tmp_File
            X_Str = X_Str + " Group by POSLocation,Department"
            X_Str = X_Str + " ORDER BY POSLocation,Department"

        End If

        X_Tmp_DataSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        If X_Report_Type = "Location+Department+Date+Item Summary" Or X_Report_Type = "Location+Department+Date Summary" _
                    Or X_Report_Type = "Location+Department Summary" Then

            ' For the summaries, RawCost becomes a weighted average: TotalRawValue divided by
            ' TotalRawQty. For example, lines of 2 at 4 and 3 at 6 give 26 / 5 = 5.2. A Null value
            ' becomes 0, and a zero quantity leaves the cost at 0 so that no division by zero
            ' occurs.
            For X_Tmp_I As Integer = 0 To X_Tmp_DataSet.Tables(0).Rows.Count - 1

                X_Tmp_DataSet.Tables(0).Rows(X_Tmp_I).Item("RawCost") = 0

                If IsDBNull(X_Tmp_DataSet.Tables(0).Rows(X_Tmp_I).Item("TotalRawValue")) Then
                    X_Tmp_DataSet.Tables(0).Rows(X_Tmp_I).Item("TotalRawValue") = 0
                End If

                If Not Val(X_Tmp_DataSet.Tables(0).Rows(X_Tmp_I).Item("TotalRawQty")) = 0 Then
                    X_Tmp_DataSet.Tables(0).Rows(X_Tmp_I).Item("RawCost") = X_Tmp_DataSet.Tables(0).Rows(X_Tmp_I).Item("TotalRawValue") / X_Tmp_DataSet.Tables(0).Rows(X_Tmp_I).Item("TotalRawQty")
                End If

            Next

        End If

        ' The table is dropped only after the result has been read into the DataSet.
        X_Str = "drop table " + X_Tmp_File
        ExecuteSQL_Current_Session(X_Str, X_Error)

        CloseTrans(X_Error)

        Consumption_Details = X_Tmp_DataSet

    End Function

    ''' <summary>
    ''' Lists consumption per invoice line for both settled and unsettled sales tables. The LEFT
    ''' JOIN keeps menu lines that have no consumption records, with Null raw columns. A line with
    ''' several raw items appears once per raw item. No location filter is applied. The ORDER BY
    ''' applies to the whole union.
    ''' </summary>
    Function Consumption_Details_POS_BillWise(ByVal X_From_dd_MMM_yyyy As String, ByVal X_To_dd_MMM_yyyy As String, ByRef X_Result_Str As String) As DataSet


        Dim X_Tmp_DataSet As New DataSet

        X_Str = " Select a.LOC_CODE"
        X_Str = X_Str + ",a.REF_NO as [POSInvoiceNo]"
        X_Str = X_Str + ",a.item_cd As [MenuCode]"
        X_Str = X_Str + ",a.ftr_ref_date as [POSInvoiceDate]"
        X_Str = X_Str + ",a.item_desc As [MenuName]"
        X_Str = X_Str + ",a.QTY As [MenuQty] "
        X_Str = X_Str + ",c.ITEM_CD as [RawCode]"
        X_Str = X_Str + ",(SELECT y.ITEM_desc FROM ITMMAST y WHERE y.item_cd=c.item_cd) as [RawItemName]"
        X_Str = X_Str + ",c.qty as [RAWQTY]"
        X_Str = X_Str + ",c.IXBEVO_REF_NO as [DONO]"
        X_Str = X_Str + ",a.record_no"
        X_Str = X_Str + " From fi_giisftr_settled a LEFT JOIN FI_GIISFTR_RM_CONSUMPTION c ON c.pos_LOC_CODE=a.loc_code And c.pos_ref_no=a.ref_no And c.pos_record_no=a.record_no "

        X_Str = X_Str + " where a.ftr_ref_date >=#" & X_From_dd_MMM_yyyy & "#"
        X_Str = X_Str + " And   a.ftr_ref_date <=#" & X_To_dd_MMM_yyyy & "#"

        X_Str = X_Str + " union all"

        X_Str = X_Str + " Select a.LOC_CODE"
        X_Str = X_Str + ",a.REF_NO as [POSInvoiceNo]"
        X_Str = X_Str + ",a.item_cd As [MenuCode]"
        X_Str = X_Str + ",a.ftr_ref_date as [POSInvoiceDate]"
        X_Str = X_Str + ",a.item_desc As [MenuName]"
        X_Str = X_Str + ",a.QTY As [MenuQty]"
        X_Str = X_Str + ",c.ITEM_CD as [RawCode]"
        X_Str = X_Str + ",(SELECT y.ITEM_desc FROM ITMMAST y WHERE y.item_cd=c.item_cd) as [RawItemName]"
        X_Str = X_Str + ",c.qty as [RAWQTY]"
        X_Str = X_Str + ",c.IXBEVO_REF_NO as [DONO]"
        X_Str = X_Str + ",a.record_no"
        X_Str = X_Str + " From fi_giisftr a LEFT JOIN FI_GIISFTR_RM_CONSUMPTION c ON c.pos_LOC_CODE=a.loc_code And c.pos_ref_no=a.ref_no And c.pos_record_no=a.record_no "

        X_Str = X_Str + " where a.ftr_ref_date >=#" & X_From_dd_MMM_yyyy & "#"
        X_Str = X_Str + " And   a.ftr_ref_date <=#" & X_To_dd_MMM_yyyy & "#"

        X_Str = X_Str + " ORDER by a.LOC_CODE, a.REF_NO, a.RECORD_NO"

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        X_Tmp_DataSet = GetDataSet(X_Str, X_Error, "", True)

        Consumption_Details_POS_BillWise = X_Tmp_DataSet

    End Function

    ''' <summary>
    ''' "SUMMARY" computes opening, in, out and closing quantity per item, and "DETAIL" lists
    ''' movements in the date range. Any other value returns the empty DataSet created below.
    ''' </summary>
    Function Stock_Report_Summary_Detail(X_From_dd_MMM_yyyy As String, X_To_dd_MMM_yyyy As String, ByVal X_SUMMARY_OR_DETAIL As String, ByRef X_Result_Str As String) As DataSet

        Dim X_Tmp_DataSet As New DataSet

        If X_SUMMARY_OR_DETAIL = "SUMMARY" Then

            X_Str = " SELECT item_cd,a.ITEM_DESC"

            If M_MS_Access_Database Then
                ' Opening quantity is the sum of all movements before the start date, with 'D'
                ' rows counted as positive and all other rows as negative.
                X_Str = X_Str + ",(SELECT SUM(IIF(DEBIT_CREDIT='D',QTY,QTY*-1)) FROM GIISFTR WHERE ITEM_CD = a.item_cd " &
                         " and  FTR_REF_DATE <#" & X_From_dd_MMM_yyyy & "#) as [OPQty]"
            Else
                X_Str = X_Str + ",(select "
                X_Str = X_Str + " sum(case when  debit_credit='D'"
                X_Str = X_Str + " then QTY"
                X_Str = X_Str + " ELSE"
                X_Str = X_Str + " QTY*-1 "
                X_Str = X_Str + " End)"
                X_Str = X_Str + " from giisftr WHERE ITEM_CD = a.item_cd " &
                         " and  FTR_REF_DATE <# " & X_From_dd_MMM_yyyy & "#)"
                X_Str = X_Str + " as [OPQty]"
            End If

            ' In quantity counts types P, GN, WI and SR, and out quantity counts DO, S, WO and PR,
            ' both within the date range. Movements of any other type are counted only in the
            ' opening balance.
            X_Str = X_Str + ",(SELECT SUM(QTY) FROM GIISFTR WHERE ITEM_CD = a.item_cd and type in('P','GN','WI','SR')" &
                    " and FTR_REF_DATE >=#" & X_From_dd_MMM_yyyy & "# and FTR_REF_DATE <=#" & X_To_dd_MMM_yyyy & "#) as [INQty]"

            X_Str = X_Str + ",(SELECT SUM(QTY) FROM GIISFTR WHERE ITEM_CD = a.item_cd" &
                        " and type IN ('DO','S','WO','PR')" &
                        " and FTR_REF_DATE >=#" & X_From_dd_MMM_yyyy & "#" &
                        " and FTR_REF_DATE <=#" & X_To_dd_MMM_yyyy & "#" &
                        " ) as [OutQty]"

            X_Str = X_Str + ",999999.999 AS [ClosingStk]"
            X_Str = X_Str + ",MIN_STK_LEVEL as [MinStkLev]"
            X_Str = X_Str + ",MAX_STK_LEVEL as [MaxStkLev]"
            X_Str = X_Str + " FROM ITMMAST a    "

            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If

            X_Tmp_DataSet = GetDataSet(X_Str, X_Error, "", True)

            Dim X_OpQty As Double = 0.0
            Dim X_INQTY As Double = 0.0
            Dim X_OUTQTY As Double = 0.0

            ' Closing stock is opening plus in minus out, with Null counted as 0. For example,
            ' opening 10, in 5 and out 3 give 12.
            For X_I As Int16 = 0 To X_Tmp_DataSet.Tables(0).Rows.Count - 1

                If IsDBNull(X_Tmp_DataSet.Tables(0).Rows(X_I).Item("OPQty")) Then
                    X_OpQty = 0.0
                Else
                    X_OpQty = X_Tmp_DataSet.Tables(0).Rows(X_I).Item("OPQty")
                End If

                If IsDBNull(X_Tmp_DataSet.Tables(0).Rows(X_I).Item("INQty")) Then
                    X_INQTY = 0.0
                Else
                    X_INQTY = X_Tmp_DataSet.Tables(0).Rows(X_I).Item("INQty")
                End If

                If IsDBNull(X_Tmp_DataSet.Tables(0).Rows(X_I).Item("OUTQty")) Then
                    X_OUTQTY = 0.0
                Else
                    X_OUTQTY = X_Tmp_DataSet.Tables(0).Rows(X_I).Item("OUTQty")
                End If

                X_Tmp_DataSet.Tables(0).Rows(X_I).Item("ClosingStk") = X_OpQty + X_INQTY - X_OUTQTY

            Next

        End If

        If X_SUMMARY_OR_DETAIL = "DETAIL" Then

            X_Str = "select item_cd,item_desc,ref_no,FTR_REF_DATE as [Date],qty"

            X_Str = X_Str + ",(SELECT  Trancation_Type FROM RefNoRecord WHERE Type = A.TTYPE_CD) AS [Document] "

            If M_MS_Access_Database Then
                ' The IN_OUT text differs by database: Access writes IN or OUT, and other
                ' databases write INPUT or OUTPUT.
                X_Str = X_Str + ",IIF(DEBIT_CREDIT='D','IN','OUT') as [IN_OUT]"
            Else
                X_Str = X_Str + ",case Debit_credit when 'D' then 'INPUT' else 'OUTPUT' END AS [IN_OUT]"
            End If

            X_Str = X_Str + " FROM GIISFTR a"
            X_Str = X_Str + " where FTR_REF_DATE >=#" & X_From_dd_MMM_yyyy & "# "
            X_Str = X_Str + " and FTR_REF_DATE <=#" & X_To_dd_MMM_yyyy & "#"

            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If

            X_Str = X_Str + " order by item_desc,ftr_ref_date"

            X_Tmp_DataSet = GetDataSet(X_Str, X_Error, "", True)

        End If

        Stock_Report_Summary_Detail = X_Tmp_DataSet

    End Function

    ''' <summary>
    ''' Collects sold lines from both settled and unsettled sales into a temp table, then sums sale
    ''' value, cost and profit at the level chosen by X_Report_Type. It returns Nothing with a
    ''' reason in X_Error when the transaction cannot start, the query fails, or no rows are found.
    ''' </summary>
    Function Location_Wise_Dept_Wise_Profit_Report(ByVal X_Selected_Locations As String,
                                                   ByVal X_From_dt_dd_MMM_YYYY As String,
                                                   ByVal X_To_Dt_dd_MMM_yyyy As String,
                                                   ByVal X_Report_Type As String,
                                                   ByRef X_Error As String) As DataSet


        If Not BeginTrans(X_Error) Then Return Nothing

        Dim X_Tmp_TableName As String = M_Proc_Generate_Temp_File_Name("ItemProfit", True, "")
        Dim X_Tmp_DataSet As New DataSet

        X_Str = "Select loc_code As [Location]"
        ' Converting the date with style 102 and casting it to date drops the time part, so lines
        ' group by calendar day. CONVERT here and DATENAME below are SQL Server functions.
        X_Str += ",CAST(Convert(VARCHAR(40), ftr_ref_date, 102) as date  ) as [InvoiceDate]"
        X_Str += ",(select Food_Dept_Name from fi_food_dept where Food_Dept_Code=b.Food_Dept_Code) as [DepartmentName]"
        X_Str += ",a.item_cd as [MenuItemCode]"
        X_Str += ",a.item_desc as [MenuItemName]"

        X_Str += ",rate_wot as [PriceWithoutVAT]"
        X_Str += ",qty as [Quantity]"
        X_Str += ",rate_wot as [SaleRateWitoutVAT]"
        X_Str += ",avg_cost as [CostRate]"
        X_Str += ",Food_Dept_Code"
        ' The INTO in the first branch creates the table from the whole union, so both branches
        ' must return the same columns.
        X_Str += " into " & X_Tmp_TableName
        X_Str += " from fi_giisftr_settled a"
        X_Str += " ,fi_itmmast b  "
        X_Str += " where a.item_cd = b.item_cd "


        X_Str += " and ftr_ref_date >=#" & X_From_dt_dd_MMM_YYYY & "#"
        X_Str += " and ftr_ref_date <=#" & X_To_Dt_dd_MMM_yyyy & "#"


        If Not X_Selected_Locations.Trim = "" Then
            X_Str += " and loc_code in (" & X_Selected_Locations & ")"
        End If

        X_Str += " union all "

        X_Str += " Select loc_code As [Location]"
        X_Str += ",CAST(Convert(VARCHAR(40), ftr_ref_date, 102) as date  ) as [InvoiceDate]"
        X_Str += ",(select Food_Dept_Name from fi_food_dept where Food_Dept_Code=b.Food_Dept_Code) as [DepartmentName]"
        X_Str += ",a.item_cd as [MenuItemCode]"
        X_Str += ",a.item_desc as [MenuItemName]"

        X_Str += ",rate_wot as [PriceWithoutVAT]"
        X_Str += ",qty as [Quantity]"
        X_Str += ",rate_wot as [SaleRateWitoutVAT]"
        X_Str += ",avg_cost as [CostRate]"
        X_Str += ",Food_Dept_Code"

        X_Str += " from fi_giisftr a "
        X_Str += " ,fi_itmmast b  "
        X_Str += " where a.item_cd = b.item_cd "


        X_Str += " and ftr_ref_date >=#" & X_From_dt_dd_MMM_YYYY & "#"
        X_Str += " and ftr_ref_date <=#" & X_To_Dt_dd_MMM_yyyy & "#"


        If Not X_Selected_Locations.Trim = "" Then
            X_Str += " and loc_code in (" & X_Selected_Locations & ")"
        End If

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' A Null cost becomes 0 so that cost and profit sums are not Null. For example, qty 4 at
        ' price 5 with no cost gives sale 20, cost 0 and profit 20.
        X_Str = "update " & X_Tmp_TableName & " set CostRate=0 where CostRate is null"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        If X_Report_Type = "Details" Then

            X_Str = " Select  Location"
            X_Str += ",InvoiceDate"
            X_Str += ",DepartmentName"
            X_Str += ",MenuItemCode"
            X_Str += ",MenuItemName"
            X_Str += ",PriceWithoutVAT"
            X_Str += ",Quantity"
            X_Str += ",SaleRateWitoutVAT"
            X_Str += ",Quantity*PriceWithoutVAT as [SaleValueWitoutVAT]"
            X_Str += ",CostRate"
            X_Str += ",CostRate*Quantity as [CostValue]"

            X_Str += " from " & X_Tmp_TableName

            X_Str += " order by Location,InvoiceDate,DepartmentName,MenuItemCode,MenuItemName"

        End If


        If X_Report_Type = "Location+Department+Date+Item Summary" Then

            X_Str = "select "
            X_Str = X_Str + " Location"
            X_Str = X_Str + ",InvoiceDate"
            X_Str = X_Str + ",DepartmentName"

            X_Str = X_Str + ",MenuItemCode"
            X_Str = X_Str + ",MenuItemName"

            X_Str = X_Str + ",PriceWithoutVAT"

            X_Str = X_Str + ",sum(Quantity) as [TotalQty]"
            X_Str = X_Str + ",sum(Quantity*PriceWithoutVAT) as [TotalSaleValueWitoutVAT]"

            X_Str = X_Str + ",sum(CostRate*Quantity) as [TotalCostValue]"

            ' Profit is sale value minus cost value. For example, 3 units at 10 with a cost rate
            ' of 6 give 30 - 18 = 12.
            X_Str = X_Str + ",(sum(Quantity*PriceWithoutVAT)-sum(CostRate*Quantity)) as [TotalProfitValue]"

            X_Str = X_Str + " from " & X_Tmp_TableName
            ' PriceWithoutVAT is part of the grouping, so the same item sold at two prices
            ' produces two rows.
            X_Str = X_Str + " group by Location,InvoiceDate,DepartmentName,MenuItemCode,MenuItemName,PriceWithoutVAT"
            X_Str = X_Str + " order by Location,InvoiceDate,DepartmentName,MenuItemCode,MenuItemName,PriceWithoutVAT"

        End If

        If X_Report_Type = "Location+Department+Date Summary" Then

            X_Str = "select "
            X_Str = X_Str + " Location"
            X_Str = X_Str + ",InvoiceDate"
            X_Str = X_Str + ",DATENAME(Weekday, InvoiceDate) As [Day]"
            X_Str = X_Str + ",DepartmentName"

            X_Str = X_Str + ",sum(Quantity) as [TotalQty]"
            X_Str = X_Str + ",sum(Quantity*PriceWithoutVAT) as [TotalSaleValueWitoutVAT]"

            X_Str = X_Str + ",sum(CostRate*Quantity) as [TotalCostValue]"

            X_Str = X_Str + ",(sum(Quantity*PriceWithoutVAT)-sum(CostRate*Quantity)) as [TotalProfitValue]"

            X_Str = X_Str + " from " & X_Tmp_TableName
            X_Str = X_Str + " group by Location,InvoiceDate,DepartmentName"
            X_Str = X_Str + " order by Location,InvoiceDate,DepartmentName"

        End If

        If X_Report_Type = "Location+Department Summary" Then

            X_Str = "select "
            X_Str = X_Str + " Location"
            X_Str = X_Str + ",DepartmentName"

            X_Str = X_Str + ",sum(Quantity) as [TotalQty]"
            X_Str = X_Str + ",sum(Quantity*PriceWithoutVAT) as [TotalSaleValueWitoutVAT]"

            X_Str = X_Str + ",sum(CostRate*Quantity) as [TotalCostValue]"

            X_Str = X_Str + ",(sum(Quantity*PriceWithoutVAT)-sum(CostRate*Quantity)) as [TotalProfitValue]"

            X_Str = X_Str + " from " & X_Tmp_TableName
            X_Str = X_Str + " group by Location,DepartmentName"
            X_Str = X_Str + " order by Location,DepartmentName"

        End If

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        X_Tmp_DataSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        Dim X_Drop_Error As String = ""

        ' Every failure path drops the temp table and closes the transaction using X_Drop_Error,
        ' so X_Error keeps the message meant for the caller.
        If Not X_Error.Trim = "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            ExecuteSQL_Current_Session("drop table " & X_Tmp_TableName, X_Drop_Error)
            CloseTrans(X_Drop_Error)
            Return Nothing
        End If

        If X_Tmp_DataSet Is Nothing Then
            X_Error = "Report not created.....!"
            ExecuteSQL_Current_Session("drop table " & X_Tmp_TableName, X_Drop_Error)
            CloseTrans(X_Drop_Error)
            Return Nothing

        End If

        ' An empty result is reported as "Record not found" and returns Nothing rather than an
        ' empty DataSet.
        If X_Tmp_DataSet.Tables(0).Rows.Count = 0 Then
            X_Error = "Record not found.....!"
            ExecuteSQL_Current_Session("drop table " & X_Tmp_TableName, X_Drop_Error)
            CloseTrans(X_Drop_Error)
            Return Nothing
        End If

        X_Str = "drop table " & X_Tmp_TableName
        ExecuteSQL_Current_Session(X_Str, X_Error)

        CloseTrans(X_Error)

        Return X_Tmp_DataSet

    End Function

End Class
