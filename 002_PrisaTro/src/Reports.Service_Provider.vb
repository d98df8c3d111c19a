' Builds service-provider commission reports from settled invoice lines whose invoice was paid
' between X_From and X_To. Each of the three functions first stores a discount factor on every
' invoice header paid in the range and copies it onto the matching lines. It then computes
' discount, net value and commission from that factor. The summary totals them per provider, or
' per provider and item, through temporary tables that it drops at the end. The two detail
' functions return one row per line. Dates go between # delimiters, which are turned into quotes
' when M_MS_Sql_Database is set, so the same text works for Access and SQL Server.
Partial Public Class Reports
    ''' <summary>
    ''' Returns a provider summary whose layout depends on SummaryFormat (1 = provider rows each
    ''' followed by their item rows, 2 = one row per provider). Both layouts begin with a Total row.
    ''' Any other SummaryFormat value still runs the updates but returns the empty DataSet set on
    ''' the next line. X_Result_Str receives a message only when the range mixes tax price modes.
    ''' </summary>
    Function ServiceProvider_Summary(ByVal X_From As String, ByVal X_To As String, ByVal X_Value_Summary_Also As Boolean, ByRef X_Result_Str As String, ByVal SummaryFormat As Integer) As DataSet
        ServiceProvider_Summary = New DataSet
        Dim XDs As DataSet = New DataSet
        Dim X_Tax_Price_Mode As String = ""
        ' Three generated names: X_Temp_Table holds the final report rows, X_Result_Table the per
        ' provider and item sums, and X_Result_Table02 the per provider roll-up.
        Dim X_Temp_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Result_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "SerPro")
        Dim X_Result_Table02 As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "SerPro")
        Dim X_Item_Name As String = "============="
        Dim X_InclusiveExclusive As String = "Inclusive"
        ' Asking for two distinct modes is enough to tell whether the range has one tax price mode
        ' or several; a third value would not change the outcome.
        X_Str = "select distinct top 2  Tax_Price_Mode from fi_giisftr_settled  "
        X_Str = X_Str & " WHERE  FTR_Ref_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Ftr_Ref_Date  <=#" & X_To & "#"
        If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
        XDs = GetDataSet(X_Str, X_Error, "", True)
        ' No rows leaves the mode at the "Inclusive" default. One row takes that mode. Two
        ' different rows stop the report before any table is created, so nothing needs dropping on
        ' that return.
        If XDs.Tables(0).Rows.Count > 0 Then
            X_InclusiveExclusive = XDs.Tables(0).Rows(0).Item(0).ToString.Trim
            If XDs.Tables(0).Rows.Count = 1 Then
            Else
                If XDs.Tables(0).Rows(0).Item(0).ToString.Trim <> XDs.Tables(0).Rows(1).Item(0).ToString.Trim Then
                    X_Result_Str = "Sorry Found Inclusive and Exclusive method together..........!"
                    Return Nothing
                End If
            End If
        End If
        XDs.Dispose()
        ' Inclusive or NA prices already contain tax, so the factor is the discount divided by the
        ' full gross. Otherwise tax is taken off first. Example: discount 10, gross 200 and tax 20
        ' give 0.05 inclusive and 10/180 ≈ 0.0556 otherwise.
        If X_InclusiveExclusive = "Inclusive" Or X_InclusiveExclusive = "NA" Then
            X_Str = "update FI_giishead_SETTLED set Discount_Factor=(Discount_Amount/Gross_Amount)"
            X_Str = X_Str + " where Discount_Amount > 0 "
            X_Str = X_Str + " and ref_no in (select Invoice_ID  "
            X_Str = X_Str + " from FI_Payment_SETTLED"
            X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
            X_Str = X_Str + ")"
            If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
            ExecuteSQL(X_Str, X_Error)
        Else
            X_Str = "update FI_giishead_SETTLED set Discount_Factor=(Discount_Amount/(Gross_Amount-Tax_Amount))"
            X_Str = X_Str + " where Discount_Amount > 0 "
            X_Str = X_Str + " and ref_no in (select Invoice_ID  "
            X_Str = X_Str + " from FI_Payment_SETTLED"
            X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
            X_Str = X_Str + ")"
            If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
            ExecuteSQL(X_Str, X_Error)
        End If
        ' Headers with no discount get an explicit zero, so the multiplications by Discount_Factor
        ' below give zero discount rather than keeping an earlier value.
        X_Str = "update FI_giishead_SETTLED set Discount_Factor = 0 "
        X_Str = X_Str + " where Discount_Amount = 0 "
        X_Str = X_Str + " and ref_no in (select Invoice_ID  "
        X_Str = X_Str + " from FI_Payment_SETTLED"
        X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
        X_Str = X_Str + ")"
        If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
        ExecuteSQL(X_Str, X_Error)


        ' Access needs the two-table UPDATE form and SQL Server needs UPDATE ... FROM. Both copy
        ' each header's factor onto every line with the same ref_no and loc_code, with no date
        ' filter.
        If M_MS_Access_Database Then
            X_Str = "update FI_GIISFTR_SETTLED,FI_giishead_SETTLED set FI_GIISFTR_SETTLED.Discount_Factor=FI_giishead_SETTLED.Discount_Factor where FI_GIISFTR_SETTLED.ref_no =FI_giishead_SETTLED.ref_no and  FI_GIISFTR_SETTLED.loc_code =FI_giishead_SETTLED.loc_code"
        Else
            X_Str = "update FI_GIISFTR_SETTLED  set FI_GIISFTR_SETTLED.Discount_Factor=FI_giishead_SETTLED.Discount_Factor FROM FI_giishead_SETTLED where FI_GIISFTR_SETTLED.ref_no =FI_giishead_SETTLED.ref_no and FI_GIISFTR_SETTLED.loc_code =FI_giishead_SETTLED.loc_code "
        End If
        ExecuteSQL(X_Str, X_Error)
        ' Drops any leftover tables with the generated names before they are filled again by
        ' SELECT INTO and CREATE TABLE.
        X_Str = "drop table tempX"
        X_Str = Replace(X_Str, "tempX", X_Result_Table)
        ExecuteSQL(X_Str, X_Error)
        X_Str = "drop table tempX "
        X_Str = Replace(X_Str, "tempX", X_Temp_Table)
        ExecuteSQL(X_Str, X_Error)

        If SummaryFormat = 1 Then
            X_Str = "create table " & X_Temp_Table & "(ServiceProvidedName varchar(50),Item_Name nvarchar(160),Total_Qty float,Gross_Value float,Discount_Value float,Net_Value float,Comm_Value float)"
            ExecuteSQL(X_Str, X_Error)
        End If
        If SummaryFormat = 2 Then
            X_Str = "create table " & X_Temp_Table & "(Service_Provider_ID int,ServiceProvidedName varchar(50),Gross_Value float,Discount_Value float,Net_Value float,Comm_Value float)"
            ExecuteSQL(X_Str, X_Error)
        End If
        'Selecting for making temp tabel 
        X_Str = "select "
        X_Str = X_Str & " Service_Provider_ID "
        ' The padded literal makes SELECT INTO create a text column wide enough for the provider
        ' names written into it later.
        X_Str = X_Str & ",'                                               ' as [ServiceProvidedName]"
        X_Str = X_Str & ",item_Desc as [ItemName]"
        X_Str = X_Str & ",SUM(Qty) AS [Total_Qty] "
        X_Str = X_Str & ",sum(Qty*Rate) as [Gross_Value] "
        X_Str = X_Str & ",sum(Qty*Rate*Discount_Factor) AS [Discount_Value]"
        X_Str = X_Str & ", (sum(Qty*Rate)-sum(Qty*Rate*Discount_Factor)) AS [Net_Value]"
        X_Str = X_Str & ", (sum(Qty*Rate_WOT)-sum(Qty*Rate_WOT*Discount_Factor)) AS [Net_Value_WOT]"
        X_Str = X_Str & ",(select Comm_Per from FI_Service_Provider where Service_Provider_ID =a.Service_Provider_ID) as [Comm_Per]"
        X_Str = X_Str & ", ((sum(Qty*Rate_WOT)-sum(Qty*Rate*Discount_Factor))*Comm_Per)/100 AS [Comm_Value]"
        X_Str = X_Str & " into " & X_Result_Table
        X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
        X_Str = X_Str & " where ref_no in (select Invoice_ID  "
        X_Str = X_Str + " from FI_Payment_SETTLED"
        X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
        X_Str = X_Str + ")"
        X_Str = X_Str & " group by Service_Provider_ID,item_Desc,Comm_per"
        X_Str = X_Str & " Order by Service_Provider_ID,item_Desc"
        If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
        ExecuteSQL(X_Str, X_Error)
        ' The Comm_Value from the SELECT INTO is replaced. Every row is reset to zero, and only
        ' rows with a positive percentage and a non-zero net value without tax get a commission.
        ' Example: Net_Value_WOT 500 at comm_per 10 gives 50.
        X_Str = "update " & X_Result_Table & " set Comm_Value = 0  "
        ExecuteSQL(X_Str, X_Error)
        X_Str = "update " & X_Result_Table & " set Comm_Value = (Net_Value_WOT*(comm_per/100)) where comm_per > 0  and Net_Value_WOT <> 0 "
        ExecuteSQL(X_Str, X_Error)
        ' Lines with provider ID 0 are labelled 'Not Selected'. The next update fills names only
        ' for IDs found in FI_Service_Provider, so other unknown IDs keep the blank padding.
        X_Str = "update " & X_Result_Table & " set ServiceProvidedName='Not Selected' where  Service_Provider_ID = 0"
        ExecuteSQL(X_Str, X_Error)

        If M_MS_Access_Database Then
            X_Str = "update X_Temp_Table,FI_Service_Provider set X_Temp_Table.ServiceProvidedName=FI_Service_Provider.First_Name where X_Temp_Table.Service_Provider_ID =FI_Service_Provider.Service_Provider_ID "
        Else
            X_Str = "update X_Temp_Table  set X_Temp_Table.ServiceProvidedName=FI_Service_Provider.First_Name FROM FI_Service_Provider where X_Temp_Table.Service_Provider_ID =FI_Service_Provider.Service_Provider_ID "
        End If
        X_Str = Replace(X_Str, "X_Temp_Table", X_Result_Table)
        ExecuteSQL(X_Str, X_Error)
        ' Rolls the per-item rows up to one row per provider. Both layouts read their provider
        ' totals and grand total from this table.
        X_Str = "select Service_Provider_ID,ServiceProvidedName"
        X_Str = X_Str & " ,sum(Total_Qty) as [TotalQty]"
        X_Str = X_Str & " ,sum(Gross_Value) as [GrossValue]"
        X_Str = X_Str & " ,sum(Discount_value) as [DiscountValue]"
        X_Str = X_Str & " ,sum(Net_value) as [NetValue]"
        X_Str = X_Str & " ,sum(Comm_value) as [CommValue]"
        X_Str = X_Str & " into " & X_Result_Table02
        X_Str = X_Str & " From " & X_Result_Table
        X_Str = X_Str & " group by Service_Provider_ID,ServiceProvidedName"
        X_Str = X_Str & " Order by ServiceProvidedName"
        ExecuteSQL(X_Str, X_Error)
        If SummaryFormat = 1 Then
            ' SUM over an empty table returns NULL, so each IIf turns NULL into 0. A range with no
            ' paid invoices still gives a Total row of zeros instead of the text "NULL" inside the
            ' INSERT.
            X_Str = "select sum(GrossValue),sum(DiscountValue),sum(NetValue),Sum(CommValue) from " & X_Result_Table02
            XDs = GetDataSet(X_Str, X_Error, "", True)
            X_Str = "insert into " & X_Temp_Table & "(ServiceProvidedName,Item_Name,Total_Qty,Gross_Value,Discount_Value,Net_Value,Comm_Value)"
            X_Str = X_Str & " values('Total'"
            X_Str = X_Str & ",' '"
            X_Str = X_Str & ",0"
            X_Str = X_Str & "," & IIf(IsDBNull(XDs.Tables(0).Rows(0).Item(0)), 0, XDs.Tables(0).Rows(0).Item(0))
            X_Str = X_Str & "," & IIf(IsDBNull(XDs.Tables(0).Rows(0).Item(1)), 0, XDs.Tables(0).Rows(0).Item(1))
            X_Str = X_Str & "," & IIf(IsDBNull(XDs.Tables(0).Rows(0).Item(2)), 0, XDs.Tables(0).Rows(0).Item(2))
            X_Str = X_Str & "," & IIf(IsDBNull(XDs.Tables(0).Rows(0).Item(3)), 0, XDs.Tables(0).Rows(0).Item(3))
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)
            X_Str = "select Service_Provider_ID,ServiceProvidedName,TotalQty,GrossValue,DiscountValue,NetValue,CommValue from " & X_Result_Table02
            XDs = GetDataSet(X_Str, X_Error, "", True)
            Dim X As Integer
            ' For each provider this writes a header row with the provider's totals and a blank
            ' item name. It then writes that provider's item rows with a blank provider name, so
            ' the report reads as grouped blocks under the Total row.
            For X = 0 To XDs.Tables(0).Rows.Count - 1
                X_Str = "insert into " & X_Temp_Table & "(ServiceProvidedName,Item_Name,Total_Qty,Gross_Value,Discount_Value,Net_Value,Comm_Value)"
                X_Str = X_Str & " values("
                ' Doubling single quotes keeps a name such as O'Neil a valid SQL literal.
                X_Str = X_Str & "'" & XDs.Tables(0).Rows(X).Item("ServiceProvidedName").ToString.Trim.Replace("'", "''") & "'"
                X_Str = X_Str & ",'  '"
                X_Str = X_Str & "," & XDs.Tables(0).Rows(X).Item("TotalQty").ToString.Trim
                X_Str = X_Str & "," & XDs.Tables(0).Rows(X).Item("GrossValue").ToString.Trim
                X_Str = X_Str & "," & XDs.Tables(0).Rows(X).Item("DiscountValue").ToString.Trim
                X_Str = X_Str & "," & XDs.Tables(0).Rows(X).Item("NetValue").ToString.Trim
                X_Str = X_Str & "," & XDs.Tables(0).Rows(X).Item("CommValue").ToString.Trim
                X_Str = X_Str & ")"
                ExecuteSQL(X_Str, X_Error)
                X_Str = "insert into " & X_Temp_Table & "(ServiceProvidedName,Item_Name,Total_Qty,Gross_Value,Discount_Value,Net_Value,Comm_Value)"
                X_Str = X_Str & " select ' ',ItemName,Total_Qty,Gross_Value,Discount_Value,Net_Value,Comm_Value"
                X_Str = X_Str & " from " & X_Result_Table
                ' Val turns the ID text into a number, so the filter is a plain numeric
                ' comparison.
                X_Str = X_Str & " where Service_Provider_ID=" & Val(XDs.Tables(0).Rows(X).Item("Service_Provider_ID").ToString)
                ExecuteSQL(X_Str, X_Error)
            Next
            X_Str = "select ServiceProvidedName as [Service Provided],Item_Name as [ItemName],Total_Qty as [TotalQty],Gross_Value as [GrossValue],Discount_Value as [DiscountValue],Net_Value as [NetValue]"
            X_Str = X_Str & ",Comm_Value as [CommValueWithoutVAT]  "
            X_Str = X_Str & " from " & X_Temp_Table
            ServiceProvider_Summary = GetDataSet(X_Str, X_Error, "", True)
        End If


        If SummaryFormat = 2 Then
            ' Format 2 uses the same NULL-to-zero handling for the Total row as format 1.
            X_Str = "select sum(GrossValue),sum(DiscountValue),sum(NetValue),sum(CommValue) from " & X_Result_Table02
            XDs = GetDataSet(X_Str, X_Error, "", True)
            X_Str = "insert into " & X_Temp_Table & "(ServiceProvidedName,Gross_Value,Discount_Value,Net_Value,Comm_Value)"
            X_Str = X_Str & " values('Total'"
            X_Str = X_Str & "," & IIf(IsDBNull(XDs.Tables(0).Rows(0).Item(0)), 0, XDs.Tables(0).Rows(0).Item(0))
            X_Str = X_Str & "," & IIf(IsDBNull(XDs.Tables(0).Rows(0).Item(1)), 0, XDs.Tables(0).Rows(0).Item(1))
            X_Str = X_Str & "," & IIf(IsDBNull(XDs.Tables(0).Rows(0).Item(2)), 0, XDs.Tables(0).Rows(0).Item(2))
            X_Str = X_Str & "," & IIf(IsDBNull(XDs.Tables(0).Rows(0).Item(3)), 0, XDs.Tables(0).Rows(0).Item(3))
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)
            ' Copies the per-provider roll-up as it is, one report row per provider, under the
            ' Total row.
            X_Str = "insert into " & X_Temp_Table & "(Service_Provider_ID,ServiceProvidedName,Gross_Value,Discount_Value,Net_Value,Comm_Value)"
            X_Str = X_Str & " select Service_Provider_ID,ServiceProvidedName,GrossValue,DiscountValue,NetValue,CommValue from " & X_Result_Table02
            ExecuteSQL(X_Str, X_Error)
            X_Str = "select ServiceProvidedName as [Service Provided]"
            X_Str = X_Str & ",Gross_Value as [TotalValue]"
            X_Str = X_Str & ",Discount_Value as [DiscountValue]"
            X_Str = X_Str & ",Net_Value as [NetValue] "
            X_Str = X_Str & ",(select comm_per from  FI_Service_Provider where Service_Provider_ID = a.Service_Provider_ID) as [CommPer]"
            X_Str = X_Str & ",Comm_Value as [CommValueWithoutVAT]"
            X_Str = X_Str & " from " & X_Temp_Table & " a"
            ServiceProvider_Summary = GetDataSet(X_Str, X_Error, "", True)
        End If


        'Dropping the temporary file
        X_Str = "drop table " & X_Result_Table
        ExecuteSQL(X_Str, X_Error)
        X_Str = "drop table " & X_Result_Table02
        ExecuteSQL(X_Str, X_Error)
        X_Str = "drop table " & X_Temp_Table
        ExecuteSQL(X_Str, X_Error)
        Exit Function
    End Function
    ''' <summary>
    ''' Returns one row per paid invoice line, with rates with and without tax, discount, net value
    ''' and commission. Unlike the summary, it does not reject a range that mixes tax price modes;
    ''' it uses whichever single mode the query returns.
    ''' </summary>
    Function ServiceProvider_Detail(ByVal X_From As String, ByVal X_To As String, ByVal X_Value_Summary_Also As Boolean, ByRef X_Result_Str As String) As DataSet
        ServiceProvider_Detail = New DataSet
        Dim XDs As DataSet = New DataSet
        Dim X_Tax_Price_Mode As String = ""
        Dim X_Temp_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Item_Name As String = "============="
        Dim X_InclusiveExclusive As String = "Inclusive"
        X_Str = "select distinct top 1  Tax_Price_Mode from fi_giisftr_settled  "
        X_Str = X_Str & " WHERE  FTR_Ref_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Ftr_Ref_Date  <=#" & X_To & "#"
        If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
        XDs = GetDataSet(X_Str, X_Error, "", True)
        If XDs.Tables(0).Rows.Count > 0 Then X_InclusiveExclusive = XDs.Tables(0).Rows(0).Item(0).ToString.Trim
        XDs.Dispose()
        X_Str = "update FI_giishead_SETTLED set Discount_Factor=(Discount_Amount/Gross_Amount)"
        ' Uses the same factor formulas as the summary: discount over gross for Inclusive or NA,
        ' and discount over gross minus tax for any other mode.
        If X_InclusiveExclusive <> "Inclusive" And X_InclusiveExclusive <> "NA" Then X_Str = "update FI_giishead_SETTLED set Discount_Factor=(Discount_Amount/(Gross_Amount-Tax_Amount))"
        X_Str = X_Str + " where Discount_Amount > 0 "
        X_Str = X_Str + " and ref_no in (select Invoice_ID  "
        X_Str = X_Str + " from FI_Payment_SETTLED"
        X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
        X_Str = X_Str + ")"
        If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
        ExecuteSQL(X_Str, X_Error)
        ' Undiscounted headers in the range get a zero factor, so the discount columns below come
        ' out as 0.
        X_Str = "update FI_giishead_SETTLED set Discount_Factor = 0 "
        X_Str = X_Str + " where Discount_Amount = 0 "
        X_Str = X_Str + " and ref_no in (select Invoice_ID  "
        X_Str = X_Str + " from FI_Payment_SETTLED"
        X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
        X_Str = X_Str + ")"
        If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
        ExecuteSQL(X_Str, X_Error)


        ' Copies each header's factor onto its lines, matched on ref_no and loc_code, using the
        ' syntax each database expects.
        If M_MS_Access_Database Then
            X_Str = "update FI_GIISFTR_SETTLED,FI_giishead_SETTLED set FI_GIISFTR_SETTLED.Discount_Factor=FI_giishead_SETTLED.Discount_Factor where FI_GIISFTR_SETTLED.ref_no =FI_giishead_SETTLED.ref_no and  FI_GIISFTR_SETTLED.loc_code =FI_giishead_SETTLED.loc_code"
        Else
            X_Str = "update FI_GIISFTR_SETTLED  set FI_GIISFTR_SETTLED.Discount_Factor=FI_giishead_SETTLED.Discount_Factor FROM FI_giishead_SETTLED where FI_GIISFTR_SETTLED.ref_no =FI_giishead_SETTLED.ref_no and FI_GIISFTR_SETTLED.loc_code =FI_giishead_SETTLED.loc_code "
        End If
        ExecuteSQL(X_Str, X_Error)
        X_Str = "select "
        X_Str = X_Str & " Service_Provider_ID "
        ' The name is looked up per row, so a provider ID with no FI_Service_Provider record,
        ' including 0, gives an empty name.
        X_Str = X_Str & ",(select First_name from FI_Service_Provider where Service_Provider_ID = a.Service_Provider_ID) as [ServiceProvidedName]"
        X_Str = X_Str & ",item_Desc as [ItemName]"
        X_Str = X_Str & ",ref_no as [InvoiceNo]"
        X_Str = X_Str & ",Qty "
        X_Str = X_Str & ",Rate_WOT as [RateWithoutVAT]"
        X_Str = X_Str & ",TAX1_RAmt as [VAT]"
        ' The second tax column is added only for India, so the returned table has one more column
        ' there.
        If M_Company_Data.TAX_Country = "INDIA" Then X_Str = X_Str & ",TAX2_RAmt as [VAT02]"
        X_Str = X_Str & ",Rate_WTT as [RateWithVAT]"
        X_Str = X_Str & ",Rate_WOT*qty as [Item_Value_WithoutVAT] "
        X_Str = X_Str & ",Rate_WTT*qty as [Item_Value_WithVAT] "
        ' The discount and net value use Rate, and the commission uses Rate_WOT with the line's
        ' own Comm_Per. Example: qty 2, Rate_WOT 100, factor 0.1 and Comm_Per 5 give (200 − 20) ×
        ' 5 / 100 = 9.
        X_Str = X_Str & ",(Qty*Rate*Discount_Factor) AS [Discount_Value]"
        X_Str = X_Str & ", (Qty*Rate)-(Qty*Rate*Discount_Factor) AS [ItemNet_Value]"
        X_Str = X_Str & ",[Comm_Per] as [CommissionPercentage]"
        X_Str = X_Str & ", ((Qty*Rate_WOT)-(Qty*Rate_WOT*Discount_Factor))*Comm_Per/100 AS [CommissionValue]"
        X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
        X_Str = X_Str & " where ref_no in (select Invoice_ID  "
        X_Str = X_Str + " from FI_Payment_SETTLED"
        X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
        X_Str = X_Str + ")"
        X_Str = X_Str & " Order by Service_Provider_ID,item_Desc"
        If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
        ' The query result is returned directly; no temporary table is created or dropped here.
        ServiceProvider_Detail = GetDataSet(X_Str, X_Error, "", True)
        Exit Function
    End Function

    ''' <summary>
    ''' Same as ServiceProvider_Detail, but each rate that is zero falls back to org_rate. It also
    ''' adds Package_ID and leaves out lines with no provider.
    ''' </summary>
    Function ServiceProvider_Detail_with_Org_Rate(ByVal X_From As String, ByVal X_To As String, ByVal X_Value_Summary_Also As Boolean, ByRef X_Result_Str As String) As DataSet
        ServiceProvider_Detail_with_Org_Rate = New DataSet
        Dim XDs As DataSet = New DataSet
        Dim X_Tax_Price_Mode As String = ""
        Dim X_Temp_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Item_Name As String = "============="

        Dim X_InclusiveExclusive As String = "Inclusive"
        X_Str = "select distinct top 1  Tax_Price_Mode from fi_giisftr_settled  "
        X_Str = X_Str & " WHERE  FTR_Ref_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Ftr_Ref_Date  <=#" & X_To & "#"
        If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
        XDs = GetDataSet(X_Str, X_Error, "", True)
        If XDs.Tables(0).Rows.Count > 0 Then X_InclusiveExclusive = XDs.Tables(0).Rows(0).Item(0).ToString.Trim
        XDs.Dispose()
        X_Str = "update FI_giishead_SETTLED set Discount_Factor=(Discount_Amount/Gross_Amount)"
        ' Uses the same mode choice and factor formulas as the other two functions, so all three
        ' store the same Discount_Factor for a given range.
        If X_InclusiveExclusive <> "Inclusive" And X_InclusiveExclusive <> "NA" Then X_Str = "update FI_giishead_SETTLED set Discount_Factor=(Discount_Amount/(Gross_Amount-Tax_Amount))"
        X_Str = X_Str + " where Discount_Amount > 0 "
        X_Str = X_Str + " and ref_no in (select Invoice_ID  "
        X_Str = X_Str + " from FI_Payment_SETTLED"
        X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
        X_Str = X_Str + ")"
        If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
        ExecuteSQL(X_Str, X_Error)
        ' Sets the factor to 0 for undiscounted headers paid in the range.
        X_Str = "update FI_giishead_SETTLED set Discount_Factor = 0 "
        X_Str = X_Str + " where Discount_Amount = 0 "
        X_Str = X_Str + " and ref_no in (select Invoice_ID  "
        X_Str = X_Str + " from FI_Payment_SETTLED"
        X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
        X_Str = X_Str + ")"
        If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
        ExecuteSQL(X_Str, X_Error)


        ' Copies the header factors onto the lines before the select below reads Discount_Factor.
        If M_MS_Access_Database Then
            X_Str = "update FI_GIISFTR_SETTLED,FI_giishead_SETTLED set FI_GIISFTR_SETTLED.Discount_Factor=FI_giishead_SETTLED.Discount_Factor where FI_GIISFTR_SETTLED.ref_no =FI_giishead_SETTLED.ref_no and  FI_GIISFTR_SETTLED.loc_code =FI_giishead_SETTLED.loc_code"
        Else
            X_Str = "update FI_GIISFTR_SETTLED  set FI_GIISFTR_SETTLED.Discount_Factor=FI_giishead_SETTLED.Discount_Factor FROM FI_giishead_SETTLED where FI_GIISFTR_SETTLED.ref_no =FI_giishead_SETTLED.ref_no and FI_GIISFTR_SETTLED.loc_code =FI_giishead_SETTLED.loc_code "
        End If
        ExecuteSQL(X_Str, X_Error)
        X_Str = "select "
        X_Str = X_Str & " Service_Provider_ID "
        X_Str = X_Str & ",(select First_name from FI_Service_Provider where Service_Provider_ID = a.Service_Provider_ID) as [ServiceProvidedName]"
        X_Str = X_Str & ",item_Desc as [ItemName]"
        X_Str = X_Str & ",ref_no as [InvoiceNo]"
        X_Str = X_Str & ",Qty "
        ' A zero Rate_WOT is replaced by org_rate. Example: Rate_WOT 0, org_rate 250 and qty 2
        ' give 250 as the rate and 500 as the value without tax. Each CASE tests its own column,
        ' so the with-tax figures fall back only when Rate_WTT is zero.
        X_Str = X_Str & ",(case Rate_WOT when 0 then org_rate else Rate_WOT end) as [RateWithoutVAT]"
        X_Str = X_Str & ",TAX1_RAmt as [VAT]"
        If M_Company_Data.TAX_Country = "INDIA" Then X_Str = X_Str & ",TAX2_RAmt as [VAT02]"
        X_Str = X_Str & ",(case Rate_WTT when 0 then org_rate else Rate_WTT end) as [RateWithVAT]"
        X_Str = X_Str & ",(case Rate_WOT when 0 then org_rate*qty else Rate_WOT*qty end) as [Item_Value_WithoutVAT] "
        X_Str = X_Str & ",(case Rate_WTT when 0 then org_Rate*Qty else Rate_WTT*qty end) as [Item_Value_WithVAT] "
        X_Str = X_Str & ",(case Rate  when 0 then (Qty*Org_Rate*Discount_Factor) else (Qty*Rate*Discount_Factor) end ) AS [Discount_Value]"
        X_Str = X_Str & ", (case Rate when 0 then (Qty*Org_Rate)-(Qty*Org_Rate*Discount_Factor) else    (Qty*Rate)-(Qty*Rate*Discount_Factor) end) AS [ItemNet_Value]"
        X_Str = X_Str & ",[Comm_Per] as [CommissionPercentage]"
        X_Str = X_Str & ", (case Rate_WOT when 0 then ((Qty*Org_Rate)-(Qty*Org_Rate*Discount_Factor))*Comm_Per/100 else   ((Qty*Rate_WOT)-(Qty*Rate_WOT*Discount_Factor))*Comm_Per/100 end) AS [CommissionValue]"
        X_Str = X_Str & ",Package_ID "
        X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
        X_Str = X_Str & " where ref_no in (select Invoice_ID  "
        X_Str = X_Str + " from FI_Payment_SETTLED"
        X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
        X_Str = X_Str + ")"
        ' Lines with provider ID 0 are left out, unlike ServiceProvider_Detail, which keeps them
        ' with an empty name.
        X_Str = X_Str & " and Service_Provider_ID <> 0"
        X_Str = X_Str & " Order by Service_Provider_ID,item_Desc"
        If M_MS_Sql_Database = True Then X_Str = Replace(X_Str, "#", "'")
        ServiceProvider_Detail_with_Org_Rate = GetDataSet(X_Str, X_Error, "", True)
        Exit Function
    End Function
End Class
