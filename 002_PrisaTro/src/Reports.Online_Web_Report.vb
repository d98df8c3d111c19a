' Builds a one-day summary of sales, expenses, orders, void lines, cashier sessions, the last
' invoice and the last sync time, and returns it as XML. GetReportForOnLineWeb checks its
' arguments and copies them into class-level fields. It then opens one connection and transaction
' and runs a series of SELECTs through GetDataSet_FROM_CURRENT_SESSION_NEW, which works on the
' same shared command and transaction fields. Money and count figures go into one table of name
' and Double rows, and text details go into a second table of name and text rows. On the SQL path
' BuildSQLConnectionString_NEW reads the fields set earlier, so they must be assigned before the
' connection opens.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports Newtonsoft.Json

Partial Public Class Reports

    ''' <summary>
    ''' Returns True with X_Result_String holding the XML of both tables, or False with an error
    ''' message in it. The same ByRef string also serves as the error slot for most queries, so
    ''' while the method runs it holds whatever the last of those queries reported.
    ''' </summary>
    Public Function GetReportForOnLineWeb(ByVal X_Local_Station As Boolean,
                                          ByVal X_IXBEVO_User_Name As String,
                                          ByVal X_IXBEVO_User_Password As String,
                                          ByVal X_Db_Type As String,
                                          ByVal M_DB_Name As String,
                                          ByVal X_SQL_SERVER_NM As String,
                                          ByVal X_SQL_USER_NAME As String,
                                          ByVal X_SQL_PWD As String,
                                          ByRef X_Result_String As String) As Boolean

        Dim mCmdTxt As String = ""
        Dim mDataSet As New DataSet
        Dim M_Rec_Data As New DataSet
        Dim M_Result_DataSet As New DataSet("ReportResult_Dataset")
        Dim M_Result_Table_Earning As New DataTable("ReportResult_Table")
        Dim M_Result_Table_CIO As New DataTable("ReportResult_Table_CIO")

        Dim mTotalModeValue As Double
        Dim M_Current_Date As Date = Nothing

        ' In VB a Nothing string compares equal to "", so a missing user name also falls back to
        ' sa.
        If X_SQL_USER_NAME = "" Then
            X_SQL_USER_NAME = "sa"
        End If

        ' An empty or missing password stops the report before a connection is opened.
        If X_SQL_PWD = "" Then
            X_Result_String = "SQL password not supplied"
            Return False
        End If

        ' These go into class-level fields because the connection-string builders and the query
        ' helper read them from there, not from parameters.
        M_SQL_User = X_SQL_USER_NAME
        M_SQL_Password = X_SQL_PWD

        M_User_Login_Status_Succeed = False

        ' The match is exact and case-sensitive, so "sql" or " SQL" takes the else branch and
        ' returns False before any connection exists.
        If X_Db_Type = "SQL" Or X_Db_Type = "MSSQL" Then
            M_MS_Access_Database = False
            M_MS_Sql_Database = True
        ElseIf X_Db_Type = "ACCESS" Then
            M_MS_Access_Database = True
            M_MS_Sql_Database = False
        Else
            M_MS_Access_Database = False
            M_MS_Sql_Database = False
            X_Result_String = "Database SQL/ACCESS not supplied....."
            Return False
        End If

        ' Only the SQL path requires a server name; the Access path does not check it.
        If M_MS_Sql_Database = True Then
            If X_SQL_SERVER_NM.Trim = "" Then
                X_Result_String = "Server name not supplied"
                Return False
            End If
        End If

        M_Local_Station = X_Local_Station
        ' One argument fills both the SQL catalog field and the Access path field, so the same
        ' parameter serves either database kind.
        M_IXBEVO_SQL_DB_NAME = M_DB_Name.ToString.Trim
        M_IXBEVO_DB_Path_For_access = M_DB_Name.ToString.Trim

        ' A Nothing server name, which the Access path lets through, is stored as an empty string.
        If X_SQL_SERVER_NM Is Nothing Then
            M_IXBEVO_SQL_SERVER_NAME = ""
        Else
            M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM.ToString.Trim
        End If

        M_User_Name = X_IXBEVO_User_Name
        M_User_PassWord = X_IXBEVO_User_Password

        M_ComputerName = My.Computer.Name.ToString.Trim
        ' The connection and transaction are opened before the Try, so an exception while opening
        ' is not turned into a False result here and goes to the caller.
        If M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            ' On Access the command is bound to the transaction once, here; on SQL the binding is
            ' repeated inside the helper on every query.
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            ' Every query below reads inside this one transaction, which is committed at the end
            ' even though nothing is written.
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If

        Try

            ' Action_Amount is Double, so counts such as orders and void items are stored as
            ' Double values too.
            M_Result_Table_Earning.Columns.Add("Action_Name", GetType(String))
            M_Result_Table_Earning.Columns.Add("Action_Amount", GetType(Double))

            M_Result_Table_CIO.Columns.Add("Action_Name", GetType(String))
            M_Result_Table_CIO.Columns.Add("Action_Result", GetType(String))

            ' The report day comes from the server clock. Formatting as dd-MMM-yyyy and assigning
            ' back to a Date drops the time, so a server time of day D at 14:35 becomes D at
            ' 00:00, the start of the window.
            mCmdTxt = "select getdate()"
            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCmdTxt, X_Result_String, False)
            M_Current_Date = Format(mDataSet.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy")

            mCmdTxt = "select sum(INV_Amount_WT_TAX) from fi_giishead_settled"
            ' The window is from midnight of day D, inclusive, up to midnight of D+1, exclusive.
            ' The same window is reused by every daily query below.
            mCmdTxt = mCmdTxt & " where Cashier_Settled_DAte >='" & Format(M_Current_Date, "dd-MMM-yyyy") & "'"
            mCmdTxt = mCmdTxt & "  and  Cashier_Settled_DAte <'" & Format(M_Current_Date.AddDays(1), "dd-MMM-yyyy") & "'"

            Dim TtlEarning As Double = 0

            ' The helper clears X_Result_String at the start of each call, so any text now belongs
            ' to this query; throwing sends it to the Catch, which rolls back and returns False.
            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCmdTxt, X_Result_String, False)
            If Not X_Result_String.Trim = "" Then
                Throw New Exception(X_Result_String)
            End If
            If Not mDataSet Is Nothing Then
                If mDataSet.Tables(0).Rows.Count > 0 Then
                    ' SUM over no matching rows gives one row holding NULL, not zero rows, so this
                    ' DBNull check keeps the total at 0 on a day without settled invoices.
                    If Not IsDBNull(mDataSet.Tables(0).Rows(0).Item(0)) Then
                        TtlEarning = Val(mDataSet.Tables(0).Rows(0).Item(0).ToString.Trim)
                    End If
                Else
                End If
            End If

            ' Total Earning sums fi_giishead_settled by cashier settlement time, while the next
            ' figure sums fi_giishead by ref_date.
            Dim mRow As DataRow = M_Result_Table_Earning.NewRow

            mRow = M_Result_Table_Earning.NewRow
            mRow("Action_Name") = "Total Earning"
            mRow("Action_Amount") = TtlEarning
            M_Result_Table_Earning.Rows.Add(mRow)


            Dim TtlRunningInvoiceAmt As Double = 0

            mCmdTxt = "select sum(INV_Amount_WT_TAX) from fi_giishead"
            mCmdTxt = mCmdTxt & " where ref_date >='" & Format(M_Current_Date, "dd-MMM-yyyy") & "'"
            mCmdTxt = mCmdTxt & "  and  ref_date <'" & Format(M_Current_Date.AddDays(1), "dd-MMM-yyyy") & "'"

            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCmdTxt, X_Result_String, False)
            If Not X_Result_String.Trim = "" Then
                Throw New Exception(X_Result_String)
            End If
            If mDataSet Is Nothing Then
            Else
                If mDataSet.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(mDataSet.Tables(0).Rows(0).Item(0)) Then
                        TtlRunningInvoiceAmt = Val(mDataSet.Tables(0).Rows(0).Item(0).ToString.Trim)
                    End If
                Else
                End If
            End If

            mRow = M_Result_Table_Earning.NewRow
            mRow = M_Result_Table_Earning.NewRow
            mRow("Action_Name") = "Total Runnig invoice Amt"

            mRow("Action_Amount") = Val(TtlRunningInvoiceAmt)
            M_Result_Table_Earning.Rows.Add(mRow)


            ' Grouping by OrderType gives one row per order mode, each with that mode's total for
            ' the day.
            mCmdTxt = "select OrderType as [Mode],sum(INV_Amount_WT_TAX) as [ModeAmount] from fi_giishead"
            mCmdTxt = mCmdTxt & " where ref_date >='" & Format(M_Current_Date, "dd-MMM-yyyy") & "'"
            mCmdTxt = mCmdTxt & "  and  ref_date <'" & Format(M_Current_Date.AddDays(1), "dd-MMM-yyyy") & "'"
            mCmdTxt = mCmdTxt & " group by OrderType"

            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCmdTxt, X_Result_String, False)

            If Not X_Result_String.Trim = "" Then
                Throw New Exception(X_Result_String)
            End If

            Dim TotalRunning_DieIn As Double = 0
            Dim TotalRunning_TakeAway As Double = 0
            Dim TotalRunning_Delivery As Double = 0
            Dim TotalRunning_Corporate As Double = 0
            Dim TotalRunning_Drive_Thru As Double = 0

            If Not mDataSet Is Nothing Then
                If mDataSet.Tables(0).Rows.Count > 0 Then
                    For mIndex As Integer = 0 To mDataSet.Tables(0).Rows.Count - 1
                        mTotalModeValue = 0
                        If Not IsDBNull(mDataSet.Tables(0).Rows(mIndex).Item("ModeAmount")) Then
                            mTotalModeValue = Val(mDataSet.Tables(0).Rows(mIndex).Item("ModeAmount").ToString.Trim)
                        End If

                        Dim mMode As String = mDataSet.Tables(0).Rows(mIndex).Item("Mode").ToString.Trim

                        ' Codes 1 to 5 fill the five running totals in the order of the rows
                        ' below. Any other code, including NULL, which ToString turns into "", is
                        ' ignored. For example, rows (1, 500) and (3, 120) give DieIn 500 and
                        ' Delivery 120, and the other three stay 0.
                        Select Case mMode
                            Case "1"
                                TotalRunning_DieIn = mTotalModeValue

                            Case "2"
                                TotalRunning_TakeAway = mTotalModeValue

                            Case "3"
                                TotalRunning_Delivery = mTotalModeValue

                            Case "4"
                                TotalRunning_Corporate = mTotalModeValue

                            Case "5"
                                TotalRunning_Drive_Thru = mTotalModeValue

                        End Select


                    Next
                End If
            End If

            ' All five mode rows are always added in this fixed order, even for modes with no
            ' sales that day.
            mRow = M_Result_Table_Earning.NewRow
            mRow("Action_Name") = "Running DieIn Amt"
            mRow("Action_Amount") = Val(TotalRunning_DieIn)
            M_Result_Table_Earning.Rows.Add(mRow)

            mRow = M_Result_Table_Earning.NewRow
            mRow("Action_Name") = "Running TakeAway Amt"
            mRow("Action_Amount") = Val(TotalRunning_TakeAway)
            M_Result_Table_Earning.Rows.Add(mRow)

            mRow = M_Result_Table_Earning.NewRow
            mRow("Action_Name") = "Running Delivery Amt"
            mRow("Action_Amount") = Val(TotalRunning_Delivery)
            M_Result_Table_Earning.Rows.Add(mRow)

            mRow = M_Result_Table_Earning.NewRow
            mRow("Action_Name") = "Running Corporate Amt"
            mRow("Action_Amount") = Val(TotalRunning_Corporate)
            M_Result_Table_Earning.Rows.Add(mRow)

            mRow = M_Result_Table_Earning.NewRow
            mRow("Action_Name") = "Running DriveThrough Amt"
            mRow("Action_Amount") = Val(TotalRunning_Drive_Thru)
            M_Result_Table_Earning.Rows.Add(mRow)

            Dim mTotalExpense As Double = 0
            ' Only non-positive amounts count as expense, and Math.Abs reports the negative sum as
            ' a positive figure: entries of -150 and -50 sum to -200 and show as 200. Positive
            ' amounts in the table are left out.
            mCmdTxt = "select sum(Amount) from FI_PAY_REC_OTHERS"
            mCmdTxt = mCmdTxt & " where Cashier_Process_date >='" & Format(M_Current_Date, "dd-MMM-yyyy") & "'"
            mCmdTxt = mCmdTxt & "  and  Cashier_Process_date <'" & Format(M_Current_Date.AddDays(1), "dd-MMM-yyyy") & "'"
            mCmdTxt = mCmdTxt & "  and  Amount < = 0"
            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCmdTxt, X_Result_String, False)
            If Not X_Result_String.Trim = "" Then
                Throw New Exception(X_Result_String)
            End If
            If mDataSet Is Nothing Then
                mTotalExpense = 0
            Else
                If mDataSet.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(mDataSet.Tables(0).Rows(0).Item(0)) Then
                        mTotalExpense = Math.Abs(Val(mDataSet.Tables(0).Rows(0).Item(0).ToString.Trim))
                    End If
                Else
                End If
            End If

            mRow = M_Result_Table_Earning.NewRow
            mRow("Action_Name") = "Total Expense Amt"

            mRow("Action_Amount") = Val(mTotalExpense)
            M_Result_Table_Earning.Rows.Add(mRow)

            Dim mTotalOrders As Int16 = 0
            ' COUNT(*) without GROUP BY always returns exactly one row, so Total Orders is 0
            ' rather than missing on a quiet day.
            mCmdTxt = "select Count(*) from fi_giishead_settled"
            mCmdTxt = mCmdTxt & " where Cashier_Settled_Date >='" & Format(M_Current_Date, "dd-MMM-yyyy") & "'"
            mCmdTxt = mCmdTxt & "  and  Cashier_Settled_Date <'" & Format(M_Current_Date.AddDays(1), "dd-MMM-yyyy") & "'"

            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCmdTxt, X_Result_String, False)
            If Not X_Result_String.Trim = "" Then
                Throw New Exception(X_Result_String)
            End If
            If mDataSet Is Nothing Then
                mTotalOrders = 0
            Else
                If mDataSet.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(mDataSet.Tables(0).Rows(0).Item(0)) Then
                        mTotalOrders = mDataSet.Tables(0).Rows(0).Item(0).ToString.Trim
                    End If
                Else
                End If
            End If

            mRow = M_Result_Table_Earning.NewRow
            mRow("Action_Name") = "Total Orders"
            mRow("Action_Amount") = Val(mTotalOrders)
            M_Result_Table_Earning.Rows.Add(mRow)

            Dim mTotalVoidItems As Int16 = 0
            ' Joins settled headers to settled lines on loc_code and ref_no, keeps lines with qty
            ' of zero or less, and counts them per itemID.
            mCmdTxt = "select Count(*) from "
            mCmdTxt = mCmdTxt & " fi_giishead_settled a, fi_giisftr_settled b"
            mCmdTxt = mCmdTxt & " where a.loc_code = b.loc_code"
            mCmdTxt = mCmdTxt & " and a.ref_no = b.ref_no"
            mCmdTxt = mCmdTxt & " and b.qty < =0 "

            mCmdTxt = mCmdTxt & " and ref_Date >='" & Format(M_Current_Date, "dd-MMM-yyyy") & "'"
            mCmdTxt = mCmdTxt & " and  ref_Date <'" & Format(M_Current_Date.AddDays(1), "dd-MMM-yyyy") & "'"
            mCmdTxt = mCmdTxt & " group by itemID"

            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCmdTxt, X_Result_String, False)
            If Not X_Result_String.Trim = "" Then
                Throw New Exception(X_Result_String)
            End If
            If mDataSet Is Nothing Then
                mTotalVoidItems = 0
            Else
                If mDataSet.Tables(0).Rows.Count > 0 Then
                    ' Each row is one item's count, so adding them gives the number of such lines:
                    ' item A with 2 lines and item B with 1 gives 3. With no matches, GROUP BY
                    ' returns no rows and the total stays 0.
                    For Each mVoidRow As DataRow In mDataSet.Tables(0).Rows
                        If Not IsDBNull(mVoidRow.Item(0)) Then
                            mTotalVoidItems += Val(mVoidRow.Item(0).ToString.Trim)
                        End If
                    Next
                Else
                End If
            End If

            mRow = M_Result_Table_Earning.NewRow
            mRow("Action_Name") = "Total Void Items"
            mRow("Action_Amount") = Val(mTotalVoidItems)
            M_Result_Table_Earning.Rows.Add(mRow)

            ' Takes the three most recent cashier sessions by record_id, whatever the report day.
            ' The name comes from a subquery on fi_usermast, and style 113 turns each date-time
            ' into text on the server.
            mCmdTxt = "select top 3 (select First_Name from fi_usermast where user_id=a.user_id) as [UserName]"
            mCmdTxt = mCmdTxt & ",convert(varchar(25),Cashier_IN_Datetime,113) as [Cashier_IN_Datetime]"
            mCmdTxt = mCmdTxt & ",convert(varchar(25),Cashier_OUT_Datetime,113) as [Cashier_OUT_Datetime]"
            mCmdTxt = mCmdTxt & " from FI_Cashier_IN_OUT_Log a "
            mCmdTxt = mCmdTxt & " order by record_id desc"


            ' From this query on, errors come back through X_Error rather than X_Result_String;
            ' the helper clears whichever variable it is given.
            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCmdTxt, X_Error, False)
            If Not X_Error.Trim = "" Then
                Throw New Exception(X_Error)
            End If
            If mDataSet Is Nothing Then
            Else
                If mDataSet.Tables(0).Rows.Count > 0 Then
                    For mRowIndex As Int16 = 0 To mDataSet.Tables(0).Rows.Count - 1
                        Dim mString_Combine As String = ""
                        mRow = M_Result_Table_CIO.NewRow
                        ' A user_id with no fi_usermast match comes back as DBNull, which ToString
                        ' renders as an empty name.
                        mRow("Action_Name") = mDataSet.Tables(0).Rows(mRowIndex).Item("UserName").ToString.Trim
                        If Not IsDBNull(mDataSet.Tables(0).Rows(mRowIndex).Item("Cashier_IN_Datetime")) Then
                            mString_Combine = mDataSet.Tables(0).Rows(mRowIndex).Item("Cashier_IN_Datetime").ToString.Trim
                        End If
                        ' The dash is always present: a full session gives "IN-OUT", a session
                        ' without an OUT time gives "IN-", and a missing IN time gives "-OUT".
                        If Not IsDBNull(mDataSet.Tables(0).Rows(mRowIndex).Item("Cashier_OUT_Datetime")) Then
                            mString_Combine = mString_Combine & "-" & mDataSet.Tables(0).Rows(mRowIndex).Item("Cashier_OUT_Datetime").ToString.Trim
                        Else
                            mString_Combine = mString_Combine & "-"
                        End If
                        mRow("Action_Result") = mString_Combine.Trim
                        M_Result_Table_CIO.Rows.Add(mRow)
                    Next
                End If
            End If


            ' If a table below returns no rows, its number stays 0 and its date stays empty.
            Dim mLast_Inv_No_old As Long = 0
            Dim mLast_Inv_No_new As Long = 0
            Dim mLast_Inv_ExpDate_old As String = ""
            Dim mLast_Inv_ExpDate_new As String = ""
            Dim mLast_Entry_Text As String = ""

            mCmdTxt = "select top 1 ref_no,ref_date from fi_giishead order by ref_no desc"

            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCmdTxt, X_Error, False)
            If Not X_Error.Trim = "" Then
                Throw New Exception(X_Error)
            End If
            If Not mDataSet Is Nothing Then
                If mDataSet.Tables(0).Rows.Count > 0 Then
                    ' The ref_no text is converted implicitly to Long so that the two tables'
                    ' numbers can be compared numerically.
                    mLast_Inv_No_old = mDataSet.Tables(0).Rows(0).Item("ref_no").ToString.Trim
                    mLast_Inv_ExpDate_old = Format(mDataSet.Tables(0).Rows(0).Item("ref_date"), "dd-MMM-yyyy HH:mm")
                End If
            End If


            mCmdTxt = "select top 1 ref_no,ref_date from fi_giishead_settled order by ref_no desc"

            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCmdTxt, X_Error, False)
            If Not X_Error.Trim = "" Then
                Throw New Exception(X_Error)
            End If
            If Not mDataSet Is Nothing Then
                If mDataSet.Tables(0).Rows.Count > 0 Then
                    mLast_Inv_No_new = mDataSet.Tables(0).Rows(0).Item("ref_no").ToString.Trim
                    mLast_Inv_ExpDate_new = Format(mDataSet.Tables(0).Rows(0).Item("ref_date"), "dd-MMM-yyyy HH:mm")
                End If
            End If


            ' The higher ref_no wins, and on a tie the settled table's entry is used. If both
            ' tables are empty, the text becomes "Last Inv. No :0,  Dt. " with no date.
            If mLast_Inv_No_old > mLast_Inv_No_new Then
                mLast_Entry_Text = "Last Inv. No :" & mLast_Inv_No_old.ToString.Trim & ",  Dt. " & mLast_Inv_ExpDate_old
            Else
                mLast_Entry_Text = "Last Inv. No :" & mLast_Inv_No_new.ToString.Trim & ",  Dt. " & mLast_Inv_ExpDate_new
            End If

            mRow = M_Result_Table_CIO.NewRow
            mRow("Action_Name") = "Last Invoice Detail"
            mRow("Action_Result") = mLast_Entry_Text
            M_Result_Table_CIO.Rows.Add(mRow)

            ' This default stays when the Last_Sync_DT query fails, returns no rows, or returns
            ' NULL.
            Dim M_Last_Sync As String = "Not Available"


            mCmdTxt = "select top 1 EntryDT from Last_Sync_DT order by EntryDT desc"

            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mCmdTxt, X_Error, False)
            ' Unlike every earlier query, an error here does not throw, so the report still
            ' succeeds and shows the default text.
            If Not X_Error.Trim = "" Then
            Else
                If Not mDataSet Is Nothing Then
                    If mDataSet.Tables(0).Rows.Count > 0 Then
                        If Not IsDBNull(mDataSet.Tables(0).Rows(0).Item(0)) Then
                            M_Last_Sync = Format(mDataSet.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy HH:mm:ss")
                        End If
                    End If
                End If
            End If

            mRow = M_Result_Table_CIO.NewRow
            mRow("Action_Name") = "Last synchronize detail"
            mRow("Action_Result") = M_Last_Sync
            M_Result_Table_CIO.Rows.Add(mRow)

        Catch ex As Exception
            ' Both branches undo the transaction and release the connection. Only the SQL branch
            ' appends mCmdTxt, the last command text built, to the message.
            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                X_Result_String = ex.Message
            Else
                mSqlBeginTrans.Rollback()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
                X_Result_String = ex.Message & mCmdTxt
            End If
            Return False
        End Try

        ' The tables are attached only on success. GetXml writes a root element named
        ' ReportResult_Dataset with one element per row, named after its table and holding
        ' Action_Name plus Action_Amount or Action_Result.
        M_Result_DataSet.Tables.Add(M_Result_Table_Earning)
        M_Result_DataSet.Tables.Add(M_Result_Table_CIO)

        ' Any earlier error text in X_Result_String is replaced by the XML before the commit.
        X_Result_String = M_Result_DataSet.GetXml
        If M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        Return True
    End Function


    ''' <summary>
    ''' The return value depends on M_MS_Access_Database. GetReportForOnLineWeb calls this only when
    ''' that flag is False, so the first branch is the one it uses. OleDbConnectionStringBuilder
    ''' parses the key and value text and returns it in its own serialized form.
    ''' </summary>
    Private Function BuildSQLConnectionString_NEW()
        If M_MS_Access_Database = False Then
            Dim aBuilder As New OleDb.OleDbConnectionStringBuilder
            aBuilder.ConnectionString = "Data Source=" + M_IXBEVO_SQL_SERVER_NAME +
                                                ";Initial Catalog=" + M_IXBEVO_SQL_DB_NAME +
                                                ";User ID=" + M_SQL_User + ";Password=" + M_SQL_Password
            Return aBuilder.ConnectionString
        Else
            ' This branch sets the Jet 4.0 provider and passes M_ACCESS_Password as the database
            ' password.
            Dim aBuilder As New OleDb.OleDbConnectionStringBuilder
            aBuilder.ConnectionString = "Data Source=" + M_IXBEVO_DB_Path_For_access
            aBuilder.Add("Provider", "Microsoft.Jet.Oledb.4.0")
            aBuilder.Add("Jet OLEDB:Database Password", M_ACCESS_Password)

            Return aBuilder.ConnectionString
        End If
    End Function


    ''' <summary>
    ''' Runs one SELECT on the shared command inside the open transaction and returns the filled
    ''' DataSet. On failure it returns Nothing and puts the message in X_Error_Message. Because it
    ''' reuses class-level command objects, calls must run one at a time on an already opened
    ''' connection.
    ''' </summary>
    Private Function GetDataSet_FROM_CURRENT_SESSION_NEW(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal XMessage_Required As Boolean = True) As DataSet
        Dim mCmd_TXT As String = ""
        mCmd_TXT = Replace(pSQLCommand, """", "", , , vbBinaryCompare)

        Dim mDataSet As New DataSet("DS")
        ' Cleared first, so after the call any non-empty value means this call failed.
        X_Error_Message = ""
        If M_MS_Access_Database = True Then
            Dim mOleDBDataAdapter As New OleDb.OleDbDataAdapter

            mOleDBCommand.CommandText = pSQLCommand

            mOleDBDataAdapter.SelectCommand = mOleDBCommand
            ' The timeout is in seconds, so a query may run up to ten minutes before Fill fails.
            mOleDBDataAdapter.SelectCommand.CommandTimeout = 600

            If IsNothing(mOleDBDataAdapter) Then
            Else
                Try
                    mOleDBDataAdapter.Fill(mDataSet)
                Catch mException As Exception
                    X_Error_Message = mException.Message.Trim
                    If XMessage_Required = True Then
                        Dim MessageBoxForm As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                        MessageBoxForm.ShowDialog()
                        MessageBoxForm.Dispose()
                    End If
                    mOleDBDataAdapter.Dispose()
                    Return Nothing
                Finally
                End Try
            End If
            mOleDBDataAdapter.Dispose()
        Else
            Dim mSQLDataAdapter As New System.Data.SqlClient.SqlDataAdapter


            mSqlCommand.CommandText = pSQLCommand

            ' A SqlCommand on a connection with a pending local transaction must carry that
            ' transaction or it throws when executed, so the binding is reapplied on every call.
            mSqlCommand.Transaction = mSqlBeginTrans


            mSQLDataAdapter.SelectCommand = mSqlCommand
            mSQLDataAdapter.SelectCommand.CommandTimeout = 600

            If IsNothing(mSQLDataAdapter) Then
            Else
                Try
                    mSQLDataAdapter.Fill(mDataSet)
                Catch mException As Exception
                    X_Error_Message = mException.Message.Trim

                    If XMessage_Required = True Then
                        Dim MessageBoxForm As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                        MessageBoxForm.ShowDialog()
                        MessageBoxForm.Dispose()
                    End If

                    mSQLDataAdapter.Dispose()
                    Return Nothing
                Finally
                End Try
            End If
            mSQLDataAdapter.Dispose()
        End If

        ' A SELECT fills its result into Tables(0) of the DataSet named DS, which is the table the
        ' callers read directly.
        Return mDataSet
    End Function

End Class
