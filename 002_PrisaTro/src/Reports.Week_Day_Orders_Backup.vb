' Builds sales totals from settled invoices for a report, grouped by day, by month, or by month
' against the same month a year earlier, depending on the value passed in X_Days. The function
' copies the connection settings into the class's shared M_ fields, opens either an OLE DB
' connection for Access or a SQL Server connection, and begins a transaction on it. Each bucket is
' a separate sum of INV_Amount_WT_TAX over a half-open range of Cashier_Settled_DAte, run through
' GetDataSet_FROM_CURRENT_SESSION_NEW and anchored to the server's getdate(). The totals go into
' one DataTable inside a DataSet, and on failure x_Error carries the message and Nothing is
' returned.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports Newtonsoft
Imports C1.Win.C1FlexGrid
Imports System.Security
Imports ThinkSoftLib001


Partial Public Class Reports

    ''' <summary>
    ''' X_Days selects the report shape rather than a plain day count. 7 or 30 gives daily rows, 6,
    ''' 12 or 18 gives monthly rows, and 24 gives twelve monthly rows with two year columns. Any
    ''' other value runs no query and returns an empty DataSet with no tables.
    ''' </summary>
    Public Function WeekDayTotalOrders_Backup(ByVal X_Local_Station As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, _
                  ByVal X_Db_Type As String, ByVal M_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_SQL_USER_NAME As String, _
                  ByVal X_SQL_PWD As String, ByRef X_Days As Int16, ByRef x_Error As String) As DataSet

        Dim Sq1 As String = ""
        ' XX is reused for every query result, including the getdate() lookup, and is disposed on
        ' both the success path and the error path.
        Dim XX As DataSet = New DataSet
        Dim myDataSet As DataSet = New DataSet
        Dim MyDataTable As DataTable = New DataTable
        Dim ColNames As String = ""

        Dim x_Amount As Double = 0
        Dim XX0 As New DataSet
        Dim i As Int16

        ' Blank SQL credentials are replaced with fixed defaults before they are stored in the
        ' shared fields read by the connection-string builders.
        If X_SQL_USER_NAME = "" Then
            X_SQL_USER_NAME = "sa"
        End If
        If X_SQL_PWD = "" Then
            X_SQL_PWD = "YOUR_SQL_PASSWORD"
        End If
        M_SQL_User = X_SQL_USER_NAME
        M_SQL_Password = X_SQL_PWD
        M_User_Login_Status_Succeed = False

        ' An unrecognised database type returns before any connection is opened, so nothing needs
        ' closing on this path.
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

        If M_MS_Sql_Database = True Then
            ' Only the SQL path requires a server name. For Access, M_DB_Name is also stored as
            ' the file path.
            If X_SQL_SERVER_NM.Trim = "" Then
                x_Error = "Server name not supplied"
                Return Nothing
            End If

        End If
        M_Local_Station = X_Local_Station
        M_IXBEVO_SQL_DB_NAME = M_DB_Name.ToString.Trim
        M_IXBEVO_DB_Path_For_access = M_DB_Name.ToString.Trim
        If X_SQL_SERVER_NM = Nothing Then
            M_IXBEVO_SQL_SERVER_NAME = ""
        Else
            M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM.ToString.Trim
        End If
        M_User_Name = X_IXBEVO_User_Name
        M_User_PassWord = X_IXBEVO_User_Password
        M_ComputerName = My.Computer.Name.ToString.Trim

        ' Opening the connection is outside the Try block, so an exception from Open reaches the
        ' caller instead of being turned into x_Error.
        If M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction()
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn

            ' The SQL transaction is kept in mSqlBeginTrans so it can be committed or rolled back
            ' at the end.
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If

        Try
            '............................................................for weekly


            If X_Days = 7 Or X_Days = 30 Then   'for weekly/current month
                ' Daily mode has one row per day. SaleDate is a text label and Amount is the day's
                ' total.
                MyDataTable.Columns.Add("SaleDate", GetType(String))
                MyDataTable.Columns.Add("Amount", GetType(Double))

                Dim x_Date, x_StartDate As Date
                x_Date = Nothing

                ' Dates come from the database server's clock, not the local machine's.
                Sq1 = "select getdate()"
                XX = GetDataSet_FROM_CURRENT_SESSION_NEW(Sq1, x_Error, False)
                If x_Error.Trim <> "" Then
                    Throw New Exception(x_Error)
                End If
                ' Formatting to dd-MMM-yyyy and assigning back to a Date drops the time of day,
                ' which Option Strict Off allows through implicit conversion.
                x_Date = Format(XX.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy")

                ' Counting starts from yesterday, so today's partial sales are never included. For
                ' example, if today is 10-Mar-2024 and X_Days is 7, the rows run from 09-Mar down
                ' to 03-Mar.
                x_StartDate = Format(DateAdd(DateInterval.Day, -1, x_Date), "dd-MMM-yyyy")

                For i = 1 To X_Days

                    Sq1 = "select sum(INV_Amount_WT_TAX) from fi_giishead_settled"
                    ' Each window is [day, next day), so sales late in the evening still fall
                    ' inside that day.
                    Sq1 = Sq1 & " where Cashier_Settled_DAte >='" & Format(x_StartDate, "dd-MMM-yyyy") & "'"
                    Sq1 = Sq1 & "  and  Cashier_Settled_DAte <'" & Format(DateAdd(DateInterval.Day, 1, x_StartDate), "dd-MMM-yyyy") & "'"
                    XX = GetDataSet_FROM_CURRENT_SESSION_NEW(Sq1, x_Error, False)
                    If x_Error.Trim <> "" Then
                        Throw New Exception(x_Error)
                    End If

                    x_Amount = 0
                    ' When XX is Nothing, no row is added for that day, so the table can have
                    ' fewer than X_Days rows. An empty result or a NULL sum adds a row with 0.
                    If XX Is Nothing Then
                        x_Amount = 0
                    Else
                        If XX.Tables(0).Rows.Count > 0 Then
                            If IsDBNull(XX.Tables(0).Rows(0).Item(0)) = False Then
                                ' The sum arrives as an object and is converted through its string
                                ' form into the Double.
                                x_Amount = XX.Tables(0).Rows(0).Item(0).ToString.Trim
                            End If
                        Else
                        End If

                        Dim MyTotRow As DataRow
                        MyTotRow = MyDataTable.NewRow
                        ' The label joins the short date with the first three letters of the
                        ' weekday. For example, 05-Mar-2024 becomes "05-Mar-24,Tue".
                        MyTotRow("SaleDate") = Format(x_StartDate, "dd-MMM-yy") & "," & Mid(x_StartDate.DayOfWeek.ToString.Trim, 1, 3)
                        MyTotRow("Amount") = x_Amount
                        MyDataTable.Rows.Add(MyTotRow)

                    End If

                    ' Rows are produced newest first, one day further back on each pass.
                    x_StartDate = DateAdd(DateInterval.Day, -1, x_StartDate)
                Next


                myDataSet.Tables.Add(MyDataTable)

            End If
            '....................................................................for yearly
            If X_Days = 6 Or X_Days = 12 Or X_Days = 18 Then   'for yearly

                MyDataTable.Columns.Add("SaleDate", GetType(String))
                MyDataTable.Columns.Add("Amount", GetType(Double))

                Dim x_Date, x_StartDate As Date
                x_Date = Nothing

                Sq1 = "select getdate()"
                XX = GetDataSet_FROM_CURRENT_SESSION_NEW(Sq1, x_Error, False)
                If x_Error.Trim <> "" Then
                    Throw New Exception(x_Error)
                End If
                x_Date = Format(XX.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy")

                ' Comparing today's month with tomorrow's tells whether today is the last day of
                ' its month.
                Dim x_EndDate As Date = x_Date.AddDays(1)
                If x_Date.Month = x_EndDate.Month Then
                    ' Mid-month, the current month is incomplete, so the series starts at the
                    ' first of the previous month. For example, 15-Mar-2024 gives 1-Feb-2024.
                    x_StartDate = CDate("1" & "-" & DateAdd(DateInterval.Month, -1, x_Date).Month & "-" & DateAdd(DateInterval.Month, -1, x_Date).Year)
                Else
                    ' On a month's last day, the current month counts as complete. For example,
                    ' 31-Mar-2024 gives 1-Mar-2024.
                    x_StartDate = CDate("1" & "-" & DateAdd(DateInterval.Month, 0, x_Date).Month & "-" & x_Date.Year)
                End If


                For i = 1 To X_Days

                    Sq1 = "select sum(INV_Amount_WT_TAX) from fi_giishead_settled"
                    Sq1 = Sq1 & " where Cashier_Settled_DAte >='" & Format(x_StartDate, "dd-MMM-yyyy") & "'"

                    Dim y_stDate As Date = x_StartDate.AddMonths(1)
                    ' Adding a month, subtracting a day, and then adding the day back in the next
                    ' line makes the upper bound the first of the following month, giving the
                    ' window [1-Feb, 1-Mar).
                    y_stDate = y_stDate.AddDays(-1)


                    Sq1 = Sq1 & "  and  Cashier_Settled_DAte <'" & Format(y_stDate.AddDays(1), "dd-MMM-yyyy") & "'"
                    XX = GetDataSet_FROM_CURRENT_SESSION_NEW(Sq1, x_Error, False)
                    If x_Error.Trim <> "" Then
                        Throw New Exception(x_Error)
                    End If

                    x_Amount = 0
                    If XX Is Nothing Then
                        x_Amount = 0
                    Else


                        If XX.Tables(0).Rows.Count > 0 Then
                            If IsDBNull(XX.Tables(0).Rows(0).Item(0)) = False Then
                                x_Amount = XX.Tables(0).Rows(0).Item(0).ToString.Trim
                            End If
                        Else
                        End If

                        Dim MyTotRow As DataRow
                        MyTotRow = MyDataTable.NewRow
                        ' Twelve-month output uses full month names such as "February-24". Six and
                        ' eighteen months use "Feb-24".
                        If X_Days = 12 Then
                            MyTotRow("SaleDate") = Format(x_StartDate, "MMMM-yy")
                        Else
                            MyTotRow("SaleDate") = Format(x_StartDate, "MMM-yy")
                        End If
                        MyTotRow("Amount") = x_Amount
                        MyDataTable.Rows.Add(MyTotRow)

                    End If

                    ' The loop steps back one month at a time. With X_Days = 6 and a start of
                    ' Feb-2024, the rows are Feb-24, Jan-24, Dec-23, Nov-23, Oct-23 and Sep-23.
                    x_StartDate = DateAdd(DateInterval.Month, -1, x_StartDate)
                Next


                myDataSet.Tables.Add(MyDataTable)
            End If

            If X_Days = 24 Then   'for 2 years

                Dim x_Date, x_StartDate As Date
                x_Date = Nothing

                Sq1 = "select getdate()"
                XX = GetDataSet_FROM_CURRENT_SESSION_NEW(Sq1, x_Error, False)
                If x_Error.Trim <> "" Then
                    Throw New Exception(x_Error)
                End If
                x_Date = Format(XX.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy")

                ' The starting month is chosen the same way as in monthly mode.
                Dim x_EndDate As Date = x_Date.AddDays(1)
                If x_Date.Month = x_EndDate.Month Then
                    x_StartDate = CDate("1" & "-" & DateAdd(DateInterval.Month, -1, x_Date).Month & "-" & DateAdd(DateInterval.Month, -1, x_Date).Year)
                Else
                    x_StartDate = CDate("1" & "-" & DateAdd(DateInterval.Month, 0, x_Date).Month & "-" & x_Date.Year)
                End If

                Dim x_CurrYear, x_LastYear As String
                x_CurrYear = ""
                x_LastYear = ""

                ' The column names are fixed strings. LastYear holds the twelve most recent
                ' complete months, and SecondLastYear holds the same months one year earlier.
                x_CurrYear = "LastYear"
                x_LastYear = "SecondLastYear"

                MyDataTable.Columns.Add("SaleDate", GetType(String))
                MyDataTable.Columns.Add(x_CurrYear, GetType(Double))
                MyDataTable.Columns.Add(x_LastYear, GetType(Double))


                Dim y_Day As Date
                ' X_Days / 2 gives twelve passes, one per month.
                For i = 1 To X_Days / 2

                    Sq1 = "select sum(INV_Amount_WT_TAX) from fi_giishead_settled"
                    Sq1 = Sq1 & " where Cashier_Settled_DAte >='" & Format(x_StartDate, "dd-MMM-yyyy") & "'"

                    ' y_Day keeps the month start so the prior-year query can shift it back by a
                    ' year.
                    y_Day = x_StartDate
                    Dim y_stDate As Date = x_StartDate.AddMonths(1)
                    y_stDate = y_stDate.AddDays(-1)

                    Dim x_SerchDate As Date = y_stDate

                    Sq1 = Sq1 & "  and  Cashier_Settled_DAte <'" & Format(y_stDate.AddDays(1), "dd-MMM-yyyy") & "'"
                    XX = GetDataSet_FROM_CURRENT_SESSION_NEW(Sq1, x_Error, False)
                    If x_Error.Trim <> "" Then
                        Throw New Exception(x_Error)
                    End If

                    x_Amount = 0
                    If XX Is Nothing Then
                        x_Amount = 0
                    Else


                        If XX.Tables(0).Rows.Count > 0 Then
                            If IsDBNull(XX.Tables(0).Rows(0).Item(0)) = False Then
                                x_Amount = XX.Tables(0).Rows(0).Item(0).ToString.Trim
                            End If
                        Else
                        End If

                        Dim MyTotRow As DataRow
                        MyTotRow = MyDataTable.NewRow
                        ' The label shows the month with both years. For example, a start of
                        ' 1-Feb-2024 gives "Feb 24-23".
                        Dim ColHead As String = VB.Format(x_StartDate, "MMM") & " " & VB.Format(x_StartDate, "yy") & "-" & VB.Format(x_StartDate.AddYears(-1), "yy")
                        MyTotRow("SaleDate") = ColHead
                        MyTotRow(x_CurrYear) = x_Amount

                        Sq1 = "select sum(INV_Amount_WT_TAX) from fi_giishead_settled"
                        ' The prior-year window starts one year earlier and ends on the last day of
                        ' that earlier month, so the earlier February ends on the 28th or 29th as
                        ' that year requires.
                        Sq1 = Sq1 & " where Cashier_Settled_DAte >='" & Format(y_Day.AddYears(-1), "dd-MMM-yyyy") & "'"
                        ' The prior-year window is half-open. For Feb-2024 it is [01-Feb-2023,
                        ' 01-Mar-2023).
                        Sq1 = Sq1 & "  and  Cashier_Settled_DAte <'" & Format(y_Day.AddYears(-1).AddMonths(1), "dd-MMM-yyyy") & "'"
                        XX = GetDataSet_FROM_CURRENT_SESSION_NEW(Sq1, x_Error, False)
                        If x_Error.Trim <> "" Then
                            Throw New Exception(x_Error)
                        End If
                        x_Amount = 0
                        ' An empty result or a NULL sum leaves the prior-year amount at 0, so a
                        ' month with no earlier sales still gets a row.
                        If XX.Tables(0).Rows.Count > 0 Then
                            If IsDBNull(XX.Tables(0).Rows(0).Item(0)) = False Then
                                x_Amount = XX.Tables(0).Rows(0).Item(0).ToString.Trim
                            End If
                        Else
                        End If
                        MyTotRow(x_LastYear) = x_Amount

                        MyDataTable.Rows.Add(MyTotRow)

                    End If

                    ' Both columns move back one month together, keeping each row's pair aligned.
                    x_StartDate = DateAdd(DateInterval.Month, -1, x_StartDate)

                Next


                myDataSet.Tables.Add(MyDataTable)
            End If

        Catch ex As Exception
            ' On any error, the transaction is rolled back and the connection closed, so no
            ' half-finished report data is returned.
            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                XX.Dispose()

                x_Error = ex.Message
            Else
                mSqlBeginTrans.Rollback()
                XX.Dispose()

                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()

                ' On the SQL path, the last query text is appended to the message, which shows
                ' which bucket failed.
                x_Error = ex.Message & Sq1
            End If
            Return Nothing
        End Try

        ' The read-only work is committed and the connection closed before the DataSet is
        ' returned.
        If M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            XX.Dispose()
            myDataSet.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            XX.Dispose()
            myDataSet.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If

        ' In daily and monthly modes, rows are ordered newest first.
        Return myDataSet

    End Function

End Class
