' Produces sales-analysis DataSets by building SQL text and running it through GetDataSet and
' ExecuteSQL, with no BeginTrans around the work. Date bounds are written as #literal# and turned
' into quoted strings on SQL Server. Mode_Summary and the pending-bill list are single queries.
' User_Summary first collects invoice keys into temp tables and joins line rows to them, adding
' unsettled rows when filtering by sale date. The two older summaries build their result tables
' row by row with a leading Total row, and every method that creates temp tables drops them before
' returning. Location and mode lists are pasted into IN (...) unchanged, so callers must pass them
' already quoted and comma-separated.
Imports System.Math
Imports System.Drawing.Printing
Imports System.Printing
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Partial Public Class Reports


    ''' <summary>
    ''' Totals Net_Amount of settled bills per mode name and D_C_P_REF_NO, counting only bills that
    ''' have at least one payment dated within the range. The location list filters the bills, not
    ''' the payments.
    ''' </summary>
    Public Function Mode_Summary(X_From As String, X_To As String, ByRef X_Result_Str As String, x_Loc_Code_String As String) As DataSet
        Dim DsRep As New DataSet
        Dim WhatColumnString As String
        WhatColumnString = ""
        Dim X_Temp_Class As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Temp_Cash")
        X_Str = " SELECT  MODE_NAME as [Mode Type]"
        X_Str = X_Str & ",D_C_P_REF_NO as [Mode Reference]"
        'Before adding Net_AMount of cash_amount for cashier editable
        X_Str = X_Str & ", SUM(Net_Amount) as [Total Value]"
        X_Str = X_Str & "  FROM FI_giishead_SETTLED A ,MODE_MASTER B"
        X_Str = X_Str & " WHERE A.OrderType = B.MODE_CODE"
        X_Str = X_Str & " and ref_no in (select Invoice_ID  "
        X_Str = X_Str & " from FI_Payment_SETTLED"
        X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
        X_Str = X_Str & ")"
        If x_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and a.loc_code in (" & x_Loc_Code_String & ")"
        End If
        X_Str = X_Str & " GROUP BY MODE_NAME,D_C_P_REF_NO"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        DsRep = GetDataSet(X_Str, X_Error, "", True)

        Return DsRep
    End Function
    ''' <summary>
    ''' Lists unsettled bills from FI_GIISHEAD, with mode, customer and driver names looked up per
    ''' row. The date range applies only when X_Date_Filter_Required is True, and X_Mode_Code is an
    ''' IN list of OrderType codes.
    ''' </summary>
    Public Function M_Proc_Report_Pending_Bill(X_Date_Filter_Required As Boolean, X_From As String, X_To As String, ByRef X_Result_Str As String, X_Mode_Code As String, X_Loc_Code_String As String) As DataSet
        Dim DsRep As New DataSet
        Dim WhatColumnString As String
        WhatColumnString = ""
        Dim X_Temp_Class As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Temp_Cash")
        X_Str = " SELECT (select mode_name from MODE_MASTER WHERE MODE_CODE=A.OrderType) as [Mode Type]"
        X_Str = X_Str & " ,(SELECT FName FROM FI_Caller_Master WHERE CallerIDNumber =  A.CustomerID)  as [Customer Name]"
        X_Str = X_Str & " ,(SELECT DRIVER_NAME FROM FI_DRIVER_MASTER WHERE CODE=A.Driver_ID) as [Driver Name]"
        X_Str = X_Str & " ,REF_NO as [Invoice No]"
        X_Str = X_Str & ",Ref_date as [Invoice DateTime]"
        X_Str = X_Str & ",D_C_P_REF_NO as [Reference Mode]"
        'Before adding Net_AMount of cash_amount for cashier editable
        X_Str = X_Str & ",Net_Amount as [Net Amount] "
        X_Str = X_Str & ",loc_code"
        X_Str = X_Str & " from FI_GIISHEAD A"
        ' The condition 1=1 lets every optional filter be appended with a leading And, whichever
        ' filters are present.
        X_Str = X_Str & " where 1=1"

        If X_Date_Filter_Required = True Then
            X_Str = X_Str & " And REF_DATE  >=#" & X_From & "#"
            X_Str = X_Str & " And REF_DATE  <=#" & X_To & "#"
        End If
        If X_Mode_Code.Trim <> "" Then
            X_Str = X_Str & " And OrderType in (" & X_Mode_Code & ")"
        End If
        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " And loc_code in (" & X_Loc_Code_String & ")"
        End If
        ' Rows are ordered by mode, then invoice time, then customer.
        X_Str = X_Str & " order by OrderType,Ref_Date,CustomerID"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        DsRep = GetDataSet(X_Str, X_Error, "", True)

        Return DsRep
    End Function


    ''' <summary>
    ''' Reports punched sales lines per user, in one of three shapes: summed per user, summed per
    ''' user and item, or as detail lines. Invoices are chosen by cashier, sale or settlement date.
    ''' Only "Sale Date" also appends unsettled bills, labelled Un-Settled, through UNION ALL.
    ''' </summary>
    Public Function User_Summary(X_From As String, X_To As String, X_SummaryType As String, X_Filt_Date As String, X_Mode As String, ByRef X_Result_Str As String _
                                 , x_Loc_code_String As String, X_Item_ByRate As Boolean, X_Show_Value As Boolean) As DataSet
        Dim DsRep As New DataSet
        Dim WhatColumnString As String
        WhatColumnString = ""
        Dim X_Temp_Class As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")

        Dim X_Temp_Ref As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim X_Temp_Ref_UnSettled As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim ChangeLine As String
        ChangeLine = "============="
        Dim LineSQL As String = ""

        ' LineSQL is the detail column list shared by both detail branches. Invoice and cashier
        ' dates come from the header matching on ref_no and loc_code, and Value is (Rate_WTT +
        ' MC_AMT) × Qty, so rate 10, MC 2 and Qty 3 give 36.
        LineSQL = "select "
        LineSQL = LineSQL & " a.UserName"
        LineSQL = LineSQL & ",a.ref_no as [InvoiceNo]"
        LineSQL = LineSQL & ",(select ref_date from fi_giishead_settled where ref_no = a.ref_no and loc_code = a.loc_code) as [InvoiceDate]"
        LineSQL = LineSQL & ",ftr_ref_date as [PunchDateTime]"
        LineSQL = LineSQL & ",item_cd"
        LineSQL = LineSQL & ",item_Desc as [Item Name]"
        LineSQL = LineSQL & ",Qty "

        LineSQL = LineSQL & ",(a.Rate_WTT+a.MC_AMT) as [RateWithVAT]"
        LineSQL = LineSQL & ",(a.Rate_WTT+a.MC_AMT)*a.Qty as [Value]"
        ' The marker Settled___ is replaced with Settled or Un-Settled per branch; it has to stay
        ' unique within LineSQL so that Replace hits only this literal.
        LineSQL = LineSQL & ",'Settled___' as [Status]"
        LineSQL = LineSQL & ",(select Cashier_Settled_Date from fi_giishead_settled where ref_no = a.ref_no and loc_code = a.loc_code) as [CashierDate]"
        LineSQL = LineSQL & ",a.loc_code"
        LineSQL = LineSQL & ",a.StationName as [Station] "

        ' Collects the keys (loc_code, ref_no) of settled bills that match the chosen date column
        ' and locations; the line queries join to this table instead of repeating the date filter.
        X_Str = "select loc_code,ref_no into " & X_Temp_Ref
        X_Str = X_Str & " from FI_GIISHEAD_SETTLED "
        If X_Filt_Date = "Cashier Date" Then
            X_Str = X_Str & " WHERE  Cashier_Settled_Date >=#" & X_From & "#"
            X_Str = X_Str & " and Cashier_Settled_Date  <=#" & X_To & "#"
            If x_Loc_code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & x_Loc_code_String & ")"
            End If

        ElseIf X_Filt_Date = "Sale Date" Then
            X_Str = X_Str & " WHERE  REF_DATE >=#" & X_From & "#"
            X_Str = X_Str & " and REF_DATE  <=#" & X_To & "#"
            If x_Loc_code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & x_Loc_code_String & ")"
            End If

        ElseIf X_Filt_Date = "Settled Date" Then
            X_Str = X_Str & " WHERE  Settle_DT >=#" & X_From & "#"
            X_Str = X_Str & " and Settle_DT  <=#" & X_To & "#"
            If x_Loc_code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & x_Loc_code_String & ")"
            End If
        End If

        ' The mode filter is appended to the same WHERE as the date and location conditions, so it
        ' restricts the bills by OrderType.
        If X_Mode <> "" Then
            X_Str = X_Str & " and OrderType in ( " & X_Mode & ")"
        End If

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL(X_Str, X_Error)

        ' For sale-date runs, the same keys are also taken from the unsettled header table so that
        ' unsettled lines can be appended later.
        If X_Filt_Date = "Sale Date" Then
            X_Str = "select loc_code,ref_no into " & X_Temp_Ref_UnSettled
            X_Str = X_Str & " from FI_GIISHEAD "
            X_Str = X_Str & " WHERE  REF_DATE >=#" & X_From & "#"
            X_Str = X_Str & " and REF_DATE  <=#" & X_To & "#"

            If x_Loc_code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & x_Loc_code_String & ")"
            End If
            If X_Mode <> "" Then
                X_Str = X_Str & " and OrderType in ( " & X_Mode & ")"
            End If
            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If
            ExecuteSQL(X_Str, X_Error)
        End If

        ' UserSummary gives one row per location and user. With X_Item_ByRate, the grouping also
        ' splits by Rate_WTT, producing one row per distinct rate even though the rate is not a
        ' column. HAVING drops groups whose Rate_WTT × Qty total is 0, such as a sale of 1 and a
        ' return of -1 at the same rate.
        If X_SummaryType = "UserSummary" Then
            'UserSummary
            X_Str = "select "
            X_Str = X_Str & " UserName"
            X_Str = X_Str & ",sum(Qty) as [Total Qty] "
            X_Str = X_Str & ",sum((a.Rate_WTT+a.MC_AMT)*a.Qty) as [Value]"
            'Before adding Net_AMount of cash_amount for cashier editable
            X_Str = X_Str & ",'Settled' as [Status]"
            X_Str = X_Str & ",a.loc_code"
            X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
            X_Str = X_Str & "," & X_Temp_Ref & " b"
            X_Str = X_Str & " where a.ref_no = b.ref_no "
            X_Str = X_Str & " and a.loc_code = b.loc_code "
            X_Str = X_Str & " group by a.loc_code,UserName"
            If X_Item_ByRate = True Then
                X_Str = X_Str & ",a.Rate_WTT"
            End If
            X_Str = X_Str & " having sum(a.Rate_WTT*a.Qty) <> 0  "
        ElseIf X_SummaryType = "UserItemSummary" Then
            'UserItemSummary 
            X_Str = "select "
            ' UserItemSummary adds item_Desc to both the row and the grouping, with the same rate
            ' split and zero filter.
            X_Str = X_Str & " userName"
            X_Str = X_Str & ",item_Desc as [ItemName]"
            X_Str = X_Str & ",sum(Qty) as [Total Qty] "
            X_Str = X_Str & ",sum((a.Rate_WTT+a.MC_AMT)*a.Qty) as [Value]"
            'Before adding Net_AMount of cash_amount for cashier editable
            X_Str = X_Str & ",'Settled' as [Status]"
            X_Str = X_Str & ",a.loc_code"
            X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
            X_Str = X_Str & "," & X_Temp_Ref & " b"
            X_Str = X_Str & " where a.ref_no = b.ref_no "
            X_Str = X_Str & " and a.loc_code = b.loc_code "
            X_Str = X_Str & " group by a.loc_code,userName,item_Desc"
            If X_Item_ByRate = True Then
                X_Str = X_Str & ",a.Rate_WTT"
            End If
            X_Str = X_Str & " having sum(a.Rate_WTT*a.Qty) <> 0  "
        Else
            ' Any other summary type gives detail lines from LineSQL, with the marker set to
            ' Settled.
            X_Str = LineSQL
            X_Str = X_Str.Replace("Settled___", "Settled")
            X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
            X_Str = X_Str & "," & X_Temp_Ref & " b"
            X_Str = X_Str & " where a.ref_no = b.ref_no "
            X_Str = X_Str & " and a.loc_code = b.loc_code "
        End If

        ' For sale dates, a second SELECT with the same columns is appended by UNION ALL. It reads
        ' FI_GIISFTR joined to the unsettled keys and is labelled Un-Settled.
        If X_Filt_Date = "Sale Date" Then
            If X_SummaryType = "UserSummary" Then
                X_Str = X_Str & " union all "
                X_Str = X_Str & " select "
                X_Str = X_Str & " UserName"
                X_Str = X_Str & ",sum(Qty) as [Total Qty] "
                X_Str = X_Str & ",sum((a.Rate_WTT+a.MC_AMT)*a.Qty) as [Value]"
                'Before adding Net_AMount of cash_amount for cashier editable
                X_Str = X_Str & ",'Un-Settled' as [Status]"
                X_Str = X_Str & ",a.loc_code"
                X_Str = X_Str & "  from FI_GIISFTR a "
                X_Str = X_Str & "," & X_Temp_Ref_UnSettled & " b"
                X_Str = X_Str & " where a.ref_no = b.ref_no "
                X_Str = X_Str & " and a.loc_code = b.loc_code "
                X_Str = X_Str & " group by a.loc_code,UserName"
                If X_Item_ByRate = True Then
                    X_Str = X_Str & ",a.Rate_WTT"
                End If
                X_Str = X_Str & " having sum(a.Rate_WTT*a.Qty) <> 0  "
            ElseIf X_SummaryType = "UserItemSummary" Then
                X_Str = X_Str & " union all "
                X_Str = X_Str & " select "
                X_Str = X_Str & " userName"
                X_Str = X_Str & ",item_Desc as [ItemName]"
                X_Str = X_Str & ",sum(Qty) as [Total Qty] "
                X_Str = X_Str & ",sum((a.Rate_WTT+a.MC_AMT)*a.Qty) as [Value]"
                'Before adding Net_AMount of cash_amount for cashier editable
                X_Str = X_Str & ",'Un-Settled' as [Status]"
                X_Str = X_Str & ",a.loc_code"
                X_Str = X_Str & "  from FI_GIISFTR a "
                X_Str = X_Str & "," & X_Temp_Ref_UnSettled & " b"
                X_Str = X_Str & " where a.ref_no = b.ref_no "
                X_Str = X_Str & " and a.loc_code = b.loc_code "
                X_Str = X_Str & " group by a.loc_code,userName,item_Desc"
                If X_Item_ByRate = True Then
                    X_Str = X_Str & ",a.Rate_WTT"
                End If
                X_Str = X_Str & " having sum(a.Rate_WTT*a.Qty) <> 0  "
            Else
                X_Str = X_Str & " union all "
                ' The header lookups in the detail template switch to fi_giishead; the Replace
                ' relies on the lower-case spelling used inside LineSQL.
                LineSQL = LineSQL.Replace("Settled___", "Un-Settled")
                LineSQL = LineSQL.Replace("fi_giishead_settled", "fi_giishead")
                X_Str = X_Str & LineSQL
                X_Str = X_Str & "  from FI_GIISFTR a "

                X_Str = X_Str & "," & X_Temp_Ref_UnSettled & " b"
                X_Str = X_Str & " where a.ref_no = b.ref_no "
                X_Str = X_Str & " and a.loc_code = b.loc_code "
            End If
        End If
        ' The final ORDER BY sorts the whole UNION ALL result by user.
        X_Str = X_Str & " order by UserName"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        DsRep = GetDataSet(X_Str, X_Error, "", True)

        ' When values are hidden, the money columns are removed from the DataTable. IndexOf guards
        ' each removal because RateWithVAT exists only in the detail shape.
        If X_Show_Value = False Then
            If DsRep.Tables(0).Columns.IndexOf("RateWithVAT") >= 0 Then
                DsRep.Tables(0).Columns.Remove("RateWithVAT")
            End If
            If DsRep.Tables(0).Columns.IndexOf("Value") >= 0 Then
                DsRep.Tables(0).Columns.Remove("Value")
            End If
        End If

        ' Both key tables are dropped; the unsettled one exists only for sale-date runs, and its
        ' drop error is ignored otherwise.
        X_Str = "drop  table " & X_Temp_Ref
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop  table " & X_Temp_Ref_UnSettled
        ExecuteSQL(X_Str, X_Error)
        Return DsRep
    End Function
    ''' <summary>
    ''' Builds a per-user sales table from settled lines whose ftr_ref_Date falls in the range,
    ''' valued at Qty × Rate_WTT. SummaryFormat 1 gives each user row followed by that user's items,
    ''' SummaryFormat 2 gives user totals only, and any other value returns an empty DataSet.
    ''' </summary>
    Public Function User_Summary_Discontinune(X_From As String, X_To As String, X_Value_Summary_Also As Boolean _
                                , ByRef X_Result_Str As String, SummaryFormat As Integer, x_Loc_code_String As String, By_Filt_Date_Type As String) As DataSet
        Dim DsRep As New DataSet
        Dim DS_Temp As New DataSet
        Dim WhatColumnString As String
        WhatColumnString = ""
        Dim X_Temp_Class As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")

        Dim X_Temp_Serv_Profile As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "SerPro")
        Dim X_Temp_Serv_Profile_Summary As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "SerPro")
        Dim ChangeLine As String
        ChangeLine = "============="

        ' Leftover tables with these generated names are dropped first, with errors ignored,
        ' because the SELECT INTO and CREATE TABLE statements below need the names free.
        X_Str = "drop table tempX"
        X_Str = X_Str.Replace("tempX", X_Temp_Serv_Profile)
        ExecuteSQL(X_Str, X_Error)
        X_Str = "drop table tempX "
        X_Str = X_Str.Replace("tempX", X_Temp_Class)
        ExecuteSQL(X_Str, X_Error)

        If SummaryFormat = 1 Then
            X_Str = "create table " & X_Temp_Class & "(User_Name nvarchar(40),Item_Name varchar(60),Total_Qty float,Total_Value float)"
            ExecuteSQL(X_Str, X_Error)
        End If
        If SummaryFormat = 2 Then
            X_Str = "create table " & X_Temp_Class & "(User_Name nvarchar(40),Total_Value float)"
            ExecuteSQL(X_Str, X_Error)
        End If

        ' Computes quantity and value totals per user and item; 4 units at 2.5 give a Total_Value
        ' of 10.
        X_Str = "select "
        X_Str = X_Str & " UserName "
        X_Str = X_Str & ",item_Desc as [ItemName]"
        X_Str = X_Str & ",SUM(Qty) AS [Total_Qty] "
        X_Str = X_Str & ",sum(Qty*Rate_WTT) as [Total_Value] "

        X_Str = X_Str & " into " & X_Temp_Serv_Profile
        X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
        X_Str = X_Str & " where  ftr_ref_Date  >=#" & X_From & "#"
        X_Str = X_Str & " and ftr_ref_Date  <=#" & X_To & "#"

        If x_Loc_code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & x_Loc_code_String & ")"
        End If
        X_Str = X_Str & " group by UserName,item_Desc"
        X_Str = X_Str & " Order by UserName,item_Desc"
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL(X_Str, X_Error)
        ' Rolls the item rows up into one row per user.
        X_Str = "select UserName,sum(Total_Qty) as [TotalQty],sum(Total_Value) as [TotalValue]"
        X_Str = X_Str & " into " & X_Temp_Serv_Profile_Summary
        X_Str = X_Str & " From " & X_Temp_Serv_Profile
        X_Str = X_Str & " group by UserName"
        X_Str = X_Str & " Order by UserName"
        ExecuteSQL(X_Str, X_Error)

        ' Format 1 inserts the grand Total row first, where Val turns a NULL sum into 0. Then, for
        ' each user, it adds a heading row with that user's totals, followed by the user's item
        ' rows with a blank user name.
        If SummaryFormat = 1 Then
            X_Str = "select sum(TotalValue) from " & X_Temp_Serv_Profile_Summary
            DS_Temp = GetDataSet(X_Str, X_Error, "", True)
            X_Str = "insert into " & X_Temp_Class & "(User_Name,Item_Name,Total_Qty,Total_Value)"
            X_Str = X_Str & " values('Total',' ',0," & Val(DS_Temp.Tables(0).Rows(0)(0).ToString) & ")"
            ExecuteSQL(X_Str, X_Error)

            X_Str = "select UserName,TotalQty,TotalValue from " & X_Temp_Serv_Profile_Summary
            DS_Temp = GetDataSet(X_Str, X_Error, "", True)

            For I As Integer = 0 To DS_Temp.Tables(0).Rows.Count - 1
                X_Str = "insert into " & X_Temp_Class & "(User_Name,Item_Name,Total_Qty,Total_Value)"
                X_Str = X_Str & " values("
                ' User names are written as N'...' Unicode literals with apostrophes doubled,
                ' matching the nvarchar User_Name column; the same quoting is used in the item-row
                ' WHERE.
                X_Str = X_Str & "N'" & DS_Temp.Tables(0).Rows(I)("UserName").ToString.Trim.Replace("'", "''") & "'"
                X_Str = X_Str & ",'  '"
                X_Str = X_Str & "," & DS_Temp.Tables(0).Rows(I)("TotalQty").ToString.Trim
                X_Str = X_Str & "," & DS_Temp.Tables(0).Rows(I)("TotalValue").ToString.Trim
                X_Str = X_Str & ")"
                ExecuteSQL(X_Str, X_Error)

                X_Str = "insert into " & X_Temp_Class & "(User_Name,Item_Name,Total_Qty,Total_Value)"
                X_Str = X_Str & " select " & "' '" & ",ItemName,Total_Qty,Total_Value"
                X_Str = X_Str & " from " & X_Temp_Serv_Profile
                X_Str = X_Str & " where UserName=N'" & DS_Temp.Tables(0).Rows(I)("UserName").ToString.Trim.Replace("'", "''") & "'"
                ExecuteSQL(X_Str, X_Error)
            Next

            X_Str = "select User_Name as [UserName],Item_Name as [ItemName],Total_Qty as [TotalQty],Total_Value as [TotalValue] from " & X_Temp_Class
            DsRep = GetDataSet(X_Str, X_Error, "", True)


        End If

        ' Format 2 writes the Total row and then copies in the per-user totals.
        If SummaryFormat = 2 Then
            X_Str = "select sum(TotalValue) from " & X_Temp_Serv_Profile_Summary
            DS_Temp = GetDataSet(X_Str, X_Error, "", True)
            X_Str = "insert into " & X_Temp_Class & "(User_Name,Total_Value)"
            X_Str = X_Str & " values('Total'," & Val(DS_Temp.Tables(0).Rows(0)(0).ToString) & ")"
            ExecuteSQL(X_Str, X_Error)

            X_Str = "insert into " & X_Temp_Class & "(User_Name,Total_Value)"
            X_Str = X_Str & " select UserName,TotalValue from " & X_Temp_Serv_Profile_Summary
            ExecuteSQL(X_Str, X_Error)

            X_Str = "select User_Name as [UserName],Total_Value as [TotalValue] from " & X_Temp_Class
            DsRep = GetDataSet(X_Str, X_Error, "", True)
        End If

        X_Str = "drop table " & X_Temp_Serv_Profile
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop table " & X_Temp_Serv_Profile_Summary
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop table " & X_Temp_Class
        ExecuteSQL(X_Str, X_Error)

        Return DsRep
    End Function
    ''' <summary>
    ''' Summarises settled line sales by item category (TYPE_OF_ITEM), giving amount, tax and amount
    ''' with tax, and labels each category with its share of the total. The bill discount is shown
    ''' but not deducted. Only X_Summary_no 1 fills the result; other values return an empty
    ''' DataSet.
    ''' </summary>
    Public Function Item_Category_Summary(X_From As String, X_To As String, X_Value_Summary_Also As Boolean _
                                          , ByRef X_Result_Str As String, X_Summary_no As Integer, X_Filt_Date As String) As DataSet
        Dim DsRep As New DataSet
        Dim DS_Temp As New DataSet
        Dim DS_Temp2 As New DataSet
        Dim WhatColumnString As String
        WhatColumnString = ""
        Dim X_Temp_Summary As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")

        Dim X_Temp_Service_Profile As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim ChangeLine As String
        ChangeLine = "============="

        ' The summary table receives one row per category, then the discount row and a Total row.
        X_Str = "Create table tempX(Type varchar(40),Amount float,TAX_Amt float,Total_Amt_With_TAX float) "
        X_Str = X_Str.Replace("tempX", X_Temp_Summary)
        ExecuteSQL(X_Str, X_Error)

        X_Str = "select "
        ' Per item code, takes the category from the item master and the quantity. When
        ' X_Value_Summary_Also is True, it also computes the value without tax ((RATE_WOT +
        ' MC_AMT) × Qty), the tax, and the value with tax; summary 1 reads these three columns.
        X_Str = X_Str & " (select TYPE_OF_ITEM from fi_itmmast where item_cd = a.item_cd) as [ITEM_TYPE]"
        X_Str = X_Str & ",a.Item_Cd"
        X_Str = X_Str & ",sum(a.Qty) as [Total Qty] "

        If X_Value_Summary_Also = True Then
            X_Str = X_Str & ",sum((a.RATE_WOT+a.MC_AMT)*a.Qty) as [Total_Value]"
            X_Str = X_Str & ",sum((a.TAX1_RAmt+a.TAX2_RAmt)*a.Qty) as [Total_Tax_Amt]"
            X_Str = X_Str & ",sum(a.Qty*a.Rate_WTT) as [Total_Value_With_TAX] "
        End If

        X_Str = X_Str & " into " & X_Temp_Service_Profile
        X_Str = X_Str & "  from FI_GIISFTR_SETTLED a , FI_GIISHEAD_SETTLED b"
        ' The date column follows X_Filt_Date; any value other than Cashier Date or Settled Date
        ' filters on ref_date.
        If X_Filt_Date = "Cashier Date" Then
            X_Str = X_Str & " where a.ref_no = b.ref_no and a.loc_code = b.loc_code"
            X_Str = X_Str & " and   Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and   Cashier_Settled_Date  <=#" & X_To & "#"
        ElseIf X_Filt_Date = "Settled Date" Then
            X_Str = X_Str & " where a.ref_no = b.ref_no and a.loc_code = b.loc_code"
            X_Str = X_Str & " and   Settle_DT  >=#" & X_From & "#"
            X_Str = X_Str & " and   Settle_DT  <=#" & X_To & "#"
        Else 'X_Filt_Date = "Sale Date" 
            X_Str = X_Str & " where a.ref_no = b.ref_no and a.loc_code = b.loc_code"
            X_Str = X_Str & " and   ref_date  >=#" & X_From & "#"
            X_Str = X_Str & " and   ref_date  <=#" & X_To & "#"
        End If
        X_Str = X_Str & " group by item_cd"
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL(X_Str, X_Error)

        ' Items with no master row, or with a blank category, are grouped under Deleted.
        X_Str = "update " & X_Temp_Service_Profile & " set ITEM_TYPE='Deleted' where (ITEM_TYPE IS NULL OR ITEM_TYPE='')  "
        ExecuteSQL(X_Str, X_Error)

        If X_Summary_no = 1 Then
            X_Str = "insert into " & X_Temp_Summary & "(type,Amount,TAX_Amt,Total_Amt_With_TAX)"
            X_Str = X_Str & " select ITEM_TYPE "
            X_Str = X_Str & ",sum(total_value) "
            X_Str = X_Str & ",sum(Total_Tax_Amt)"
            X_Str = X_Str & ",sum(Total_Value_With_TAX)"

            X_Str = X_Str & " from " & X_Temp_Service_Profile
            X_Str = X_Str & " group by ITEM_TYPE"
            X_Str = X_Str & " order by ITEM_TYPE"
            ExecuteSQL(X_Str, X_Error)


            ' The discount is summed from settled headers over the same date column and stored as
            ' a negative Amount, so a discount of 25 is written as -25.
            Dim X_Disc_Date_Col As String = "ref_date"
            If X_Filt_Date = "Cashier Date" Then X_Disc_Date_Col = "Cashier_Settled_Date"
            If X_Filt_Date = "Settled Date" Then X_Disc_Date_Col = "Settle_DT"
            X_Str = "select sum(Discount_Amount) "
            X_Str = X_Str & " from FI_giishead_SETTLED"
            X_Str = X_Str & " WHERE  " & X_Disc_Date_Col & "  >=#" & X_From & "#"
            X_Str = X_Str & " and " & X_Disc_Date_Col & "  <=#" & X_To & "#"
            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If
            DS_Temp = GetDataSet(X_Str, X_Error, "", True)

            X_Str = "insert into " & X_Temp_Summary & "(type,Amount)"
            X_Str = X_Str & "values("
            X_Str = X_Str & "'Discount On Bill'"
            X_Str = X_Str & "," & Val(DS_Temp.Tables(0).Rows(0)(0).ToString) * -1
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)

            ' The grand totals exclude the discount row, so both the Total row and the percentages
            ' are computed on category rows only.
            X_Str = "SELECT SUM(Amount) AS [TAmount],sum(TAX_Amt),sum(Total_Amt_With_TAX) FROM " & X_Temp_Summary & " where type <> 'Discount On Bill'"
            DS_Temp = GetDataSet(X_Str, X_Error, "", True)

            X_Str = "select * from " & X_Temp_Summary
            DS_Temp2 = GetDataSet(X_Str, X_Error, "", True)

            ' Each category label gets its share of the total amount with tax appended, rounded to
            ' 2 places; 750 of 1000 turns Food into Food (75%). The update matches on the old
            ' label, with apostrophes doubled on both sides.
            For J As Short = 0 To DS_Temp2.Tables(0).Rows.Count - 1
                If InStr(DS_Temp2.Tables(0).Rows(J)("Type").ToString.Trim, "Discount") = 0 Then
                    X_Str = DS_Temp2.Tables(0).Rows(J)("Type").ToString & " ("
                    X_Str = X_Str & Math.Round(Val(DS_Temp2.Tables(0).Rows(J)("Total_Amt_With_TAX").ToString) / Val(DS_Temp.Tables(0).Rows(0)(2).ToString) * 100, 2).ToString.Trim & "%)"
                    X_Str = "update " & X_Temp_Summary & " set Type ='" & X_Str.Replace("'", "''") & "' where Type='" & DS_Temp2.Tables(0).Rows(J)("Type").ToString.Trim.Replace("'", "''") & "'"
                    ExecuteSQL(X_Str, X_Error)
                End If
            Next
            DS_Temp2.Dispose()

            ' The Total row repeats those sums, so the discount is listed but not subtracted; the
            ' discount row's label is then changed to say so.
            X_Str = "insert into " & X_Temp_Summary & "(type,Amount,TAX_Amt,Total_Amt_With_TAX)"
            X_Str = X_Str & "values("
            X_Str = X_Str & "'Total'"
            X_Str = X_Str & "," & Val(DS_Temp.Tables(0).Rows(0)(0).ToString)
            X_Str = X_Str & "," & Val(DS_Temp.Tables(0).Rows(0)(1).ToString)
            X_Str = X_Str & "," & Val(DS_Temp.Tables(0).Rows(0)(2).ToString)
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)

            X_Str = "update " & X_Temp_Summary & " set type='Disc. On Bill(Just Declare)'  where type='Discount On Bill'"
            ExecuteSQL(X_Str, X_Error)

            ' Access uses trim() and other engines use rtrim(ltrim()) to strip padding from the
            ' category label.
            If M_MS_Access_Database = True Then
                X_Str = "select trim(type) as [Category],Amount as [Total Amout Without TAX],TAX_Amt as [Total TAX Amt],Total_Amt_With_TAX as [Total Amount With TAX] from " & X_Temp_Summary
            Else
                X_Str = "select rtrim(ltrim(type)) as [Category],Amount as [Total Amout Without TAX],TAX_Amt as [Total TAX Amt],Total_Amt_With_TAX as [Total Amount With TAX] from " & X_Temp_Summary
            End If

            DsRep = GetDataSet(X_Str, X_Error, "", True)
        End If

        ' Both temp tables are dropped whatever X_Summary_no was, with errors not checked.
        X_Str = "drop table " & X_Temp_Service_Profile
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop table " & X_Temp_Summary
        ExecuteSQL(X_Str, X_Error)

        Return DsRep
    End Function

End Class
