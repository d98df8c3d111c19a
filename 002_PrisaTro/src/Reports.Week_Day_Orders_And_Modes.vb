' Builds report DataSets from the sales and payment tables and prints a cash-settle report on a
' receipt printer. The reports cover sales totals per day or month, a bill statement for orders of
' type 3, and a payment-method summary for cashier sessions. WeekDayTotalOrders copies the
' supplied login values into class-level fields, then opens its own connection and transaction. It
' runs one SUM query per period and commits or rolls back before it returns.
' HomeDeliveryBillStatement and Payment_Mode_Summary rely on the database-type flags already set
' in those class fields, and Payment_Mode_Summary brackets its work between BeginTrans and
' CloseTrans around a temporary table of cashier sessions. The returned tables already carry
' caption and total rows such as "Sub. Total" or "TOTAL=>", so callers get display-ready tables
' rather than raw query results.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports System.Security
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing

Partial Public Class Reports


    ''' <summary>
    ''' X_Days chooses the report shape. 7 or 30 gives one row per day, 6, 12 or 18 gives one row
    ''' per month, and 24 gives twelve rows that pair a month with the same month a year earlier.
    ''' Any other value commits and returns a DataSet with no tables. On failure x_Error holds the
    ''' message and Nothing is returned.
    ''' </summary>
    Public Function WeekDayTotalOrders(ByVal X_Local_Station As Boolean, _
    ByVal X_IXBEVO_User_Name As String, _
    ByVal X_IXBEVO_User_Password As String, _
    ByVal X_Db_Type As String, _
    ByVal M_DB_Name As String, _
    ByVal X_SQL_SERVER_NM As String, _
    ByVal X_SQL_USER_NAME As String, _
    ByVal X_SQL_PWD As String, _
    ByRef X_Days As Int16, _
    ByRef x_Error As String) As DataSet

        Dim X_DS As New DataSet
        Dim X_DS_temp As New DataSet
        Dim X_Str As String = ""
        Dim X_DataTbl As New DataTable
        Dim X_DR As DataRow
        Dim X_Loc_Code As String = ""
        Dim X_Amount As Double = 0.0

        Dim M_DILog As DataSet = New DataSet

        ' An empty user name falls back to sa. An empty password stops the method before any class
        ' field is set or any connection is opened.
        If X_SQL_USER_NAME = "" Then X_SQL_USER_NAME = "sa"
        If X_SQL_PWD = "" Then
            x_Error = "SQL password not supplied"
            Return Nothing
        End If

        ' The login values stay in class-level fields after the method returns, and they are set
        ' before the connection string is built below.
        M_SQL_User = X_SQL_USER_NAME
        M_SQL_Password = X_SQL_PWD
        M_User_Login_Status_Succeed = False

        ' The match is exact and case-sensitive, so a lowercase value clears both flags and
        ' returns before any connection is opened.
        If X_Db_Type = "SQL" Or X_Db_Type = "MSSQL" Then
            M_MS_Access_Database = False
            M_MS_Sql_Database = True
        ElseIf X_Db_Type = "ACCESS" Then
            M_MS_Access_Database = True
            M_MS_Sql_Database = False
        Else
            M_MS_Access_Database = False
            M_MS_Sql_Database = False
            x_Error = "Database SQL/ACCESS not supplied....."
            Return Nothing
        End If

        If M_MS_Sql_Database Then
            If X_SQL_SERVER_NM.Trim = "" Then
                x_Error = "Server name not supplied"
                Return Nothing
            End If
        End If

        M_Local_Station = X_Local_Station
        M_IXBEVO_SQL_DB_NAME = M_DB_Name.ToString.Trim

        M_IXBEVO_DB_Path_For_access = M_DB_Name.ToString.Trim
        ' Access callers may pass Nothing for the server. This test keeps Trim from being called
        ' on it.
        If X_SQL_SERVER_NM Is Nothing Then
            M_IXBEVO_SQL_SERVER_NAME = ""
        Else
            M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM.ToString.Trim
        End If


        M_User_Name = X_IXBEVO_User_Name
        M_User_PassWord = X_IXBEVO_User_Password
        M_ComputerName = My.Computer.Name.ToString.Trim

        ' The connection and transaction opened here stay open through the Try block. They are
        ' closed either in the Catch or after the commit at the end, so every later exit passes
        ' through one of those two paths.
        If M_MS_Access_Database Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction()
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If

        Try
            If X_Days = 7 Or X_Days = 30 Then

                'put in XXX cusror
                X_DataTbl.Columns.Add("SaleDate", GetType(String))
                X_DataTbl.Columns.Add("Amount", GetType(Double))

                Dim M_DateFrom As Date
                M_DateFrom = Nothing
                ' Every period is anchored to the database server's clock, not to the local
                ' machine's.
                X_Str = "select getdate()"
                X_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Str, x_Error, False)

                If x_Error.Trim <> "" Then
                    Throw New System.Exception(x_Error)
                End If
                ' Formatting to day-month-year text and converting back to Date drops the time of
                ' day, which leaves midnight.
                M_DateFrom = Format(X_DS.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy")

                ' Rows start at yesterday, so today's partial takings are left out. If the server
                ' date is the 10th, a 7-day run covers the 9th back to the 3rd.
                Dim M_DateTo As Date = Format(DateAdd(DateInterval.Day, -1, M_DateFrom), "dd-MMM-yyyy")

                For I1 As Int16 = 1 To X_Days
                    X_Str = "select sum(INV_Amount_WT_TAX) from fi_giishead_settled"
                    ' The window is half-open, from midnight of the day to midnight of the next
                    ' day, so each settlement time on that day is counted exactly once.
                    X_Str = X_Str & " where Cashier_Settled_DAte >='" & Format(M_DateTo, "dd-MMM-yyyy") & "'"
                    X_Str = X_Str & "  and  Cashier_Settled_DAte <'" & Format(DateAdd(DateInterval.Day, 1, M_DateTo), "dd-MMM-yyyy") & "'"

                    X_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Str, x_Error, False)
                    If x_Error.Trim <> "" Then
                        Throw New System.Exception(x_Error)
                    End If
                    X_Amount = 0

                    If X_DS Is Nothing Then
                        X_Amount = 0.0
                    Else
                        If X_DS.Tables(0).Rows.Count > 0 Then
                            ' SUM returns NULL for a day with no settled invoices, and the amount
                            ' then stays 0.
                            If Not IsDBNull(X_DS.Tables(0).Rows(0).Item(0)) Then
                                X_Amount = X_DS.Tables(0).Rows(0).Item(0).ToString.Trim
                            End If
                        Else
                            'do nothing
                        End If

                        ' A row is added only when a DataSet came back, so the table can end up
                        ' with fewer than X_Days rows.
                        X_DR = X_DataTbl.NewRow

                        ' The label joins the short date with the first three letters of the
                        ' English DayOfWeek name, so Saturday becomes Sat.
                        X_DR.Item("SaleDate") = Format(M_DateTo, "dd-MMM-yy") & "," & Mid(M_DateTo.DayOfWeek.ToString.Trim, 1, 3)
                        X_DR.Item("Amount") = X_Amount

                        X_DataTbl.Rows.Add(X_DR)
                    End If


                    ' Stepping back one day per iteration makes the rows run from newest to
                    ' oldest.
                    M_DateTo = DateAdd(DateInterval.Day, -1, M_DateTo)
                Next
                X_DS_temp.Tables.Add(X_DataTbl)
            End If
            If X_Days = 6 Or X_Days = 12 Or X_Days = 18 Then

                'put in XXX cusror
                X_DataTbl.Columns.Add("SaleDate", GetType(String))
                X_DataTbl.Columns.Add("Amount", GetType(Double))

                Dim M_DateFrom As String = ""
                X_Str = "select getdate()"
                X_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Str, x_Error, False)

                If x_Error.Trim <> "" Then
                    Throw New System.Exception(x_Error)
                End If
                M_DateFrom = Format(X_DS.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy")

                Dim M_DateTo As String
                ' If tomorrow is still in the same month, the current month is unfinished and the
                ' first row is the previous month. On the last day of a month, the current month
                ' is included. On the 15th of June the first row is May, and on the 30th it is
                ' June.
                Dim M_1 As Date = CDate(M_DateFrom).AddDays(1)
                If CDate(M_DateFrom).Month = M_1.Month Then
                    M_DateTo = "1" & "-" & MonthName(DateAdd(DateInterval.Month, -1, CDate(M_DateFrom)).Month, False) & "-" & DateAdd(DateInterval.Month, -1, CDate(M_DateFrom)).Year
                Else
                    M_DateTo = "1" & "-" & MonthName(DateAdd(DateInterval.Month, 0, CDate(M_DateFrom)).Month, False) & "-" & CDate(M_DateFrom).Year
                End If

                'monthly
                For I1 As Int16 = 1 To X_Days
                    X_Str = "select sum(INV_Amount_WT_TAX) from fi_giishead_settled"
                    X_Str = X_Str & " where Cashier_Settled_Date >='" & M_DateTo & "'"

                    ' One month forward and one day back gives the month's last day. Adding that
                    ' day back makes the upper bound the first of the next month, so each window
                    ' is exactly one calendar month.
                    Dim M_Temp As Date = (CDate(M_DateTo).AddMonths(1))
                    M_Temp = M_Temp.AddDays(-1)
                    X_Str = X_Str & "  and  Cashier_Settled_DAte <'" & Format(M_Temp.AddDays(1), "dd-MMM-yyyy") & "'"
                    'End Date

                    X_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Str, x_Error, False)
                    If x_Error.Trim <> "" Then
                        Throw New System.Exception(x_Error)
                    End If
                    X_Amount = 0

                    If X_DS Is Nothing Then
                        X_Amount = 0.0
                    Else
                        If X_DS.Tables(0).Rows.Count > 0 Then
                            If Not IsDBNull(X_DS.Tables(0).Rows(0).Item(0)) Then
                                X_Amount = X_DS.Tables(0).Rows(0).Item(0).ToString.Trim
                            End If
                        Else
                            'do nothing
                        End If
                        X_DR = X_DataTbl.NewRow
                        ' Only the 12-month report uses the full month name. The 6- and 18-month
                        ' reports use the three-letter form.
                        If X_Days = 12 Then
                            X_DR.Item("SaleDate") = Format(CDate(M_DateTo), "MMMM-yy")
                        Else
                            X_DR.Item("SaleDate") = Format(CDate(M_DateTo), "MMM-yy")
                        End If

                        X_DR.Item("Amount") = X_Amount

                        X_DataTbl.Rows.Add(X_DR)
                    End If

                    ' The start steps back one month and is stored again as dd-MMM-yyyy text. The
                    ' next iteration both inserts that text into the query and converts it with
                    ' CDate.
                    M_DateTo = Format(DateAdd(DateInterval.Month, -1, CDate(M_DateTo)), "dd-MMM-yyyy")
                Next
                X_DS_temp.Tables.Add(X_DataTbl)
            End If
            If X_Days = 24 Then
                Dim M_DateFrom As Date
                M_DateFrom = Nothing
                X_Str = "select getdate()"
                X_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Str, x_Error, False)
                If x_Error.Trim <> "" Then
                    Throw New System.Exception(x_Error)
                End If
                M_DateFrom = Format(X_DS.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy")

                Dim M_Temp1 As Date = M_DateFrom.AddDays(1)
                Dim M_DateTo As Date

                If M_DateFrom.Month = M_Temp1.Month Then
                    ' This start text uses the month number rather than its name, so CDate reads
                    ' it as day-month-year only under a culture that puts the day first.
                    M_DateTo = "1" & "-" & DateAdd(DateInterval.Month, -1, M_DateFrom).Month & "-" & DateAdd(DateInterval.Month, -1, M_DateFrom).Year
                Else
                    M_DateTo = "1" & "-" & DateAdd(DateInterval.Month, 0, M_DateFrom).Month & "-" & M_DateFrom.Year
                End If

                Dim M_ColumnName As String = ""
                Dim M_ColumnName1 As String = ""

                ' The column names are fixed whatever the year. LastYear holds the month being
                ' walked, and SecondLastYear holds the same month one year earlier.
                M_ColumnName = "LastYear"
                M_ColumnName1 = "SecondLastYear"

                X_DataTbl.Columns.Add("SaleDate", GetType(String))
                X_DataTbl.Columns.Add(M_ColumnName, GetType(Double))
                X_DataTbl.Columns.Add(M_ColumnName1, GetType(Double))


                'monthly
                For I1 As Int16 = 1 To X_Days / 2
                    ' X_Days / 2 evaluates to 12.0, so this loop runs twelve times and the pairs
                    ' span 24 months.
                    X_Str = "select sum(INV_Amount_WT_TAX) from fi_giishead_settled"
                    X_Str = X_Str & " where Cashier_Settled_DAte >='" & Format(M_DateTo, "dd-MMM-yyyy") & "'"


                    Dim M_Start_Date_Last_Year As Date = M_DateTo
                    Dim M_End_Date_Last_Year As Date = M_DateTo.AddMonths(1)
                    M_End_Date_Last_Year = M_End_Date_Last_Year.AddDays(-1)
                    ' The copied month end and M_Start_Date_Last_Year are the bases from which the
                    ' prior-year window below is derived.
                    Dim M_End_Date_Last_Year_1 As Date = M_End_Date_Last_Year

                    X_Str = X_Str & "  and  Cashier_Settled_DAte <'" & Format(M_End_Date_Last_Year.AddDays(1), "dd-MMM-yyyy") & "'"
                    'End Date

                    X_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Str, x_Error, False)
                    If x_Error.Trim <> "" Then
                        Throw New System.Exception(x_Error)
                    End If
                    X_Amount = 0

                    If X_DS Is Nothing Then
                        X_Amount = 0.0
                    Else
                        If X_DS.Tables(0).Rows.Count > 0 Then
                            If Not IsDBNull(X_DS.Tables(0).Rows(0).Item(0)) Then
                                X_Amount = X_DS.Tables(0).Rows(0).Item(0).ToString.Trim
                            End If
                        Else
                            'do nothing
                        End If
                        X_DR = X_DataTbl.NewRow

                        ' The label shows the month abbreviation followed by the two-digit current
                        ' and previous years.
                        Dim M_Month_name As String = Format(M_DateTo, "MMM") & " " & Format(M_DateTo, "yy") & "-" & Format(M_DateTo.AddYears(-1), "yy")
                        X_DR.Item("SaleDate") = M_Month_name
                        X_DR.Item(M_ColumnName) = X_Amount

                        X_Str = "select sum(INV_Amount_WT_TAX) from fi_giishead_settled"
                        ' The prior-year window runs from the same month's first day a year
                        ' earlier to the first of the following month a year earlier. An earlier
                        ' February therefore ends on its own 28th or 29th.
                        X_Str = X_Str & " where Cashier_Settled_DAte >='" & Format(M_Start_Date_Last_Year.AddYears(-1), "dd-MMM-yyyy") & "'"
                        'End Date
                        X_Str = X_Str & "  and  Cashier_Settled_DAte <'" & Format(M_End_Date_Last_Year_1.AddDays(1).AddYears(-1), "dd-MMM-yyyy") & "'"

                        X_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Str, x_Error, False)
                        If x_Error.Trim <> "" Then
                            Throw New System.Exception(x_Error)
                        End If
                        X_Amount = 0.0
                        If X_DS.Tables(0).Rows.Count > 0 Then
                            If Not IsDBNull(X_DS.Tables(0).Rows(0).Item(0)) Then
                                X_Amount = X_DS.Tables(0).Rows(0).Item(0).ToString.Trim
                            End If
                        Else
                            'do nothing
                        End If

                        X_DR.Item(M_ColumnName1) = X_Amount

                        X_DataTbl.Rows.Add(X_DR)
                    End If

                    ' Each pair steps back one month, so the rows run from newest to oldest.
                    M_DateTo = DateAdd(DateInterval.Month, -1, M_DateTo)
                Next
                X_DS_temp.Tables.Add(X_DataTbl)
            End If

        Catch ex As Exception
            ' Rolling back and closing here leaves no open connection or transaction when Nothing
            ' is returned. The SQL path also appends the last query text to the message, which
            ' shows which statement failed.
            If M_MS_Access_Database Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                X_DS.Dispose()
                x_Error = ex.Message
            Else
                mSqlBeginTrans.Rollback()
                X_DS.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
                x_Error = ex.Message & X_Str
            End If
            Return Nothing
        End Try

        ' The commit happens only after every query in the chosen branch has succeeded.
        If M_MS_Access_Database Then
            mOleDBTransaction.Commit()
            X_DS.Dispose()
            X_DS_temp.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            X_DS.Dispose()
            X_DS_temp.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If

        Return X_DS_temp

    End Function


    ''' <summary>
    ''' Builds one table for orders with OrderType 3 dated between X_From and X_To. Unpaid bills
    ''' from fi_giishead come first with a subtotal, then paid bills from fi_giishead_settled with
    ''' their own subtotal and a grand total. The query text and error go into the class-level X_Str
    ''' and X_Error.
    ''' </summary>
    Public Function HomeDeliveryBillStatement(ByVal X_From As String, _
                            ByVal X_To As String) As DataSet
        Dim X_DS As New DataSet
        Dim X_DataSet As New DataSet
        Dim M_Total_Bill_OutStanding As Double = 0
        Dim M_Total_Bill_Paid As Double = 0
        ' Removing # and doubling single quotes keeps each value inside the date literals below.
        ' Those literals use # for Access, and the # becomes a quote for SQL Server.
        X_From = X_From.Replace("#", "").Replace("'", "''")
        X_To = X_To.Replace("#", "").Replace("'", "''")

        'Bill OutStanding
        X_Str = "select ref_no as [BillNoX]"
        ' The blank literal creates a text column into which each bill number is copied. BillNoX
        ' carries the number from the query and is dropped after copying.
        X_Str = X_Str & ",'                      ' as [BillNo]"
        X_Str = X_Str & ",ref_date as [Dt]"
        X_Str = X_Str & ",INV_Amount_WT_TAX as [Amt] "

        X_Str = X_Str & " from fi_giishead "
        X_Str = X_Str & " where OrderType=3 "
        X_Str = X_Str & " and ref_date >=#" & X_From & "#"
        X_Str = X_Str & " and ref_date <=#" & X_To & "#"

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        X_DS = GetDataSet(X_Str, X_Error, "", True)

        ' With no unpaid bills, no caption or subtotal is added and BillNoX is not removed. The
        ' outstanding total stays 0.
        If X_DS.Tables(0).Rows.Count > 0 Then
            Dim X_DR As DataRow

            For I As Int16 = 0 To X_DS.Tables(0).Rows.Count - 1
                X_DS.Tables(0).Rows(I).Item("BillNo") = X_DS.Tables(0).Rows(I).Item("BillNoX").ToString.Trim
                ' Val turns an empty or non-numeric amount into 0 instead of throwing.
                M_Total_Bill_OutStanding = M_Total_Bill_OutStanding + Val(X_DS.Tables(0).Rows(I).Item("Amt").ToString.Trim)
            Next

            X_DR = X_DS.Tables(0).NewRow
            X_DR.Item("BillNo") = "Sub. Total"
            X_DR.Item("Amt") = M_Total_Bill_OutStanding
            X_DS.Tables(0).Rows.Add(X_DR)

            ' BillNoX is removed only after the subtotal row is added, which leaves the columns
            ' BillNo, Dt and Amt.
            X_DS.Tables(0).Columns.Remove("BillNoX")

            X_DR = X_DS.Tables(0).NewRow
            X_DR.Item("BillNo") = "Un-Paid"
            ' The Un-Paid caption is inserted at index 0, above the rows just summed.
            X_DS.Tables(0).Rows.InsertAt(X_DR, 0)

        End If

        'Bill Paid
        X_Str = "select ref_no as [BillNoX]"
        X_Str = X_Str & ",'                      ' as [BillNo]"
        X_Str = X_Str & ",ref_date as [Dt]"
        X_Str = X_Str & ",INV_Amount_WT_TAX as [Amt] "

        X_Str = X_Str & " from fi_giishead_settled "
        X_Str = X_Str & " where OrderType=3 "
        X_Str = X_Str & " and ref_date >=#" & X_From & "#"
        X_Str = X_Str & " and ref_date <=#" & X_To & "#"

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        X_DataSet = GetDataSet(X_Str, X_Error, "", True)

        ' Paid bills are appended to the first table rather than returned separately, so both
        ' sections share its columns. The grand total exists only when at least one paid bill is
        ' found.
        If X_DataSet.Tables(0).Rows.Count > 0 Then
            Dim X_DR As DataRow
            X_DR = X_DS.Tables(0).NewRow
            X_DR.Item("BillNo") = "Paid"
            X_DS.Tables(0).Rows.Add(X_DR)

            For I As Int16 = 0 To X_DataSet.Tables(0).Rows.Count - 1
                X_DR = X_DS.Tables(0).NewRow
                X_DR.Item("BillNo") = X_DataSet.Tables(0).Rows(I).Item("BillNoX").ToString.Trim
                ' The trimmed text is converted by the DataRow to the column types taken from the
                ' first query.
                X_DR.Item("Amt") = X_DataSet.Tables(0).Rows(I).Item("Amt").ToString.Trim
                X_DR.Item("Dt") = X_DataSet.Tables(0).Rows(I).Item("Dt").ToString.Trim

                M_Total_Bill_Paid = M_Total_Bill_Paid + Val(X_DataSet.Tables(0).Rows(I).Item("Amt").ToString.Trim)
                X_DS.Tables(0).Rows.Add(X_DR)
            Next
            X_DR = X_DS.Tables(0).NewRow
            X_DR.Item("BillNo") = "Sub. Total"
            X_DR.Item("Amt") = M_Total_Bill_Paid
            X_DS.Tables(0).Rows.Add(X_DR)

            X_DR = X_DS.Tables(0).NewRow
            X_DR.Item("BillNo") = "Total"
            ' The grand total adds both subtotals. Unpaid bills of 100 and 50 with one paid bill
            ' of 30 give the rows 150, 30 and 180.
            X_DR.Item("Amt") = M_Total_Bill_Paid + M_Total_Bill_OutStanding
            X_DS.Tables(0).Rows.Add(X_DR)

        End If

        Return X_DS

    End Function
    ''' <summary>
    ''' Lists settled payments for cashier sessions whose sign-in time falls between X_From and
    ''' X_To, optionally limited by location codes and session record IDs. With
    ''' X_Summary_Only_Required it returns totals per location and payment method. Otherwise it
    ''' returns one row per payment with invoice details. Either way a TOTAL=&gt; row is appended
    ''' when rows exist.
    ''' </summary>
    Public Function Payment_Mode_Summary(ByVal X_From As String, _
                                          ByVal X_To As String, _
                                          ByVal X_Record_ID_FI_Cashier_IN_OUT_Log_String As String, _
                                         ByVal X_Loc_Code_String As String, _
                                         ByVal X_Called_From_LOCAL_POS As Boolean, _
                                         ByVal X_Summary_Only_Required As Boolean, _
                            ByRef X_Result_Str As String) As DataSet
        Dim X_DS As New DataSet
        Dim X_DS_TEMP As New DataSet
        Dim X_DS_Currency As DataSet = New DataSet
        Dim X_Str_Local As String = ""
        Dim M_Line As String = "============="
        Dim M_TAX_Country As String = ""

        Dim M_Sales_Tax_Summary As DataSet = New DataSet

        Dim M_Sales_Tax_PM As String = "Restaurant"
        ' All work below runs inside this transaction, and both later exits call CloseTrans.
        If Not BeginTrans(X_Result_Str) Then
            Return Nothing
        End If

        Dim Ct_CashLog_TempFile As String
        Dim Ct_CashLog_TempFile_1 As String
        Dim M_TAX_Tempfile As String
        Dim M_CashLog_Loc As String
        ' Each name comes from M_Proc_Generate_Temp_File_Name with the user name and a tag.
        ' M_CashLog_Loc names the table created by the SELECT INTO below.
        Ct_CashLog_TempFile = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "PModeSum")
        Ct_CashLog_TempFile_1 = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "PModeSum1")
        M_TAX_Tempfile = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "PModeSum2")
        M_CashLog_Loc = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "loc_code")

        ' The two dates become the first parameter values, which the loop binds as @P1 and @P2.
        Dim X_Values As New List(Of Object) From {CDate(X_From), CDate(X_To)}
        X_Str = "select loc_code,Record_id,Cashier_In_Datetime "
        X_Str = X_Str & " into " & M_CashLog_Loc
        X_Str = X_Str & " from FI_Cashier_IN_OUT_Log  "
        X_Str = X_Str & " WHERE  Cashier_IN_Datetime  >=@P1"
        X_Str = X_Str & " And Cashier_IN_Datetime  <=@P2"
        If X_Loc_Code_String <> "" Then
            ' The loop below binds every entry of X_Values in list order as @P1, @P2 and onward.
            ' The placeholders returned for the IN list must match those positions.
            X_Str = X_Str & " And loc_code in (" & M_Proc_SQL_IN_Parameters(X_Loc_Code_String, X_Values) & ")"
        End If
        If X_Record_ID_FI_Cashier_IN_OUT_Log_String <> "" Then
            X_Str = X_Str & " and Record_ID in (" & M_Proc_SQL_IN_Parameters(X_Record_ID_FI_Cashier_IN_OUT_Log_String, X_Values) & ")"
        End If

        If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
        X_Error = ""
        For I As Integer = 0 To X_Values.Count - 1
            If M_MS_Access_Database Then
                ' Parameters go onto whichever command matches the database type, before
                ' ExecuteSQL_Current_Session runs the statement.
                mOleDBCommand.Parameters.AddWithValue("@P" & (I + 1), X_Values(I))
            Else
                mSqlCommand.Parameters.AddWithValue("@P" & (I + 1), X_Values(I))
            End If
        Next
        ExecuteSQL_Current_Session(X_Str, X_Error)
        ' Both parameter lists are cleared, even on error, so later statements on these shared
        ' commands carry no old values.
        mOleDBCommand.Parameters.Clear()
        mSqlCommand.Parameters.Clear()
        If X_Error <> "" Then
            ' CloseTrans writes into X_Result_Str first, and the error text then replaces whatever
            ' it put there.
            CloseTrans(X_Result_Str)
            X_Result_Str = X_Error
            Return Nothing
        End If

        If X_Summary_Only_Required Then
            X_Str = "select TAX_Country from FI_Company_MASTER"
            X_DS_Currency = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            ' Only the first row of FI_Company_MASTER is read, so the table must hold at least one
            ' row.
            M_TAX_Country = X_DS_Currency.Tables(0).Rows(0).Item(0).ToString.Trim

            ' The join to the session table keeps only payments from the chosen sessions. Sums are
            ' grouped per location and payment code, and the method name comes from a subquery.
            X_Str = " select  a.LOC_CODE as [Location]"
            X_Str = X_Str & ",a.Payment_Code"
            X_Str = X_Str & ",(SELECT Name from FI_Payment_Method_Master where code=a.Payment_code) as [PaymentType]"
            X_Str = X_Str & ",sum(a.BC_AmountPaid) as [Collected_Amt]"
            X_Str = X_Str & " from FI_Payment_SETTLED a "
            X_Str = X_Str & "," & M_CashLog_Loc & " b"
            X_Str = X_Str & " where a.loc_code = b.loc_code "
            X_Str = X_Str & " And a.Record_ID_FI_Cashier_IN_OUT_Log=b.Record_id"
            X_Str = X_Str & " group by a.loc_code, a.Payment_Code "
            X_Str = X_Str & " order by a.loc_code, PaymentType"

            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            X_DS = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        End If

        If Not X_Summary_Only_Required Then
            X_Str = "select (SELECT Name from FI_Payment_Method_Master where code=a.Payment_code) as [PaymentType]"
            X_Str = X_Str & ",Payment_Date as [CashierInDateTime]"
            X_Str = X_Str & ",BC_AmountPaid as [Collected_Amt]"
            X_Str = X_Str & ",Last_4Digit_Card_No"
            X_Str = X_Str & ",Approval_Code"
            X_Str = X_Str & ",(select First_name from FI_USERMAST where [User_ID] = a.Cashier_log_ID) as [CashierName]"
            X_Str = X_Str & ",Entry_Date as [SettledDateTime]"
            X_Str = X_Str & ",Record_ID_FI_Cashier_IN_OUT_Log as [CashierProcessID]"
            'Invoice Number
            X_Str = X_Str & ",Invoice_ID  "
            'Amount and Date
            X_Str = X_Str & ",(select  Net_Amount from fi_giishead_settled  where ref_no = a.Invoice_ID And loc_code = a.loc_code) as [Inv_Amount]"
            ' The invoice amount and date come from correlated subqueries on the settled invoice
            ' that matches both number and location.
            X_Str = X_Str & ",(select  ref_date   from fi_giishead_settled  where ref_no = a.Invoice_ID And loc_code = a.loc_code) as [Inv_DateTime]"
            X_Str = X_Str & ",Payment_ID"
            X_Str = X_Str & ",a.loc_code as [Location]"
            X_Str = X_Str & " from FI_Payment_SETTLED a"  'Modified for Placing in Cash_Log
            X_Str = X_Str & "," & M_CashLog_Loc & " b"
            X_Str = X_Str & " where a.loc_code = b.loc_code "
            X_Str = X_Str & " And a.Record_ID_FI_Cashier_IN_OUT_Log=b.Record_id"
            X_Str = X_Str & " Order By a.loc_code,Payment_ID asc"
            If M_MS_Sql_Database Then X_Str = X_Str.Replace("#", "'")
            X_DS = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        End If

        ' The session table is dropped before CloseTrans, inside the same transaction that created
        ' it.
        X_Str = "drop table " & M_CashLog_Loc
        ExecuteSQL_Current_Session(X_Str, X_Error)

        CloseTrans(X_Result_Str)

        Dim M_Amt_Collected_Final As Double = 0
        ' The total row is added before Compute runs. Its Collected_Amt is still null, which sum
        ' ignores, so payments of 120 and 80 give 200 in the TOTAL=> row.
        If X_DS.Tables(0).Rows.Count > 0 Then
            X_DS.Tables(0).Rows.Add()
            X_DS.Tables(0).Rows(X_DS.Tables(0).Rows.Count - 1)("PaymentType") = "TOTAL=>"
            M_Amt_Collected_Final = 0
            M_Amt_Collected_Final = X_DS.Tables(0).Compute("sum([Collected_Amt])", String.Empty)
            X_DS.Tables(0).Rows(X_DS.Tables(0).Rows.Count - 1)("Collected_Amt") = M_Amt_Collected_Final
        End If

        Return X_DS

    End Function

    ''' <summary>
    ''' Prints the cash-settle report for one cashier session on the named receipt printer.
    ''' Print_Cash_Settle_Report_01 draws the page content.
    ''' </summary>
    Public Sub Print_Cash_Settle_Report(ByVal X_Record_ID As Integer, _
                            ByVal ReceiptPrinterName As String, _
                            ByVal X_Cashier_ID As Integer)

        Dim M_Number_For_Printing As String = ""
        Dim M_Running_Number_Temp As String = ""

        ' A PrintPage handler receives only the sender and PrintPageEventArgs. The session and
        ' cashier therefore reach it through these class fields, which must be set before Print is
        ' called.
        XXX_FI_Cashier_IN_OUT_Log = X_Record_ID
        XXX_Cashier_ID = X_Cashier_ID
        Dim pkinstall As New PrinterSettings
        pkinstall.PrinterName = ReceiptPrinterName

        Dim pkprint As New System.Drawing.Printing.PrintDocument()


        pkprint.PrinterSettings.PrinterName = pkinstall.PrinterName

        ' The handler is attached to this PrintDocument only, and only for the duration of this
        ' call.
        AddHandler pkprint.PrintPage, AddressOf Print_Cash_Settle_Report_01

        Try
            ' Print raises PrintPage for each page before it returns. A printer error is shown in
            ' a dialog instead of propagating to the caller.
            pkprint.Print()
        Catch ex As Exception
            Dim MsgBox1 As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)

            MsgBox1.ShowDialog()
            MsgBox1.Dispose()
            Exit Sub
        End Try


        RemoveHandler pkprint.PrintPage, AddressOf Print_Cash_Settle_Report_01

    End Sub

End Class
