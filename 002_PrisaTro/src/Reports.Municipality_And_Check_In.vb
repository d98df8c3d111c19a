' Builds three report datasets (municipality and tax sale lines, pending bills per corporate
' customer, and user check-in logs) by writing SQL text that stages rows in temporary tables named
' per user. Each temporary table is then reshaped with further statements, read into a DataSet and
' dropped. Date bounds are written between # delimiters, which become single quotes when
' M_MS_Sql_Database is set. The municipality report runs its statements through ExecuteSQL and
' GetDataSet. The other two open a transaction with BeginTrans and close it with CloseTrans, and
' use the current-session variants of those calls in between.
Option Strict Off
Option Explicit On

Partial Public Class Reports

    ''' <summary>
    ''' Returns a DataSet shaped by X_Report_Type, which is compared as an exact string. If the type
    ''' matches none of the branches, the empty DataSet created at the start is returned.
    ''' X_Return_File_Name is both an input and an output: for Category_Item_Wise_Summary, a
    ''' non-blank value keeps the result table and sends back its name instead of dropping it.
    ''' X_Result_Str is not written here.
    ''' </summary>
    Public Function Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(ByVal X_From As String, ByVal X_To As String, ByVal X_Loc_Code_String As String, ByVal X_Called_From_LOCAL_POS As Boolean, ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, ByVal X_Report_Type As String, ByVal X_Unsettled_Bill_Required As Boolean, ByRef X_Result_Str As String, ByRef X_Return_File_Name As String) As DataSet
        Dim X_Ds As New DataSet
        Dim X_Ds_Catgegory As New DataSet
        Dim X_Str_Descri As String = ""
        Dim X_File_Name As String = PrisaTro.M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Mun_Temp_File_Name As String = PrisaTro.M_Proc_Generate_Temp_File_Name(M_User_Name, True, "TeMun")
        Dim TT1 As String = "============="
        Dim X_Total_Invoice_Values As Double = 0
        Dim X_Total_Amount_Without_TAX As Double = 0
        Dim X_Total_Basic_TAX_Amount As Double = 0
        Dim X_Total_Service_Charge As Double = 0
        Dim X_TOtal_Service_Charge_TAX_Amount As Double = 0
        ' This table is created from the settled bill headers with the same date basis and
        ' locations as the report, and is dropped at the very end.
        Dim X_Temp_REF_File_With_Location As String = PrisaTro.M_Proc_Generate_Temp_File_Name(M_User_Name, True, "loc_code")
        Dim X_Outlet_FOR_Network As String
        X_Str = "select loc_code,ref_no "
        X_Str += " into " + X_Temp_REF_File_With_Location
        X_Str += " from fi_giishead_settled  "
        ' The value "Cashier Date" filters on Cashier_Settled_Date. Any other value filters on the
        ' sale date ref_date.
        If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
            X_Str = X_Str & " WHERE  Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str = X_Str & " And Cashier_Settled_Date  <=#" & X_To & "#"
        Else
            X_Str = X_Str & " WHERE  ref_date  >=#" & X_From & "#"
            X_Str = X_Str & " And ref_date  <=#" & X_To & "#"
        End If
        If X_Loc_Code_String <> "" Then
            X_Str += " And loc_code in (" + X_Loc_Code_String + ")"
        End If
        ' Dates are written in the # form used by Access, and on SQL Server every # becomes a
        ' quote. Because Replace works on the whole statement, any # inside X_Loc_Code_String is
        ' changed as well.
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL_Current_Session(X_Str, X_Error)
        '-- Insert Un Settled Bill----------------------------------------------

        X_Str = " SELECT a.ref_no as [BillNo]"
        X_Str += ",b.ref_date as [BillDate]"
        X_Str += ",ITEM_DESC"
        X_Str += ",Rate AS [ItemRate]"
        ' BasicRate takes the per-unit service charge out of the pre-tax rate. For example,
        ' Rate_WOT 105, SC_AMT 5, Qty 2 and TAX1 5 give BasicRate 100, BasicAmt 200, ServiceAMT
        ' 10, BasicTAXAmt 10 and TAXonService 0.5.
        X_Str += ",(Rate_WOT-SC_AMT) AS [BasicRate]"
        X_Str += ",QTY"
        X_Str += ",(Rate_WOT-SC_AMT)*Qty AS [BasicAmt]"
        X_Str += ",MC_PER as [MunicipalityPercentage]"
        X_Str += ",MC_AMT*Qty as [MunicipalityAMT]"
        X_Str += ",SC_PER as [ServiceChargePer]"
        X_Str += ",(SC_AMT*Qty) as [ServiceAMT]"
        X_Str += ",((Rate_WOT-SC_AMT)*qty*TAX1)/100 as [BasicTAXAmt]"
        X_Str += ",((SC_AMT)*qty*TAX1)/100 as [TAXonService]"
        ' This column is only a placeholder in the select. The update further down overwrites
        ' every row with BasicTAXAmt+TAXonService.
        X_Str += ",9999999999.999999 as [TotalTAXAmount]"
        X_Str += ",'Un-Settled' as [Status]"
        ' The category is looked up per line from the item master by item code. It groups the
        ' DateWiseSummary, Category Summary and Category_Item_Wise_Summary outputs.
        X_Str += ",(select TYPE_OF_ITEM from fi_itmmast where item_cd =a.item_cd) as [ItemCategory]"

        ' SELECT INTO creates the staging table from these sixteen columns. The settled insert
        ' below has no column list, so it must keep this exact column order.
        X_Str += " into " + X_Mun_Temp_File_Name
        X_Str += " FROM FI_GIISFTR a "
        X_Str += " ,FI_GIISHEAD B "
        X_Str += " WHERE A.REF_NO = B.REF_NO"
        X_Str += " AND A.LOC_CODE = B.LOC_CODE"
        ' Unsettled lines are always filtered on ref_date, whatever
        ' X_Filt_Cashier_Date_OR_Settled_Date says.
        X_Str += " and ref_date  >=#" + X_From + "#"
        X_Str += " and ref_Date  <=#" + X_To + "#"
        If X_Loc_Code_String.Trim <> "" Then
            X_Str += " and a.loc_code in (" + X_Loc_Code_String + ")"
        End If
        ' The condition 1=-1 is never true. The table is still created with its columns but holds
        ' no unsettled rows, so the alter and insert that follow still find it.
        If X_Unsettled_Bill_Required = False Then
            X_Str += " and 1=-1"
        End If
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL(X_Str, X_Error)
        'Insert Settled Bill
        If M_MS_Sql_Database Then
            ' The two settlement dates are added after creation, so they become the last two
            ' columns and stay null on unsettled rows. The date type differs between SQL Server
            ' and Access.
            X_Str = "alter table " & X_Mun_Temp_File_Name & " add Settle_DT datetime,Cashier_Settled_Date datetime"
        Else
            X_Str = "alter table " & X_Mun_Temp_File_Name & " add Settle_DT date,Cashier_Settled_Date date"
        End If

        ExecuteSQL(X_Str, X_Error)

        ' The insert is positional: the sixteen columns above followed by Settle_DT and
        ' Cashier_Settled_Date, eighteen in total, matching the altered table.
        X_Str = " insert into " + X_Mun_Temp_File_Name

        X_Str += " SELECT a.ref_no as [BillNo]"
        X_Str += ",b.ref_date as [BillDate]"
        X_Str += ",ITEM_DESC"
        X_Str += ",Rate AS [ItemRate]"
        X_Str += ",(Rate_WOT-SC_AMT) AS [BasicRate]"
        X_Str += ",QTY"
        X_Str += ",(Rate_WOT-SC_AMT)*Qty AS [BasicAmt]"
        X_Str += ",MC_PER as [MunicipalityPercentage]"
        X_Str += ",MC_AMT*Qty as [MunicipalityAMT]"
        X_Str += ",SC_PER as [ServiceChargePer]"
        X_Str += ",(SC_AMT*Qty) as [ServiceAMT]"
        X_Str += ",((Rate_WOT-SC_AMT)*qty*TAX1)/100 as [BasicTAXAmt]"
        X_Str += ",((SC_AMT)*qty*TAX1)/100 as [TAXonService]"
        X_Str += ",9999999999.999999 as [TotalTAXAmount]"
        X_Str += ",'Settled' as [Status]"
        X_Str += ",(select TYPE_OF_ITEM from fi_itmmast where item_cd =a.item_cd) as [ItemCategory]"
        X_Str += ",Settle_DT"

        X_Str += ",Cashier_Settled_Date"

        X_Str += " FROM FI_GIISFTR_settled a "
        X_Str += " ,FI_GIISHEAD_settled B "
        X_Str += " WHERE A.REF_NO = B.REF_NO"
        X_Str += " AND A.LOC_CODE = B.LOC_CODE"

        If X_Loc_Code_String.Trim <> "" Then
            X_Str += " and a.loc_code in (" + X_Loc_Code_String + ")"
        End If

        ' Settled lines use a three-way date basis. "Cashier Date" uses the cashier settlement
        ' date, "Sale Date" uses ref_date, and any other value uses Settle_DT.
        If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
            X_Str = X_Str & " and Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Cashier_Settled_Date  <=#" & X_To & "#"
        ElseIf X_Filt_Cashier_Date_OR_Settled_Date = "Sale Date" Then
            X_Str = X_Str & " and ref_date  >=#" & X_From & "#"
            X_Str = X_Str & " and ref_Date  <=#" & X_To & "#"
        Else
            X_Str = X_Str & " and Settle_DT  >=#" & X_From & "#"
            X_Str = X_Str & " and Settle_DT  <=#" & X_To & "#"
        End If

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL(X_Str, X_Error)
        ' A null TAX1 makes both tax columns null. Zeroing them first keeps the sum below from
        ' turning null, which would drop those lines out of every tax total.
        X_Str = "update " & X_Mun_Temp_File_Name & " set BasicTAXAmt = 0 where BasicTAXAmt is null "
        ExecuteSQL(X_Str, X_Error)
        X_Str = "update " & X_Mun_Temp_File_Name & " set TAXonService = 0 where TAXonService is null "
        ExecuteSQL(X_Str, X_Error)
        X_Str = "update " & X_Mun_Temp_File_Name & " set TotalTAXAmount=BasicTAXAmt+TAXonService"
        ExecuteSQL(X_Str, X_Error)


        If X_Report_Type = "Item Wise" Then

            X_Str = "select * from " + X_Mun_Temp_File_Name

            X_Ds = GetDataSet(X_Str, X_Error, "", True)

        End If

        ' Grouping by both billno and Status means a bill number found in both the unsettled and
        ' the settled tables yields two rows. TotalInvAmt adds basic, municipality, service and
        ' total tax; the example line gives 200+0+10+10.5 = 220.5.
        If X_Report_Type = "Invoice Wise" Then
            X_Str = " select billno"
            X_Str += ",sum(BasicAmt+MunicipalityAMT+ServiceAMT+TotalTAXAmount) as [TotalInvAmt]"
            X_Str += ",sum(Basicamt) as [BasicAmt]"
            X_Str += ",sum(MunicipalityAMT) as [MunicipalityAMT]"
            X_Str += ",sum(ServiceAMT) as [ServiceAMT]"
            X_Str += ",sum(BasicTAXAmt) as [BasicTAXAmt]"
            X_Str += ",sum(TAXonService) as [TAXonService]"
            X_Str += ",sum(TotalTAXAmount) as [TotalTAXAmount]"
            X_Str += ",Status"
            X_Str += " from " + X_Mun_Temp_File_Name
            X_Str += " group by billno,Status"
            X_Ds = GetDataSet(X_Str, X_Error, "", True)

        End If

        ' With no group by, this returns exactly one row of grand totals over all staged lines.
        If X_Report_Type = "Summary" Then
            X_Str = " select   "

            X_Str += " sum(BasicAmt+MunicipalityAMT+ServiceAMT+TotalTAXAmount) as [TotalAmt]"
            X_Str += ",sum(Basicamt) as [BasicAmt]"
            X_Str += ",sum(MunicipalityAMT) as [MunicipalityAMT]"
            X_Str += ",sum(ServiceAMT) as [ServiceAMT]"
            X_Str += ",sum(BasicTAXAmt) as [BasicTAXAmt]"
            X_Str += ",sum(TAXonService) as [TAXonService]"
            X_Str += ",sum(TotalTAXAmount) as [TotalTAXAmount]"
            X_Str += " from " + X_Mun_Temp_File_Name
            X_Ds = GetDataSet(X_Str, X_Error, "", True)

        End If

        ' Builds a pivot with one row per bill date and one value column per distinct item
        ' category, followed by the municipality, service and tax totals. The CONVERT and DATENAME
        ' functions make this branch SQL Server syntax.
        If X_Report_Type = "DateWiseSummary" Then
            Dim X_Mun_Temp_File_Name1 As String = PrisaTro.M_Proc_Generate_Temp_File_Name(M_User_Name, True, "TeMun")
            X_Str = "select distinct itemCategory as [Catge] from " + X_Mun_Temp_File_Name
            X_Ds_Catgegory = GetDataSet(X_Str, X_Error, "", True)


            ' Style 106 turns a datetime into day-month-year text with no time part, so all lines
            ' of one calendar day fall into one group. The weekday is fetched by a correlated top
            ' 1 subquery because billdate itself is not a grouping column.
            X_Str = "Select Convert(varchar(40), billdate, 106) as [Date] "
            X_Str += ",(select top 1 DATENAME(WEEKDAY, billdate) from " + X_Mun_Temp_File_Name + " where Convert(varchar(40), billdate, 106) = Convert(varchar(40), a.billdate, 106) ) as [Day],"

            If Not X_Ds_Catgegory Is Nothing Then
                If X_Ds_Catgegory.Tables(0).Rows.Count > 0 Then
                    For L_Cntr As Short = 0 To CShort(X_Ds_Catgegory.Tables(0).Rows.Count - 1)
                        ' Each category becomes a correlated sum for that day. Quotes are doubled
                        ' inside the literal, and the trimmed category name becomes the bracketed
                        ' column name.
                        X_Str += "(select sum(BasicRate*qty) from " + X_Mun_Temp_File_Name + " where itemCategory='" & X_Ds_Catgegory.Tables(0).Rows(L_Cntr).Item(0).ToString.Replace("'", "''") & "' and Convert(varchar(40), billdate, 106) = Convert(varchar(40), a.billdate, 106) )  as [" & X_Ds_Catgegory.Tables(0).Rows(L_Cntr).Item(0).ToString.Trim & "],"
                    Next L_Cntr
                End If
            End If
            ' Every appended fragment ends in a comma, so cutting the last character removes the
            ' trailing one. This holds even when no category columns were added, because the Day
            ' fragment also ends in a comma.
            X_Str = X_Str.Substring(0, X_Str.Trim.Length - 1)
            X_Str += ",sum(MunicipalityAMT) as [MunicipalityValue],sum(ServiceAMT) as [ServiceValue],sum(BasicTAXAmt) as [TAXonBasicValue]"
            X_Str += ",sum(TAXonService) as [TAXonServiceValue],sum((BasicRate*qty)+MunicipalityAMT+ServiceAMT+BasicTAXAmt+TAXonService) as [TotalValue] "

            X_Str += " from " + X_Mun_Temp_File_Name + " a"
            X_Str += " group by CONVERT(varchar(40),billdate,106)"
            ' Converting the day text back to datetime sorts the rows by date rather than
            ' alphabetically by the text.
            X_Str += " order by CONVERT(datetime, Convert(varchar(40), billdate, 106))"

            X_Ds = GetDataSet(X_Str, X_Error, "", True)
        End If

        If X_Report_Type = "Category Summary" Then
            X_Str = " Select ItemCategory"
            X_Str += ",Status"
            X_Str += ",sum(BasicRate*qty) as [BasicValue]"
            X_Str += ",sum(MunicipalityAMT) as [MunicipalityValue]"
            X_Str += ",sum(ServiceAMT) as [ServiceValue]"
            X_Str += ",sum(BasicTAXAmt) as [TAXonBasicValue]"
            X_Str += ",sum(TAXonService) as [TAXonServiceValue]"
            X_Str += ",sum((BasicRate*qty)+MunicipalityAMT+ServiceAMT+BasicTAXAmt+TAXonService) as [TotalValue]"
            X_Str += " from " + X_Mun_Temp_File_Name
            X_Str += " group by ItemCategory,Status"
            X_Ds = GetDataSet(X_Str, X_Error, "", True)
            ' The grand total adds each group's TotalValue rounded to two places. The percentages
            ' below are taken against this rounded total.
            Dim X_Total_Item_Sale As Double = 0
            For L_Cntr As Short = 0 To CShort(X_Ds.Tables(0).Rows.Count - 1)
                X_Total_Item_Sale = X_Total_Item_Sale + Math.Round(Val(X_Ds.Tables(0).Rows(L_Cntr)("TotalValue").ToString.Trim), 2)
            Next L_Cntr

            For L_Cntr As Short = 0 To CShort(X_Ds.Tables(0).Rows.Count - 1)
                X_Str = X_Ds.Tables(0).Rows(L_Cntr)("ItemCategory").ToString.Trim
                ' The category label gains its share of the total. For example, 250 out of 1000
                ' becomes "Food (25.00%)".
                X_Str = X_Str & " (" & FormatNumber((X_Ds.Tables(0).Rows(L_Cntr)("TotalValue") / X_Total_Item_Sale) * 100, 2, TriState.True, TriState.UseDefault, TriState.UseDefault) & "%)"
                X_Ds.Tables(0).Rows(L_Cntr)("ItemCategory") = X_Str
            Next

            ' The appended total row sets only ItemCategory and TotalValue, so every other column
            ' in it is DBNull.
            X_Ds.Tables(0).Rows.Add()
            X_Ds.Tables(0).Rows(X_Ds.Tables(0).Rows.Count - 1)("ItemCategory") = "Total"
            X_Ds.Tables(0).Rows(X_Ds.Tables(0).Rows.Count - 1)("TotalValue") = X_Total_Item_Sale

        End If

        ' Fills a three-column table in insertion order. For each category it adds a "Group :
        ' name" row with the category totals, then one row per item description, then a final
        ' "Total :" row with the grand totals.
        If X_Report_Type = "Category_Item_Wise_Summary" Then
            Dim Y_Temp_File As String = PrisaTro.M_Proc_Generate_Temp_File_Name(M_User_Name, True, "TeMun10")
            X_Str = "Create table " + Y_Temp_File + "(Type nvarchar(249),Qty float,Amount float) "
            ExecuteSQL(X_Str, X_Error)
            X_Str = "Select distinct ITEMCATEGORY from " + X_Mun_Temp_File_Name + " order by ITEMCATEGORY"
            X_Ds_Catgegory = GetDataSet(X_Str, X_Error, "", True)

            Dim X_Total_Amt As Double = 0
            Dim X_Total_Qty As Double = 0
            If Not X_Ds_Catgegory Is Nothing Then
                Dim X_Ds_Data As New DataSet
                Dim X_Sale_Amt As Double = 0

                If X_Ds_Catgegory.Tables(0).Rows.Count > 0 Then
                    For L_Cntr As Integer = 0 To X_Ds_Catgegory.Tables(0).Rows.Count - 1
                        Dim X_Qty As Double = 0
                        Dim X_Amt As Double = 0
                        ' Category quantity and amount come from one aggregate query. A DBNull sum
                        ' is treated as 0 and is left out of the running totals.
                        X_Str = "Select sum(Qty)"
                        X_Str += ",sum((BasicRate*qty)+MunicipalityAMT+ServiceAMT+BasicTAXAmt+TAXonService) "

                        X_Str += " from " + X_Mun_Temp_File_Name
                        X_Str += " where ItemCategory='" & X_Ds_Catgegory.Tables(0).Rows(L_Cntr).Item(0).ToString.Trim.Replace("'", "''") & "'"
                        X_Ds_Data = GetDataSet(X_Str, X_Error, "", True)
                        If Not X_Ds_Data Is Nothing Then
                            If X_Ds_Data.Tables(0).Rows.Count > 0 Then
                                If Not IsDBNull(X_Ds_Data.Tables(0).Rows(0).Item(0)) Then
                                    X_Qty = Val(X_Ds_Data.Tables(0).Rows(0).Item(0))
                                    X_Total_Qty += X_Qty
                                End If
                                If Not IsDBNull(X_Ds_Data.Tables(0).Rows(0).Item(1)) Then
                                    X_Amt = Val(X_Ds_Data.Tables(0).Rows(0).Item(1))
                                    X_Total_Amt += X_Amt
                                End If
                            End If

                            X_Str = "Group : " + X_Ds_Catgegory.Tables(0).Rows(L_Cntr).Item(0).ToString.Trim

                            X_Str = "insert into " & Y_Temp_File & "(Type,Qty,Amount) values" & "('" & X_Str.Replace("'", "''") & "'," & X_Qty & "," & X_Amt & ")"

                            ExecuteSQL(X_Str, X_Error)

                            X_Str = "insert into " & Y_Temp_File & "(Type,Qty,Amount) "
                            X_Str += " select item_desc"
                            X_Str += ",sum(qty),sum((BasicRate*qty)+MunicipalityAMT+ServiceAMT+BasicTAXAmt+TAXonService) "
                            X_Str += " from " + X_Mun_Temp_File_Name
                            X_Str += " where ITEMCATEGORY='" & X_Ds_Catgegory.Tables(0).Rows(L_Cntr).Item(0).ToString.Trim.Replace("'", "''") & "'"
                            X_Str += " group by item_desc "
                            ' Items whose quantity nets to zero are left out of the item rows.
                            ' Their amounts still count in the group row and the grand total
                            ' computed above.
                            X_Str += " having sum(qty) <> 0  "
                            ExecuteSQL(X_Str, X_Error)
                        End If

                    Next L_Cntr
                    X_Str = "insert into " & Y_Temp_File & "(Type,Qty,Amount) values" & "('Total :'," & X_Total_Qty & "," & X_Total_Amt & ")"
                    ExecuteSQL(X_Str, X_Error)

                    X_Str = "select * from " + Y_Temp_File
                    X_Ds = GetDataSet(X_Str, X_Error, "", True)

                    ' A blank X_Return_File_Name drops the result table once it has been read.
                    ' Otherwise the table is kept and its name is returned, so dropping it becomes
                    ' the caller's job.
                    If X_Return_File_Name.Trim = "" Then
                        X_Str = "drop table " + Y_Temp_File
                        ExecuteSQL(X_Str, X_Error)
                    Else
                        X_Return_File_Name = Y_Temp_File
                    End If
                Else
                    ' When no categories are found, the empty result table is dropped and X_Ds
                    ' keeps the empty DataSet it started with.
                    X_Str = "drop table " + Y_Temp_File
                    ExecuteSQL(X_Str, X_Error)
                End If
            Else
                X_Str = "drop table " + Y_Temp_File
                ExecuteSQL(X_Str, X_Error)
            End If

        End If

        ' Both staging tables are dropped whichever report type ran.
        X_Str = "drop table " + X_Mun_Temp_File_Name
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop table " + X_Temp_REF_File_With_Location
        ExecuteSQL(X_Str, X_Error)

        Return X_Ds

    End Function

    ''' <summary>
    ''' X_CustomerID_String is a comma-separated list, and each entry yields one block of bills plus
    ''' a total row. An entry of "All" selects OrderType 4 instead of one CustomerID. Nothing is
    ''' returned if BeginTrans fails or the list is blank; in the blank case the transaction is
    ''' closed first.
    ''' </summary>
    Public Function Bill_Pending_For_Corporate_Customer(ByVal X_From As String, ByVal X_To As String, ByVal X_CustomerID_String As String, ByVal X_Summary_Yes_No As String, ByRef X_Result_Str As String) As DataSet
        Dim X_Ds_Sale As New DataSet
        Dim X_Str_Descri As String = ""
        Dim TEMP_File As String = PrisaTro.M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim TT1 As String = "============="
        Dim X_Str1 As String
        Dim X_Net_Amount As Double
        Dim L_Cntr As Short

        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If

        If X_CustomerID_String.Trim = "" Then
            CloseTrans(X_Result_Str)
            Return Nothing
        End If

        Dim X_CustomerID_Array() As String

        X_CustomerID_Array = X_CustomerID_String.Split(CType(",", Char))
        ' REF_NOC is a text copy of the integer REF_NO, so total rows can show "Total" while
        ' REF_NO keeps 0 for sorting.
        X_Str = "create table " + TEMP_File + "(REF_NOC VARCHAR(30),REF_NO int,ref_date datetime,Net_Amount float,CustName varchar(100),SRNO INT )"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Split always returns at least one element, so a list with no commas gives a single pass.
        For L_Cntr = 0 To CShort(UBound(X_CustomerID_Array))
            Dim X_Sr_NO As Integer = L_Cntr * 10
            X_Str = "insert into " + TEMP_File + "("
            X_Str += "ref_no"
            X_Str += ",ref_date"
            X_Str += ",net_amount"
            X_Str += ",CustName"
            X_Str += ",srno"
            X_Str += ")"
            X_Str += " Select "
            X_Str += "  REF_NO "
            X_Str += " ,REF_DATE  "
            X_Str += " ,Net_Amount "
            X_Str += " ,(Select FName from FI_Caller_Master  where  CallerIDNumber =a.CustomerID) "
            ' SRNO is the one-based position of the entry in the list. It ties each bill and its
            ' total row to the same block.
            X_Str += "," & CInt(L_Cntr + 1)
            X_Str += " from FI_giishead a "
            X_Str = X_Str & " WHERE  ref_Date  >=#" & X_From & "#"
            X_Str = X_Str & " And ref_Date  <=#" & X_To & "#"

            If X_CustomerID_Array(L_Cntr).ToString.Trim <> "All" Then
                X_Str = X_Str & " And CustomerID = " & X_CustomerID_Array(L_Cntr).ToString.Trim
            Else
                X_Str = X_Str & " And OrderType=4"
            End If

            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If

            ExecuteSQL_Current_Session(X_Str, X_Error)

            ' An aggregate without group by always returns one row, so every entry gets a total
            ' row even with no bills; its Net_Amount is then null. Its ref_no is 0 and its
            ' ref_date stays null.
            X_Str = "insert into " + TEMP_File + "("
            X_Str += "ref_no"
            X_Str += ",net_amount"
            X_Str += ",CustName"
            X_Str += ",srno"
            X_Str += ")"
            X_Str += " Select "
            X_Str += " 0  "
            X_Str += " ,sum(Net_Amount) "
            X_Str += " ,'**Total**' "
            X_Str += "," & CInt(L_Cntr + 1)
            X_Str += " from FI_giishead a "
            X_Str = X_Str & " WHERE  ref_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and ref_Date  <=#" & X_To & "#"

            If X_CustomerID_Array(L_Cntr).ToString.Trim <> "All" Then
                X_Str = X_Str & " and CustomerID = " & X_CustomerID_Array(L_Cntr).ToString.Trim
            Else
                X_Str = X_Str & " and OrderType=4"
            End If

            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If

            ExecuteSQL_Current_Session(X_Str, X_Error)

        Next L_Cntr

        ' Total rows are marked by ref_no 0. They are relabelled after the plain copy so that the
        ' total rows end up showing "Total".
        X_Str = "update " + TEMP_File + " set REF_NOC= REF_NO "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " + TEMP_File + " set REF_NOC= 'Total' where ref_no = 0"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' "No" gives the detail listing and any other value gives the summary. Sorting by REF_NO
        ' descending within each block puts the total row, with ref_no 0, after the bills with
        ' positive numbers.
        If X_Summary_Yes_No = "No" Then
            X_Str = "  select "

            X_Str += " CustName as [Customer]"
            X_Str += " ,REF_NOC as [Invoice No]"
            X_Str += " ,REF_DATE as [Invoice DateTime]"
            X_Str += " ,Net_Amount as [Net Amount]"
            X_Str += " from " + TEMP_File
            X_Str += " order by SrNo ASC, REF_NO DESC"
            X_Ds_Sale = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        Else
            ' The summary groups by customer name, so customers sharing an FName merge. All
            ' "**Total**" rows form one group whose sum is the total of all the blocks.
            X_Str = "select CustName as [Customer],Sum(Net_Amount) as [TotalOutStanding]"
            X_Str += " from " + TEMP_File
            X_Str += " group by CustName"
            X_Str += " order by CustName"
            X_Ds_Sale = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        End If
        X_Str = "drop table " + TEMP_File
        ExecuteSQL_Current_Session(X_Str, X_Error)

        CloseTrans(X_Result_Str)
        Return X_Ds_Sale
    End Function


    ''' <summary>
    ''' Lists check-in sessions whose check-in time falls in the range, with duration shown as hours
    ''' and minutes. Nothing is returned if BeginTrans fails.
    ''' </summary>
    Public Function Check_IN_Logs_Report(ByVal X_From As String, ByVal X_To As String, ByVal X_Loc_Code_String As String, ByVal X_Called_From_LOCAL_POS As Boolean, ByRef X_Result_Str As String) As DataSet
        Dim X_Ds As New DataSet
        Dim X_Ds1 As New DataSet
        Dim X_Str_Descri As String = ""
        Dim X_File_Name As String = PrisaTro.M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim TT1 As String = "============="
        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If

        X_Str = "select user_name as [User]"
        ' Access and SQL Server need different date formatting and datediff syntax. Both return
        ' Duration as whole minutes between check-in and check-out.
        If M_MS_Access_Database Then
            X_Str += ",format(check_in_dt,'dd-mmm-yyyy hh:mm') as [Check IN DateTime]"
            X_Str += ",format(check_out_dt,'dd-mmm-yyyy hh:mm') as [Check OUT DateTime]"
            X_Str += ",datediff('n',check_in_dt,check_out_dt) as [Duration]"
        Else
            X_Str += ",rtrim(ltrim(convert(varchar(25),check_in_dt,106))) + ' '+ convert(varchar(25),check_in_dt,108) as [Check IN DateTime]"
            X_Str += ",rtrim(ltrim(convert(varchar(25),check_out_dt,106))) + ' '+ convert(varchar(25),check_out_dt,108) as [Check OUT DateTime]"
            X_Str += ",datediff(n,check_in_dt,check_out_dt) as [Duration]"
        End If

        ' space(20) makes SELECT INTO create a text column wide enough for the hh:mm strings
        ' written later. It is then cleared to empty.
        X_Str += ",space(20) as [HourMin]"

        X_Str += ",StationName "
        X_Str += ",Computer_Name as [ComputerName]"
        X_Str += ",MAC_Address as [MACAddress]"
        X_Str += " into " + X_File_Name
        X_Str += " from User_Check_IN"
        X_Str += " where check_in_dt  >=#" & X_From & "#"
        X_Str += " and   check_in_dt  <=#" & X_To & "#"

        If X_Loc_Code_String.Trim <> "" Then
            X_Str += " and loc_code in (" + X_Loc_Code_String + ")"
        End If

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " + X_File_Name + " set HourMin = ''"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "select * from " + X_File_Name
        X_Ds1 = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        Dim X_String As String
        Dim LCntr As Long
        For LCntr = 0 To X_Ds1.Tables(0).Rows.Count - 1
            ' Only durations above zero get a value. Rows with a null, zero or negative duration
            ' keep an empty HourMin.
            If Val(X_Ds1.Tables(0).Rows(LCntr).Item("Duration").ToString.Trim) > 0 Then
                If Val(X_Ds1.Tables(0).Rows(LCntr).Item("Duration").ToString.Trim) >= 60 Then
                    ' Whole hours and leftover minutes are each padded to two digits. For example,
                    ' 135 minutes gives "02:15" and 45 minutes gives "00:45".
                    X_String = Format(Math.Floor(Val(X_Ds1.Tables(0).Rows(LCntr).Item("Duration").ToString.Trim) / 60), "0#") + ":" + Format((Val(X_Ds1.Tables(0).Rows(LCntr).Item("Duration").ToString.Trim) Mod 60), "0#")
                Else
                    X_String = "00:" + Format((Val(X_Ds1.Tables(0).Rows(LCntr).Item("Duration").ToString.Trim) Mod 60), "0#")
                End If

                ' Rows are matched by their formatted check-in and check-out text. Rows sharing
                ' both strings receive the same value, which matches because their durations are
                ' equal.
                X_Str = "update " + X_File_Name + " set HourMin = '" & X_String.Trim & "' "
                X_Str += " where [Check IN DateTime] ='" & X_Ds1.Tables(0).Rows(LCntr).Item("Check IN DateTime") & "'"
                X_Str += " and   [Check OUT DateTime] ='" & X_Ds1.Tables(0).Rows(LCntr).Item("Check OUT DateTime") & "'"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If
        Next

        ' The raw minutes column is dropped, so the returned set shows only the formatted HourMin.
        X_Str = "alter table " + X_File_Name + " drop column Duration"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "select * from " + X_File_Name
        X_Ds = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        X_Str = "DROP TABLE " + X_File_Name
        ExecuteSQL_Current_Session(X_Str, X_Error)

        CloseTrans(X_Result_Str)
        Return X_Ds
    End Function

End Class
