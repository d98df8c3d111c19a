' Builds item-wise sales report datasets from invoice header and line tables. Each method
' assembles SQL text in the class-level X_Str and sends it through ExecuteSQL or GetDataSet, with
' X_Error collecting the error text of each call. Work tables are named by
' M_Proc_Generate_Temp_File_Name from M_User_Name. They are filled by SELECT INTO or INSERT,
' queried, and dropped once the result DataSet is in memory. Date literals are written with
' Access-style # delimiters, and those are turned into single quotes when M_MS_Sql_Database is
' set. So the same text serves both databases, and the M_MS_Sql_Database and M_MS_Access_Database
' flags steer the SQL dialect.
Imports System.Data.SqlClient
Partial Public Class Reports


    ''' <summary>
    ''' Filters invoice heads by the chosen date column into a key table, then joins line items to
    ''' those keys. The result is either one row per item, and per rate pair when X_Item_ByRate is
    ''' set, or one detail row per line. For "Sale Date", unsettled invoices are added with UNION
    ''' ALL. X_Mode and x_Loc_code_String are pasted inside IN (...), so each must be a ready
    ''' comma-separated SQL list, quoted where the column is text.
    ''' </summary>
    Public Function Item_Summary(X_From As String, X_To As String,
                                 X_Value_Summary_Also As Boolean, X_Filt_Date As String,
                                 X_Mode As String, ByRef X_Result_Str As String,
                                 x_Loc_code_String As String,
                                 X_Item_ByRate As Boolean,
                                 X_Show_Value As Boolean) As DataSet
        Dim X_Common_Report_Set As New DataSet
        Dim X_Return_String As String = ""
        Dim X_Temp_File_Name_User_Only As String = ""
        Dim X_Temp_File_Name As String = ""
        Dim X_Temp_File_Name1 As String = ""


        ' The "Sale Date" path creates tables under both X_Temp_File_Name and X_Temp_File_Name1,
        ' so it relies on two calls with identical arguments returning different names.
        X_Temp_File_Name_User_Only = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        X_Temp_File_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        X_Temp_File_Name1 = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")

        Dim X_Comma_For_Classfication As String
        X_Comma_For_Classfication = "============="

        ' X_Str2 is the detail-row select list, shared by the settled and unsettled halves. The
        ' 'Settled___' marker is a placeholder that the branches below replace with 'Settled' or
        ' 'Un-Settled'. Its underscores keep the replace from touching any other text.
        Dim X_Str2 As String = ""
        X_Str2 = "select "
        X_Str2 = X_Str2 + " a.ref_no as [InvoiceNo]"
        ' Each correlated subquery matches the head on both ref_no and loc_code, because a ref_no
        ' alone can repeat across locations.
        X_Str2 = X_Str2 + ",(select ref_date from fi_giishead_settled where ref_no = a.ref_no and loc_code = a.loc_code) as [InvoiceDate]"
        X_Str2 = X_Str2 + ",ftr_ref_date as [PunchDateTime]"
        X_Str2 = X_Str2 + ",item_cd"
        X_Str2 = X_Str2 + ",item_Desc as [Item Name]"
        X_Str2 = X_Str2 + ",Qty "
        X_Str2 = X_Str2 + ",(a.Rate_WTT+a.MC_AMT) as [RateWithVAT]"
        X_Str2 = X_Str2 + ",(a.Rate_WTT+a.MC_AMT)*a.Qty as [Value]"
        X_Str2 = X_Str2 + ",'Settled___' as [Status]"
        X_Str2 = X_Str2 + ",(select Cashier_Settled_Date from fi_giishead_settled where ref_no = a.ref_no and loc_code = a.loc_code) as [CashierDate]"
        X_Str2 = X_Str2 + ",a.userName as [EntryBy]"
        X_Str2 = X_Str2 + ",a.loc_code"
        X_Str2 = X_Str2 + ",a.StationName as [Station] "

        ' SELECT INTO creates the key table holding only loc_code and ref_no of the heads that
        ' pass the filters. The final query joins to it.
        X_Str = "select loc_code,ref_no into " + X_Temp_File_Name
        X_Str = X_Str + " from FI_GIISHEAD_SETTLED "
        ' The label picks which head date is compared: Cashier_Settled_Date, REF_DATE or
        ' Settle_DT. The location filter is added only inside these three branches.
        If X_Filt_Date = "Cashier Date" Then
            ' X_From and X_To are inserted verbatim between # marks, so they must already be in a
            ' date format the target database accepts.
            X_Str = X_Str + " WHERE  Cashier_Settled_Date >=#" + X_From + "#"
            X_Str = X_Str + " and Cashier_Settled_Date  <=#" + X_To + "#"
            If x_Loc_code_String.Trim <> "" Then
                X_Str = X_Str + " and loc_code in (" + x_Loc_code_String + ")"
            End If

        ElseIf X_Filt_Date = "Sale Date" Then
            X_Str = X_Str + " WHERE  REF_DATE >=#" + X_From + "#"
            X_Str = X_Str + " and REF_DATE  <=#" + X_To + "#"
            If x_Loc_code_String.Trim <> "" Then
                X_Str = X_Str + " and loc_code in (" + x_Loc_code_String + ")"
            End If
        ElseIf X_Filt_Date = "Settled Date" Then
            X_Str = X_Str + " WHERE  Settle_DT >=#" + X_From + "#"
            X_Str = X_Str + " and Settle_DT  <=#" + X_To + "#"
            If x_Loc_code_String.Trim <> "" Then
                X_Str = X_Str + " and loc_code in (" + x_Loc_code_String + ")"
            End If


        End If

        ' The mode filter is appended with "and", so it depends on a WHERE having been opened by
        ' one of the date branches above.
        If X_Mode <> "" Then
            X_Str = X_Str + " and OrderType in ( " + X_Mode + ")"
        End If

        ' Replace turns every # in the statement into a quote, including any # inside the location
        ' or mode lists.
        If (M_MS_Sql_Database = True) Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL(X_Str, X_Error)

        ' Only the sale-date filter also collects unsettled heads from FI_GIISHEAD, into the
        ' second key table, using the same REF_DATE, location and mode rules.
        If X_Filt_Date = "Sale Date" Then  '''when sale date then add unsettled 
            X_Str = "select loc_code,ref_no into " + X_Temp_File_Name1
            X_Str = X_Str + " from FI_GIISHEAD "
            X_Str = X_Str + " WHERE  REF_DATE >=#" + X_From + "#"
            X_Str = X_Str + " and REF_DATE  <=#" + X_To + "#"
            If x_Loc_code_String.Trim <> "" Then
                X_Str = X_Str + " and loc_code in (" + x_Loc_code_String + ")"
            End If
            If X_Mode <> "" Then
                X_Str = X_Str + " and OrderType in ( " + X_Mode + ")"
            End If
            If (M_MS_Sql_Database = True) Then
                X_Str = X_Str.Replace("#", "'")
            End If
            ExecuteSQL(X_Str, X_Error)

        End If

        ' Summary select, one row per location and item. With X_Item_ByRate, the rate is also
        ' selected and grouped on. For example, 3 units at 10 plus 2 units at 12 give two rows
        ' with Values 30 and 24, against one row of Total Qty 5 and Value 54 without it.
        If X_Value_Summary_Also = True Then
            X_Str = "select "
            X_Str = X_Str + " item_cd"
            X_Str = X_Str + ",item_Desc as [Item Name]"
            X_Str = X_Str + ",sum(Qty) as [Total Qty] "
            If X_Item_ByRate Then
                X_Str = X_Str + ",(a.Rate_WTT+a.MC_AMT) as [RateWithVAT]"
            End If
            X_Str = X_Str + ",sum((a.Rate_WTT+a.MC_AMT)*a.Qty) as [Value]"
            X_Str = X_Str + ",'Settled' as [Status]"
            X_Str = X_Str + ",a.loc_code"
        Else
            ' The detail branch works on a copy, so X_Str2 keeps its placeholder for the unsettled
            ' half built further down.
            X_Str = X_Str2
            X_Str = X_Str.Replace("Settled___", "Settled")
        End If


        ' The comma join to the key table limits the settled lines to the invoices selected above.
        ' Matching on both ref_no and loc_code keeps invoices of other locations out.
        X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
        X_Str = X_Str & "," + X_Temp_File_Name + " b"
        X_Str = X_Str & " where a.ref_no = b.ref_no "
        X_Str = X_Str & " and a.loc_code = b.loc_code "

        If X_Value_Summary_Also Then
            ' GROUP BY must list the same rate columns that the select list carries when
            ' X_Item_ByRate is set. Otherwise the non-aggregated RateWithVAT would be rejected.
            X_Str = X_Str + " group by a.loc_code,item_cd,item_Desc"
            If X_Item_ByRate Then
                X_Str = X_Str + ",a.Rate_WTT,a.MC_AMT"
            End If
            ' HAVING tests Rate_WTT*Qty without MC_AMT. A group whose base amount nets to zero is
            ' dropped, such as 1 sold and 1 returned at the same rate, even if MC_AMT would leave
            ' a value.
            X_Str = X_Str + " having sum(a.Rate_WTT*a.Qty) <> 0  "
        End If

        ' UNION ALL needs both halves to have identical column lists. Each half therefore applies
        ' the same X_Value_Summary_Also and X_Item_ByRate choices, and each gets its own GROUP BY
        ' and HAVING.
        If X_Filt_Date = "Sale Date" Then
            '''when Sale date then fetch unsettled too 
            If X_Value_Summary_Also Then
                X_Str = X_Str + " union all "
                X_Str = X_Str + " Select "
                X_Str = X_Str + " item_cd"
                X_Str = X_Str + " ,item_Desc As [Item Name]"
                X_Str = X_Str + ",sum(Qty) As [Total Qty] "
                If X_Item_ByRate Then
                    X_Str = X_Str + ",(a.Rate_WTT+a.MC_AMT) as [RateWithVAT]"
                End If
                X_Str = X_Str + ",sum((a.Rate_WTT+a.MC_AMT)*a.Qty) as [Value]"
                X_Str = X_Str + ",'Un-Settled' as [Status]"
                X_Str = X_Str + ",a.loc_code"
                X_Str = X_Str & "  from FI_GIISFTR a "
                X_Str = X_Str & "," + X_Temp_File_Name1 + " b"
                X_Str = X_Str & " where a.ref_no = b.ref_no "
                X_Str = X_Str & " and a.loc_code = b.loc_code "
                X_Str = X_Str + " group by a.loc_code,item_cd,item_Desc"
                If X_Item_ByRate Then
                    X_Str = X_Str + ",a.Rate_WTT,a.MC_AMT"
                End If
                X_Str = X_Str + " having sum(a.Rate_WTT*a.Qty) <> 0  "
            Else
                X_Str = X_Str + " union all "
                ' X_Str2 is edited in place here. The table rename targets only the lowercase
                ' fi_giishead_settled in its date subqueries (Replace is case-sensitive), so these
                ' rows read invoice and cashier dates from the unsettled heads.
                X_Str2 = X_Str2.Replace("Settled___", "Un-Settled")
                X_Str2 = X_Str2.Replace("fi_giishead_settled", "fi_giishead")
                X_Str = X_Str + X_Str2
                X_Str = X_Str & "  from FI_GIISFTR a "
                X_Str = X_Str & "," + X_Temp_File_Name1 + " b"
                X_Str = X_Str & " where a.ref_no = b.ref_no "
                X_Str = X_Str & " and a.loc_code = b.loc_code "
            End If
        End If



        ' ORDER BY comes after the union, so it sorts settled and unsettled rows together by item.
        X_Str = X_Str + " order by item_Desc"

        If (M_MS_Sql_Database = True) Then
            X_Str = X_Str.Replace("#", "'")
        End If

        X_Common_Report_Set = GetDataSet(X_Str, X_Error, "", True)
        ' Rate and value columns are removed from the fetched table rather than left out of the
        ' SQL. IndexOf guards the removal because RateWithVAT exists only in detail mode or when
        ' grouping by rate.
        If X_Show_Value = False Then
            If X_Common_Report_Set.Tables(0).Columns.IndexOf("RateWithVAT") >= 0 Then
                X_Common_Report_Set.Tables(0).Columns.Remove("RateWithVAT")
            End If
            If X_Common_Report_Set.Tables(0).Columns.IndexOf("Value") >= 0 Then
                X_Common_Report_Set.Tables(0).Columns.Remove("Value")
            End If
        End If


        ' The drops come after GetDataSet, so the returned DataSet no longer depends on the work
        ' tables.
        X_Str = "drop  table " + X_Temp_File_Name
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop  table " + X_Temp_File_Name1
        ExecuteSQL(X_Str, X_Error)

        Return X_Common_Report_Set

    End Function
    Public Function Item_Summary_Advance(X_From As String, X_To As String,
                                 X_Value_Summary_Also As Boolean, X_Filt_Date As String,
                                 X_Mode As String, ByRef X_Result_Str As String) As DataSet
        Dim X_Common_Report_Set As DataSet = Nothing
        Dim X_Sub_Report_Set As New DataSet
        Dim X_Return_String As String = ""
        Dim X_Temp_File_Name_User_Only As String = ""
        Dim X_Temp_File_Name As String = ""


        X_Temp_File_Name_User_Only = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        X_Temp_File_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")

        Dim X_Comma_For_Classfication As String
        X_Comma_For_Classfication = "============="

        X_Str = "Create table tempX(type varchar(50),Amount float) " : X_Str = X_Str.Replace("tempX", X_Temp_File_Name_User_Only)
        ExecuteSQL(X_Str, X_Error)
        X_Str = "select a.ref_no"
        X_Str = X_Str + ",b.ref_date"
        X_Str = X_Str + ",item_cd"
        X_Str = X_Str + ",item_desc"
        X_Str = X_Str + ",a.qty"
        X_Str = X_Str + ",a.rate"
        X_Str = X_Str + ",a.rate_wot"
        X_Str = X_Str + ",tax1_ramt"
        X_Str = X_Str + ",tax2_ramt"
        X_Str = X_Str + ",rate_WTT"
        X_Str = X_Str + ",b.OrderType"
        X_Str = X_Str + ",(select top 1 payment_code from FI_Payment_SETTLED where invoice_id=a.ref_no and loc_code = a.loc_code) as [PaymentCode]"
        X_Str = X_Str + ",(select count(*) from FI_Payment_SETTLED x where x.invoice_id=a.ref_no and x.loc_code = a.loc_code "
        X_Str = X_Str + " group by x.invoice_id) as [MultiPayment]"
        X_Str = X_Str + " from fi_giisftr_settled a , fi_giishead_settled b"
        X_Str = X_Str + " where a.loc_code = b.loc_code "
        X_Str = X_Str + " and a.ref_no=b.ref_no"
        X_Str = X_Str + " from FI_GIISFTR_SETTLED a "

        If X_Filt_Date = "Cashier Date" Then
            X_Str = X_Str + " and Cashier_Settled_Date  >=#" + X_From + "#"
            X_Str = X_Str + " and Cashier_Settled_Date  <=#" + X_To + "#"
        ElseIf X_Filt_Date = "Settled Date" Then
            X_Str = X_Str + " and Settle_DT  >=#" + X_From + "#"
            X_Str = X_Str + " and Settle_DT  <=#" + X_To + "#"

        Else
            X_Str = X_Str + " and ref_date >=#" + X_From + "#"
            X_Str = X_Str + " and ref_date <=#" + X_To + "#"
        End If

        If X_Mode <> "" Then
            X_Str = X_Str + " and ref_no in (select ref_no from FI_GIISHEAD_SETTLED where OrderType in ( " + X_Mode + "))"
        End If

        X_Str = X_Str + " group by item_Desc"

        If (M_MS_Sql_Database = True) Then
            X_Str = X_Str.Replace("#", "'")
        End If

        Return X_Common_Report_Set

    End Function
    ''' <summary>
    ''' Works in one of two modes. When X_Record_ID_FI_Cashier_IN_OUT_Log is 0, settled lines are
    ''' filtered by a date range and locations and grouped by item and rate. Otherwise only invoices
    ''' tied to that cashier log record are summarised, by item description and Rate.
    ''' </summary>
    Public Function Item_Summary_Rate(X_From As String, X_To As String, X_Value_Summary_Also As Boolean,
                                      X_Record_ID_FI_Cashier_IN_OUT_Log As Long,
                                      X_Filt_Date As String,
                                      ByRef X_Result_Str As String,
                                      X_Loc_Code_String As String) As DataSet


        Dim X_Common_Report_Set As New DataSet
        Dim X_Return_String As String = ""
        Dim X_Temp_File_Name_User_Only As String = ""
        Dim X_Temp_File_Name As String = ""


        X_Temp_File_Name_User_Only = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        X_Temp_File_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")

        Dim X_Comma_For_Classfication As String
        X_Comma_For_Classfication = "============="

        ' The user-only work table uses varchar under Access and nvarchar otherwise. It is dropped
        ' at the end of the method.
        If M_MS_Access_Database = True Then
            X_Str = "Create table tempX(type varchar(50),Amount float) " : X_Str = X_Str.Replace("tempX", X_Temp_File_Name_User_Only)
        Else
            X_Str = "Create table tempX(type nvarchar(50),Amount float) " : X_Str = X_Str.Replace("tempX", X_Temp_File_Name_User_Only)
        End If
        ExecuteSQL(X_Str, X_Error)

        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then

            X_Str = "select item_cd,item_Desc as [Item Name]"
            X_Str = X_Str + ",sum(Qty) as [Total Qty] "
            If X_Value_Summary_Also = True Then
                ' On SQL Server the rate is rounded to 3 decimals in both the select and the GROUP
                ' BY at 317. Rates 10.0004 and 10.0001 therefore fall into one 10.000 row, and its
                ' value is computed from the rounded rate.
                If M_MS_Sql_Database = True Then
                    X_Str = X_Str + ",round(a.Rate_WTT,3) as [Rate]"
                    X_Str = X_Str + ",sum(round(a.Rate_WTT,3)*a.Qty) as [Total Value] "
                Else
                    X_Str = X_Str + ",a.Rate_WTT as [Rate]"
                    X_Str = X_Str + ",sum(a.Rate_WTT*a.Qty) as [Total Value] "
                End If

            End If

            X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
            ' Both settled-date labels share one branch, and If() picks Settle_DT or
            ' Cashier_Settled_Date for both bounds.
            If X_Filt_Date = "Cashier Date" Or X_Filt_Date = "Settled Date" Then
                ' The subquery matches heads on ref_no alone. That is why the location list is
                ' applied again to the lines at 312.
                X_Str = X_Str + " where ref_no in (select Ref_No  "
                X_Str = X_Str + " from FI_GIISHEAD_SETTLED"
                X_Str = X_Str + " WHERE " + If(X_Filt_Date = "Settled Date", "Settle_DT", "Cashier_Settled_Date") + "  >=#" + X_From + "#"
                X_Str = X_Str + " and " + If(X_Filt_Date = "Settled Date", "Settle_DT", "Cashier_Settled_Date") + "  <=#" + X_To + "#"
                If X_Loc_Code_String.Trim <> "" Then
                    X_Str = X_Str + " and loc_code in (" + X_Loc_Code_String + ")"
                End If
                X_Str = X_Str + ")"
            Else
                X_Str = X_Str + " where ref_no in (select Ref_No  "
                X_Str = X_Str + " from FI_GIISHEAD_SETTLED"
                X_Str = X_Str + " WHERE REF_DATE  >=#" + X_From + "#"
                X_Str = X_Str + " and REF_DATE  <=#" + X_To + "#"
                If X_Loc_Code_String.Trim <> "" Then
                    X_Str = X_Str + " and loc_code in (" + X_Loc_Code_String + ")"
                End If
                X_Str = X_Str + ")"
            End If


            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str + " and loc_code in (" + X_Loc_Code_String + ")"
            End If

            If (M_MS_Sql_Database = True) Then
                X_Str = X_Str + " group by item_cd,Item_Desc,round(Rate_WTT,3)"
            Else
                X_Str = X_Str + " group by item_cd,Item_Desc," + "(Rate_WTT)"
            End If
            X_Str = X_Str + " order by item_cd,item_desc"
        Else
            ' The log mode groups on the stored Rate column rather than Rate_WTT and applies no
            ' date range. Its HAVING drops zero-value groups even when X_Value_Summary_Also is
            ' False and no value column is shown.
            X_Str = "select item_Desc as [Item Name],Rate"
            X_Str = X_Str + ",sum(Qty) as [Total Qty] "
            If X_Value_Summary_Also = True Then
                X_Str = X_Str + ",sum(Qty*Rate) as [Total Value] "
            End If

            X_Str = X_Str & " from FI_GIISFTR_SETTLED a "
            X_Str = X_Str + " ,FI_GIISHEAD_SETTLED b "
            X_Str = X_Str & " where a.ref_no = b.ref_no "
            X_Str = X_Str & " and a.loc_code = b.loc_code "
            ' The Long is concatenated as a plain number, so no quoting is needed.
            X_Str = X_Str + " and b.Record_ID_FI_Cashier_IN_OUT_Log =" & X_Record_ID_FI_Cashier_IN_OUT_Log

            X_Str = X_Str + " group by item_Desc,Rate"
            X_Str = X_Str + " having sum(Qty*Rate) <> 0 "
            X_Str = X_Str + " Order by item_Desc,Rate"
        End If

        If (M_MS_Sql_Database = True) Then
            X_Str = X_Str.Replace("#", "'")
        End If

        X_Common_Report_Set = GetDataSet(X_Str, X_Error, "", True)


        X_Str = "drop table " + X_Temp_File_Name
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop table " + X_Temp_File_Name_User_Only
        ExecuteSQL(X_Str, X_Error)

        Return X_Common_Report_Set

    End Function
    ''' <summary>
    ''' Stages settled lines into a work table with tax-inclusive rate, order type and driver. It
    ''' pads the table with barcode items that have no sales, then pivots it into one row per item.
    ''' The row holds total columns, a column pair for each order type 1 to 4, one pair per driver,
    ''' and a pair for driverless type 3 and 4 lines.
    ''' </summary>
    Public Function Item_Summary_Rate_And_Mode(X_From As String, X_To As String, X_Value_Summary_Also As Boolean,
                                      X_Record_ID_FI_Cashier_IN_OUT_Log As Long,
                                              X_Filt_Date As String,
                                              X_AllItem As Boolean,
                                      ByRef X_Result_Str As String) As DataSet
        ''''''''' Mode Wise, Rate Wise Quantity
        Dim X_Common_Report_Set As New DataSet
        Dim X_Return_String As String = ""
        Dim X_Temp_File_Name_User_Only As String = ""
        Dim X_Temp_File_Name As String = ""
        Dim X_Sub_Report_Set As New DataSet

        X_Temp_File_Name_User_Only = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        X_Temp_File_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "TeITSumMode")

        Dim X_Comma_For_Classfication As String
        X_Comma_For_Classfication = "============="

        If M_MS_Access_Database = True Then
            X_Str = "Create table tempX(type varchar(50),Amount float) " : X_Str = X_Str.Replace("tempX", X_Temp_File_Name_User_Only)
        Else
            X_Str = "Create table tempX(type nvarchar(50),Amount float) " : X_Str = X_Str.Replace("tempX", X_Temp_File_Name_User_Only)
        End If
        ExecuteSQL(X_Str, X_Error)


        X_Str = "select a.item_Desc "
        ' RateWithTAX adds both tax amounts and mc_amt to the pre-tax rate, and every value column
        ' below multiplies it by Qty.
        X_Str = X_Str + ",(Rate_WOT+TAX1_RAmt+TAX2_Ramt+mc_amt) as [RateWithTAX]"
        X_Str = X_Str + ",a.Qty"
        X_Str = X_Str + ",b.OrderType"
        X_Str = X_Str + ",b.Driver_ID"
        X_Str = X_Str + ",b.Driver_Name as [DriverName]"
        X_Str = X_Str + " into " + X_Temp_File_Name
        X_Str = X_Str + "  from FI_GIISFTR_SETTLED a"
        X_Str = X_Str + " , FI_GIISHEAD_SETTLED b"
        X_Str = X_Str + " where a.ref_no = b.ref_no and a.loc_code = b.loc_code"
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            ' Both settled-date labels filter through FI_Payment_SETTLED.Payment_Date on
            ' Invoice_ID, not through a date on the head. Unlike the other methods, no location
            ' list applies here.
            If X_Filt_Date = "Cashier Date" Or X_Filt_Date = "Settled Date" Then
                X_Str = X_Str + " and a.ref_no in (select Invoice_ID  "
                X_Str = X_Str + " from FI_Payment_SETTLED"
                X_Str = X_Str + " WHERE  Payment_Date  >=#" + X_From + "#"
                X_Str = X_Str + " and Payment_Date  <=#" + X_To + "#"
                X_Str = X_Str + ")"
            Else
                X_Str = X_Str + " and a.ref_no in (select Ref_No  "
                X_Str = X_Str + " from FI_GIISHEAD_SETTLED"
                X_Str = X_Str + " WHERE REF_DATE  >=#" + X_From + "#"
                X_Str = X_Str + " and REF_DATE  <=#" + X_To + "#"
                X_Str = X_Str + ")"
            End If
        Else
            X_Str = X_Str + " and b.Record_ID_FI_Cashier_IN_OUT_Log =" & X_Record_ID_FI_Cashier_IN_OUT_Log

        End If



        If (M_MS_Sql_Database = True) Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ' GetDataSet is used only to run the SELECT INTO, and its return value is overwritten
        ' before it is read.
        X_Sub_Report_Set = GetDataSet(X_Str, X_Error, "", True)

        ' Adds a row carrying only item_desc for every 'B' item in fi_itmmast that is not already
        ' staged. Its Qty and rate are NULL, so its sums come out NULL.
        X_Str = "insert into " + X_Temp_File_Name + "(item_Desc)  "
        X_Str = X_Str + " select item_desc from fi_itmmast "
        X_Str = X_Str + " where item_desc not in (select item_desc from " + X_Temp_File_Name + ")"
        X_Str = X_Str + " and BAR_CODE_NON_BAR_CODE='B'"

        X_Sub_Report_Set = GetDataSet(X_Str, X_Error, "", True)


        X_Str = " Select item_desc"
        X_Str = X_Str + ",sum(qty) as [TotalQty]"
        X_Str = X_Str + ",sum(RateWithTAX*Qty)  as [TotalValue]"
        ' Each order type gets a correlated subquery for quantity and one for value. Types without
        ' sales for an item yield NULL rather than 0.
        X_Str = X_Str + ",(select sum(qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and OrderType=1 group by item_desc) as [TotalDineINQty]"
        X_Str = X_Str + ",(select sum(RateWithTAX*Qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and OrderType=1 group by item_desc) as [TotalDineINValue]"
        X_Str = X_Str + ",(select sum(qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and OrderType=2 group by item_desc) as [TotalParcelQty]"
        X_Str = X_Str + ",(select sum(RateWithTAX*Qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and OrderType=2 group by item_desc) as [TotalParcelValue]"
        X_Str = X_Str + ",(select sum(qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and OrderType=3 group by item_desc) as [TotalDeliveryQty]"
        X_Str = X_Str + ",(select sum(RateWithTAX*Qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and OrderType=3 group by item_desc) as [TotalDeliveryValue]"
        X_Str = X_Str + ",(select sum(qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and OrderType=4 group by item_desc) as [TotalCorporateQty]"
        X_Str = X_Str + ",(select sum(RateWithTAX*Qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and OrderType=4 group by item_desc) as [TotalCorporateValue]"

        Dim X_Innser_Str As String
        X_Innser_Str = ""

        ' One column pair is added per distinct non-blank driver on order types 3 and 4. The
        ' number of result columns therefore varies with the data in the chosen period.
        X_Innser_Str = "select distinct DriverName from " + X_Temp_File_Name + " where DriverName <> '' and OrderType in (3,4)"
        X_Sub_Report_Set = GetDataSet(X_Innser_Str, X_Error, "", True)

        If X_Sub_Report_Set IsNot Nothing Then
            If X_Sub_Report_Set.Tables(0).Rows.Count > 0 Then
                For Ik_1 As Int16 = 0 To X_Sub_Report_Set.Tables(0).Rows.Count - 1
                    ' Single quotes are doubled for the string literal, and ] is doubled for the
                    ' bracketed column alias. Both escapes are needed for names containing these
                    ' characters.
                    X_Str = X_Str + ",(select sum(qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and DriverName = '" + X_Sub_Report_Set.Tables(0).Rows(Ik_1).Item("DriverName").ToString.Trim.Replace("'", "''") + "' group by item_desc) as [" + X_Sub_Report_Set.Tables(0).Rows(Ik_1).Item("DriverName").ToString.Trim.Replace("]", "]]") + "_Qty]"
                    X_Str = X_Str + ",(select sum(RateWithTAX*Qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and DriverName = '" + X_Sub_Report_Set.Tables(0).Rows(Ik_1).Item("DriverName").ToString.Trim.Replace("'", "''") + "' group by item_desc) as [" + X_Sub_Report_Set.Tables(0).Rows(Ik_1).Item("DriverName").ToString.Trim.Replace("]", "]]") + "_Value]"
                Next Ik_1
            End If
        End If



        ' Type 3 and 4 lines whose DriverName is exactly '' are totalled here. Rows with a NULL
        ' DriverName match neither this nor the per-driver columns.
        X_Str = X_Str + ",(select sum(qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and OrderType in (3,4) and DriverName='' group by item_desc) as [Total_Without_DriverQty]"
        X_Str = X_Str + ",(select sum(RateWithTAX*Qty) from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 where item_desc = a.item_desc and OrderType in (3,4) and DriverName='' group by item_desc) as [Total_Without_DriverValue]"



        X_Str = X_Str + " from Temp_Rnd_1PCAdministrator_TeITSumMode_53342400 a"

        X_Str = X_Str + " group by item_desc"
        ' With X_AllItem, every group is kept. Otherwise HAVING drops groups whose value is 0 and
        ' also the padded items, because their NULL sum never compares as unequal to 0.
        If X_AllItem Then

        Else
            X_Str = X_Str + " having(sum(RateWithTAX * Qty) <> 0)"
        End If
        X_Str = X_Str + " order by item_desc"
        X_Str = X_Str.Replace("Temp_Rnd_1PCAdministrator_TeITSumMode_53342400", X_Temp_File_Name)
        X_Common_Report_Set = GetDataSet(X_Str, X_Error, "", True)
        X_Str = "drop table " + X_Temp_File_Name
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop table " + X_Temp_File_Name_User_Only
        ExecuteSQL(X_Str, X_Error)

        Return X_Common_Report_Set

    End Function
    ''' <summary>
    ''' Produces a day-wise list of Item_Name, Total_Qty and Total_Value by cashier-settled date.
    ''' Each day contributes a header row with the date text and that day's totals, then its item
    ''' rows and a negative discount row, then a blank separator row.
    ''' </summary>
    Public Function Item_Summary_DAY(X_From As String, X_To As String, X_Value_Summary_Also As Boolean,
                                     ByRef X_Result_Str As String, x_loc_Code_String As String) As DataSet

        Dim X_Common_Report_Set As New DataSet
        Dim X_Sub_Report_Set As New DataSet
        Dim X_Return_String As String = ""
        Dim X_Temp_File_Name_User_Only As String = ""
        Dim X_Temp_File_Name_Right_Join As String = ""
        Dim X_Final_Temp As String

        X_Temp_File_Name_User_Only = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        X_Temp_File_Name_Right_Join = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim X_Comma_For_Classfication As String
        X_Comma_For_Classfication = "============="

        ' The final table has only three columns, so the date appears only as the Item_Name of
        ' each day's header row.
        X_Final_Temp = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Final")
        X_Str = "create table " + X_Final_Temp + "("
        If M_MS_Access_Database = True Then
            X_Str = X_Str + " Item_Name varchar(100)"
        Else
            X_Str = X_Str + " Item_Name nvarchar(100)"
        End If
        X_Str = X_Str + ",Total_Qty float"
        X_Str = X_Str + ",Total_Value float "
        X_Str = X_Str + ")"
        ExecuteSQL(X_Str, X_Error)

        X_Str = "select  "

        ' The date key is text: style 106 on SQL Server and yyyy-MM-dd otherwise. The GROUP BY at
        ' 538 chooses its dialect by M_MS_Access_Database, so exactly one of the two flags must be
        ' set for select and grouping to agree.
        If M_MS_Sql_Database Then
            X_Str = X_Str + " convert(varchar(15),b.Cashier_Settled_Date,106) as [Date] "
        Else
            X_Str = X_Str + " format(b.Cashier_Settled_Date,'yyyy-MM-dd') as [Date] "
        End If

        X_Str = X_Str + ",a.item_Desc as [Item_Name]"
        X_Str = X_Str + ",sum(a.Qty) as [Total_Qty] "
        ' Total_Value is always created, as a float 0 when values are not wanted, so the discount
        ' insert at 552 finds a matching column.
        If X_Value_Summary_Also = True Then
            X_Str = X_Str + ",sum(a.Qty*(a.Rate_WTT+a.MC_AMT)) as [Total_Value] "
        ElseIf M_MS_Sql_Database Then
            X_Str = X_Str + ",cast(0 as float) as [Total_Value] "
        Else
            X_Str = X_Str + ",CDbl(0) as [Total_Value] "
        End If


        X_Str = X_Str + " into " + X_Temp_File_Name_Right_Join
        X_Str = X_Str + "  from FI_GIISFTR_SETTLED a ,FI_GIISHEAD_SETTLED b "
        X_Str = X_Str + " where a.ref_no = b.ref_no"
        X_Str = X_Str + " and a.loc_code = b.loc_code"
        X_Str = X_Str + " and b.Cashier_Settled_Date  >=#" + X_From + "#"
        X_Str = X_Str + " and b.Cashier_Settled_Date  <=#" + X_To + "#"

        If x_loc_Code_String.Trim <> "" Then
            X_Str = X_Str + " and a.loc_code in (" + x_loc_Code_String + ")"
        End If

        If M_MS_Access_Database = True Then
            X_Str = X_Str + " group by format(b.Cashier_Settled_Date,'yyyy-MM-dd'),item_Desc"
            X_Str = X_Str + " Order by format(b.Cashier_Settled_Date,'yyyy-MM-dd'),item_Desc"
        Else
            X_Str = X_Str + " group by   convert(varchar(15),b.Cashier_Settled_Date,106) ,item_Desc"
            X_Str = X_Str + " Order by  convert(varchar(15),b.Cashier_Settled_Date,106) ,item_Desc"

        End If

        If (M_MS_Sql_Database = True) Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL(X_Str, X_Error)

        ' Adds one discount row per day with value sum(discount_amount)*-1 and quantity 0. Items
        ' worth 500 and a discount of 20 give a header value of 480, and with values switched off
        ' the header shows -20.
        X_Str = " insert into " + X_Temp_File_Name_Right_Join
        If M_MS_Sql_Database Then
            X_Str = X_Str + " select convert(varchar(15),Cashier_Settled_Date,106) as [Date] "
        Else
            X_Str = X_Str + " select format(Cashier_Settled_Date,'yyyy-MM-dd') as [Date] "
        End If
        X_Str = X_Str + ",'Discount Amount' as [Item_Name]"
        X_Str = X_Str + ",0 as [Total_Qty]"
        X_Str = X_Str + ",sum(discount_amount)*-1 as [Total_Value]"
        X_Str = X_Str + " From  FI_giishead_SETTLED "
        X_Str = X_Str + " WHERE Cashier_Settled_Date  >=#" + X_From + "#"
        X_Str = X_Str + " and   Cashier_Settled_Date  <=#" + X_To + "#"
        ' The location list filters the heads here and the lines above, so items and discounts
        ' cover the same locations.
        If x_loc_Code_String.Trim <> "" Then
            X_Str = X_Str + " and loc_code in (" + x_loc_Code_String + ")"
        End If
        If M_MS_Sql_Database Then
            X_Str = X_Str + " group by convert(varchar(15),Cashier_Settled_Date,106)"
        Else
            X_Str = X_Str + " group by format(Cashier_Settled_Date,'yyyy-MM-dd')"
        End If

        If (M_MS_Sql_Database = True) Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL(X_Str, X_Error)

        If M_MS_Sql_Database Then
            ' On SQL Server the dates are style-106 text, so ordering converts them back to
            ' datetime. Text order would put day 02 of a later month before day 15 of an earlier
            ' month. The yyyy-MM-dd text already sorts chronologically.
            X_Str = "select [date] from " + X_Temp_File_Name_Right_Join + " group by [date] order by convert(datetime,[Date],106)"
        Else
            X_Str = "select distinct [date] from " + X_Temp_File_Name_Right_Join + " order by [Date]"
        End If
        X_Sub_Report_Set = GetDataSet(X_Str, X_Error, "", True)

        ' Rows are written only when the date query returned no error text. Each day then costs
        ' three inserts, and every insert compares the date as text against the key stored in the
        ' work table.
        If X_Error.Trim = "" Then
            For I_Ind = 0 To X_Sub_Report_Set.Tables(0).Rows.Count - 1

                X_Str = "insert into " + X_Final_Temp + "(Item_Name,total_qty,total_value)"
                ' Header row: the date text goes into item_name, with the day's summed quantity
                ' and value, discount row included.
                X_Str = X_Str + " select '" + X_Sub_Report_Set.Tables(0).Rows(I_Ind).Item("Date").ToString.Trim + "' as item_name"
                X_Str = X_Str + " ,sum(total_qty) as [total_qty],sum(total_value)"
                X_Str = X_Str + " from " + X_Temp_File_Name_Right_Join
                X_Str = X_Str + " where date='" + X_Sub_Report_Set.Tables(0).Rows(I_Ind).Item("Date").ToString.Trim + "'"

                ExecuteSQL(X_Str, X_Error)

                X_Str = "insert into " + X_Final_Temp + "(Item_Name,total_qty,total_value)"
                X_Str = X_Str + " select item_name"
                X_Str = X_Str + " ,total_qty ,total_value"
                X_Str = X_Str + " from " + X_Temp_File_Name_Right_Join
                X_Str = X_Str + " where date='" + X_Sub_Report_Set.Tables(0).Rows(I_Ind).Item("Date").ToString.Trim + "'"

                ExecuteSQL(X_Str, X_Error)

                ' The blank Item_Name and zero totals form a visual separator between days.
                X_Str = "insert into " + X_Final_Temp + "(Item_Name,total_qty,total_value)"
                X_Str = X_Str + " select ' '"
                X_Str = X_Str + " ,0,0"

                ExecuteSQL(X_Str, X_Error)
            Next
        End If
        X_Str = "select * from  " + X_Final_Temp
        X_Common_Report_Set = GetDataSet(X_Str, X_Error, "", True)

        ' All work tables are dropped after the final read, and X_Error ends up holding the
        ' outcome of the last drop.
        X_Str = "drop table " + X_Temp_File_Name_Right_Join
        ExecuteSQL(X_Str, X_Error)


        X_Str = "drop table " + X_Temp_File_Name_User_Only
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop table " + X_Final_Temp
        ExecuteSQL(X_Str, X_Error)


        Return X_Common_Report_Set

    End Function

End Class
