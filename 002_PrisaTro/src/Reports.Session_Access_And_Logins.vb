' Builds report DataSets from the settled-sales, payment, cashier-log and login tables. Each query
' runs against either an Access or a SQL Server database, chosen by the M_MS_Access_Database and
' M_MS_Sql_Database flags. The service-provider summary stages its data in scratch tables: it
' writes a discount factor onto settled bills, aggregates line items into a work table, rolls that
' up per provider, and lays out the output rows in a third table before reading it back. The
' session helpers run commands through the shared mOleDBCommand or mSqlCommand objects, so each
' call overwrites their CommandText. The newer reports bind the date range as parameters @P1 and
' @P2 instead of pasting it into the SQL.
Imports System.Printing
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class Reports

    ''' <summary>
    ''' Totals settled sales per service provider for invoices whose payment date falls in
    ''' X_From..X_To, both ends inclusive. SummaryFormat 1 gives provider rows with their item rows;
    ''' 2 gives provider rows only. Any other value creates no output table and returns an empty
    ''' DataSet. The discount is carried as one negative 'T.Discount' row, so the grand total is
    ''' gross sales minus discounts.
    ''' </summary>
    Public Function ServiceProvider_Summary_BACKUP(ByVal X_From As String, ByVal X_To As String, ByVal X_Value_Summary_Also As Boolean, ByRef X_Result_Str As String, ByVal SummaryFormat As Integer) As DataSet
        Dim X_DS_Report As DataSet = New DataSet
        Dim DS_Main As DataSet = New DataSet
        Dim X_Y_M As String = ""
        Dim X_File_Name_Cashier_Name As String
        Dim X_File_Name_Pro_ID As String
        Dim X_File_Name_Pro_Name As String
        Dim X_line As String
        X_File_Name_Cashier_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        X_File_Name_Pro_ID = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "SerPro")
        X_File_Name_Pro_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "SerPro")
        X_line = "============="

        ' Adds the factor column each run. When the column already exists the statement fails, and
        ' that is harmless because X_Error is not inspected afterward.
        X_Str = "alter table FI_giishead_SETTLED add Discount_Factor float"
        ExecuteSQL(X_Str, X_Error)
        ' The factor is the bill's discount share. Example: Discount_Amount 10 on Gross_Amount 200
        ' gives 0.05. Only bills with a discount are touched here, so Gross_Amount is never read
        ' for discount-free bills.
        X_Str = "update FI_giishead_SETTLED set Discount_Factor=(Discount_Amount/Gross_Amount)"
        X_Str &= " where Discount_Amount > 0 "
        X_Str &= " and ref_no in (select Invoice_ID  "
        X_Str &= " from FI_Payment_SETTLED"
        ' '#' is the Access date delimiter. For SQL Server, each '#' is swapped for a quote before
        ' the statement runs.
        X_Str &= " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str &= " and Payment_Date  <=#" & X_To & "#"
        X_Str &= ")"
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL(X_Str, X_Error)
        ' Bills without a discount get an explicit 0. Without it they would keep any old or NULL
        ' factor, and the line-level Qty*Rate*Discount_Factor sums below would pick it up.
        X_Str = "update FI_giishead_SETTLED set Discount_Factor = 0 "
        X_Str &= " where Discount_Amount = 0 "
        X_Str &= " and ref_no in (select Invoice_ID  "
        X_Str &= " from FI_Payment_SETTLED"
        X_Str &= " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str &= " and Payment_Date  <=#" & X_To & "#"
        X_Str &= ")"
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL(X_Str, X_Error)
        ' Copies each bill's factor down to its lines, matched on ref_no and loc_code. Access and
        ' SQL Server need different UPDATE-with-join syntax.
        If M_MS_Access_Database Then      'MS Access
            X_Str = "update FI_GIISFTR_SETTLED,FI_giishead_SETTLED set FI_GIISFTR_SETTLED.Discount_Factor=FI_giishead_SETTLED.Discount_Factor where FI_GIISFTR_SETTLED.ref_no =FI_giishead_SETTLED.ref_no and  FI_GIISFTR_SETTLED.loc_code =FI_giishead_SETTLED.loc_code"
        Else        ' MS SQL
            X_Str = "update FI_GIISFTR_SETTLED  set FI_GIISFTR_SETTLED.Discount_Factor=FI_giishead_SETTLED.Discount_Factor FROM FI_giishead_SETTLED where FI_GIISFTR_SETTLED.ref_no =FI_giishead_SETTLED.ref_no and FI_GIISFTR_SETTLED.loc_code =FI_giishead_SETTLED.loc_code "
        End If
        ExecuteSQL(X_Str, X_Error)

        ' Drops leftovers from an earlier run so the SELECT INTO and CREATE TABLE below can
        ' succeed. If the table is absent, the failed drop is ignored.
        X_Str = "drop table tempX"
        X_Str = X_Str.Replace("tempX", X_File_Name_Pro_ID)
        ExecuteSQL(X_Str, X_Error)
        X_Str = "drop table tempX "
        X_Str = X_Str.Replace("tempX", X_File_Name_Cashier_Name)
        ExecuteSQL(X_Str, X_Error)

        ' The output table's layout depends on the format: item columns for 1, provider and value
        ' only for 2.
        If SummaryFormat = 1 Then
            X_Str = "create table " & X_File_Name_Cashier_Name & "(ServiceProvidedName varchar(50),Item_Name varchar(60),Total_Qty float,Total_Value float)"
            Call ExecuteSQL(X_Str, X_Error)
        End If
        If SummaryFormat = 2 Then
            X_Str = "create table " & X_File_Name_Cashier_Name & "(ServiceProvidedName varchar(50),Total_Value float)"
            Call ExecuteSQL(X_Str, X_Error)
        End If

        ' Builds the first work table with SELECT INTO, one row per provider and item description.
        ' Example: a line of Qty 2 at Rate 50 with factor 0.05 adds 100 to Total_Value and 5 to
        ' Discount_Item_Wise.
        X_Str = "select "
        X_Str &= " Service_Provider_ID "
        ' The blank literal gives the new ServiceProvidedName column enough width to hold the
        ' provider names written into it later.
        X_Str &= ",'                                               ' as [ServiceProvidedName]"
        X_Str &= ",item_Desc as [ItemName]"
        X_Str &= ",SUM(Qty) AS [Total_Qty] "
        X_Str &= ",sum(Qty*Rate) as [Total_Value] "
        X_Str &= ",sum(Qty*Rate*Discount_Factor) AS [Discount_Item_Wise]"
        X_Str &= " into " & X_File_Name_Pro_ID
        X_Str &= "  from FI_GIISFTR_SETTLED a "
        X_Str &= " where ref_no in (select Invoice_ID  "
        X_Str &= " from FI_Payment_SETTLED"
        X_Str &= " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str &= " and Payment_Date  <=#" & X_To & "#"
        X_Str &= ")"
        X_Str &= " group by Service_Provider_ID,item_Desc"
        X_Str &= " Order by Service_Provider_ID,item_Desc"

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        Call ExecuteSQL(X_Str, X_Error)

        ' Provider ID 0 means no provider was chosen. Other IDs take First_Name from
        ' FI_Service_Provider in the next update, and IDs with no match keep the blank text.
        X_Str = "update " & X_File_Name_Pro_ID & " set ServiceProvidedName='Not Selected' where  Service_Provider_ID = 0"
        Call ExecuteSQL(X_Str, X_Error)

        If M_MS_Access_Database Then  ' MS Access
            X_Str = "update X_Temp_Table,FI_Service_Provider set X_Temp_Table.ServiceProvidedName=FI_Service_Provider.First_Name where X_Temp_Table.Service_Provider_ID =FI_Service_Provider.Service_Provider_ID "
        Else
            X_Str = "update X_Temp_Table  set X_Temp_Table.ServiceProvidedName=FI_Service_Provider.First_Name FROM FI_Service_Provider where X_Temp_Table.Service_Provider_ID =FI_Service_Provider.Service_Provider_ID "
        End If
        X_Str = Replace(X_Str, "X_Temp_Table", X_File_Name_Pro_ID)
        Call ExecuteSQL(X_Str, X_Error)
        ' Appends the discount as its own pseudo-provider row with a negative value. Example:
        ' bills in range with 30 in discounts add a 'T.Discount' row of -30 and quantity 0.
        X_Str = " insert into " & X_File_Name_Pro_ID & "("
        X_Str &= "ServiceProvidedName,ItemName,Total_Qty,Total_Value)"
        X_Str &= " SELECT 'T.Discount'"
        X_Str &= " ,'T.Discount'"
        X_Str &= " ,0"
        X_Str &= " ,sum(Discount_Amount)*-1"
        X_Str &= "  from FI_GIISHEAD_SETTLED a "
        X_Str &= " where ref_no in (select Invoice_ID  "
        X_Str &= " from FI_Payment_SETTLED"
        X_Str &= " WHERE  Payment_Date  >=#" & X_From & "#"
        X_Str &= " and Payment_Date  <=#" & X_To & "#"
        X_Str &= ")"

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        Call ExecuteSQL(X_Str, X_Error)


        ' Rolls the item rows up to one row per provider name into the second work table. The
        ' 'T.Discount' row becomes its own group.
        X_Str = "select ServiceProvidedName,sum(Total_Qty) as [TotalQty],sum(Total_Value) as [TotalValue]"
        X_Str &= " into " & X_File_Name_Pro_Name
        X_Str &= " From " & X_File_Name_Pro_ID
        X_Str &= " group by ServiceProvidedName"
        X_Str &= " Order by ServiceProvidedName"


        Call ExecuteSQL(X_Str, X_Error)
        If SummaryFormat = 1 Then
            ' The grand total of all provider values, discount row included. On an empty table,
            ' SUM yields NULL, which the check below writes as 0.
            X_Str = "select sum(TotalValue) from " & X_File_Name_Pro_Name
            DS_Main = GetDataSet(X_Str, X_Error, "", True)
            ' The 'Total' row is inserted first, ahead of any provider row.
            X_Str = "insert into " & X_File_Name_Cashier_Name & "(ServiceProvidedName,Item_Name,Total_Qty,Total_Value)"
            X_Str = X_Str & " values('Total',' ',0," & If(DS_Main Is Nothing OrElse IsDBNull(DS_Main.Tables(0).Rows(0).Item(0)), "0", DS_Main.Tables(0).Rows(0).Item(0).ToString) & ")"
            Call ExecuteSQL(X_Str, X_Error)

            X_Str = "select ServiceProvidedName,TotalQty,TotalValue from " & X_File_Name_Pro_Name
            DS_Main = GetDataSet(X_Str, X_Error, "", True)

            ' For each provider, writes a heading row carrying that provider's totals. It then
            ' copies the provider's item rows beneath it with a blank provider name. Single quotes
            ' in names are doubled to keep the SQL literal intact.
            For I7 As Integer = 0 To DS_Main.Tables(0).Rows.Count - 1
                X_Str = "insert into " & X_File_Name_Cashier_Name & "(ServiceProvidedName,Item_Name,Total_Qty,Total_Value)"
                X_Str &= " values("
                X_Str = X_Str & "'" & DS_Main.Tables(0).Rows(I7).Item("ServiceProvidedName").ToString.Trim.Replace("'", "''") & "'"
                X_Str &= ",'  '"
                X_Str = X_Str & "," & DS_Main.Tables(0).Rows(I7).Item("TotalQty").ToString.Trim
                X_Str = X_Str & "," & DS_Main.Tables(0).Rows(I7).Item("TotalValue").ToString.Trim
                X_Str &= ")"
                Call ExecuteSQL(X_Str, X_Error)

                X_Str = "insert into " & X_File_Name_Cashier_Name & "(ServiceProvidedName,Item_Name,Total_Qty,Total_Value)"
                X_Str &= " select ' ',ItemName,Total_Qty,Total_Value"
                X_Str = X_Str & " from " & X_File_Name_Pro_ID
                X_Str = X_Str & " where ServiceProvidedName='" & DS_Main.Tables(0).Rows(I7).Item("ServiceProvidedName").ToString.Trim.Replace("'", "''") & "'"
                Call ExecuteSQL(X_Str, X_Error)
            Next
            ' Renames the columns to the captions the report shows.
            X_Str = "select ServiceProvidedName as [Service Provided],Item_Name as [ItemName],Total_Qty as [TotalQty],Total_Value as [TotalValue] from " & X_File_Name_Cashier_Name
            X_DS_Report = GetDataSet(X_Str, X_Error, "", True)
        End If

        If SummaryFormat = 2 Then
            X_Str = "select sum(TotalValue) from " & X_File_Name_Pro_Name
            DS_Main = GetDataSet(X_Str, X_Error, "", True)


            ' Same grand-total logic as format 1, followed by a straight copy of the per-provider
            ' rows.
            X_Str = "insert into " & X_File_Name_Cashier_Name & "(ServiceProvidedName,Total_Value)"
            X_Str = X_Str & " values('Total'," & If(DS_Main Is Nothing OrElse IsDBNull(DS_Main.Tables(0).Rows(0).Item(0)), "0", DS_Main.Tables(0).Rows(0).Item(0).ToString) & ")"
            Call ExecuteSQL(X_Str, X_Error)

            X_Str = "insert into " & X_File_Name_Cashier_Name & "(ServiceProvidedName,Total_Value)"
            X_Str = X_Str & " select ServiceProvidedName,TotalValue from " & X_File_Name_Pro_Name
            Call ExecuteSQL(X_Str, X_Error)
            X_Str = "select ServiceProvidedName as [Service Provided],Total_Value as [TotalValue] from " & X_File_Name_Cashier_Name
            X_DS_Report = GetDataSet(X_Str, X_Error, "", True)
        End If

        ' Removes all three work tables. The report rows are already held in X_DS_Report, which
        ' was filled before these drops.
        X_Str = "drop table " & X_File_Name_Pro_ID
        Call ExecuteSQL(X_Str, X_Error)
        X_Str = "drop table " & X_File_Name_Pro_Name
        Call ExecuteSQL(X_Str, X_Error)
        X_Str = "drop table " & X_File_Name_Cashier_Name
        Call ExecuteSQL(X_Str, X_Error)
        Return X_DS_Report

    End Function
    ''' <summary>
    ''' Runs a non-query on the shared command for the active database type. Failures are not
    ''' thrown; the message is put into X_Error, which starts empty on every call. The SQL Server
    ''' path allows 500 seconds per command.
    ''' </summary>
    Private Function ExecuteSQL_Current_Session(ByVal pSQl As String, ByRef X_Error As String) As Integer
        X_Error = ""
        If M_MS_Access_Database Then      'MS Access
            Try
                mOleDBCommand.CommandText = pSQl
                mOleDBCommand.ExecuteNonQuery()
            Catch ex As Exception
                X_Error = ex.Message
            Finally
            End Try
        Else        ' MS SQL
            Try
                mSqlCommand.CommandTimeout = 500
                mSqlCommand.CommandText = pSQl
                mSqlCommand.ExecuteNonQuery()
            Catch ex As Exception
                X_Error = ex.Message
            Finally
            End Try
        End If
    End Function
    ''' <summary>
    ''' Same as the method above but always uses the OLE DB command, whatever the database flag
    ''' says.
    ''' </summary>
    Private Function ExecuteSQL_Current_Session_Backup_01_02_2020(ByVal pSQl As String, ByRef X_Error As String) As Integer
        X_Error = ""
        Try
            mOleDBCommand.CommandText = pSQl
            mOleDBCommand.ExecuteNonQuery()
        Catch ex As Exception
            X_Error = ex.Message
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Fills a DataSet named "DS" from the shared session command, with a 600-second timeout. On
    ''' failure it stores the trimmed message in X_Error_Message, shows it in a dialog when
    ''' XMessage_Required is True, and returns Nothing. Callers must therefore test for Nothing
    ''' before reading tables.
    ''' </summary>
    Private Function GetDataSet_FROM_CURRENT_SESSION(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional XMessage_Required As Boolean = True) As DataSet
        Dim X_Str As String = ""
        X_Str = Replace(pSQLCommand, Chr(34), "")
        Dim ds As DataSet = New DataSet("DS")
        X_Error_Message = ""

        If M_MS_Access_Database Then      'MS Access
            Dim dt As New System.Data.OleDb.OleDbDataAdapter
            ' The adapter borrows the session command, so that command keeps this query text after
            ' the call.
            mOleDBCommand.CommandText = pSQLCommand
            dt.SelectCommand = mOleDBCommand
            dt.SelectCommand.CommandTimeout = 600
            If IsNothing(dt) Then Exit Function
            Try
                dt.Fill(ds)
            Catch ex As Exception
                X_Error_Message = ex.Message.Trim
                If XMessage_Required = True Then
                    Dim x As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, Nothing, True)
                    x.ShowDialog()
                    x.Dispose()
                End If
                dt.Dispose()
                Return Nothing
            Finally
            End Try
            dt.Dispose()
        Else        ' MS SQL
            Dim dt As New SqlClient.SqlDataAdapter
            mSqlCommand.CommandText = pSQLCommand
            dt.SelectCommand = mSqlCommand
            dt.SelectCommand.CommandTimeout = 600
            If IsNothing(dt) Then Exit Function
            Try
                dt.Fill(ds)
            Catch ex As Exception
                X_Error_Message = ex.Message.Trim
                If XMessage_Required = True Then
                    Dim x As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, Nothing, True)
                    x.ShowDialog()
                    x.Dispose()
                End If
                dt.Dispose()
                Return Nothing
            Finally
            End Try
            dt.Dispose()
        End If
        Return ds
    End Function
    ''' <summary>
    ''' OLE DB-only variant of the method above. It always shows the error dialog and has no option
    ''' to suppress it.
    ''' </summary>
    Private Function GetDataSet_FROM_CURRENT_SESSION_Backup_01_02_2020(ByVal pSQLCommand As String, ByRef X_Error_Message As String) As DataSet
        Dim X_Str As String = ""
        X_Str = Replace(pSQLCommand, Chr(34), "")
        Dim ds As DataSet = New DataSet("DS")
        X_Error_Message = ""

        Dim dt As New System.Data.OleDb.OleDbDataAdapter
        mOleDBCommand.CommandText = pSQLCommand
        dt.SelectCommand = mOleDBCommand
        dt.SelectCommand.CommandTimeout = 600
        If IsNothing(dt) Then Exit Function
        Try
            dt.Fill(ds)
        Catch ex As Exception
            X_Error_Message = ex.Message.Trim
            Dim x As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
            x.ShowDialog()
            x.Dispose()
            dt.Dispose()
            Return Nothing
        Finally
        End Try
        dt.Dispose()
        Return ds
    End Function


    ''' <summary>
    ''' Lists entries from FI_C_001 with Click_DT inside the range, both ends inclusive. Dates are
    ''' pasted between '#' delimiters, which become quotes on SQL Server.
    ''' </summary>
    Public Function Report_LogIN(ByVal X_From As String, ByVal X_To As String, ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long, ByRef X_Result_Str As String) As DataSet
        Dim X_DS_Report As DataSet = New DataSet
        X_Str = "select user_id as [UserID]"
        X_Str &= ",user_name as [UserName]"
        X_Str &= ",Station_ID as [StationID]"
        X_Str &= ",Station_Name as [StationName]"
        X_Str &= ",C_name as [Report Nanme]"
        X_Str &= ",Click_DT as [Entering DateTime]"
        X_Str &= " from FI_C_001"
        X_Str &= " where Click_DT >=#" & X_From & "#"
        X_Str = X_Str & " and   Click_DT <=#" & X_To & "#"

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        X_DS_Report = GetDataSet(X_Str, X_Error, "", True)
        Return X_DS_Report
    End Function
    ''' <summary>
    ''' One row per cashier session opened in the range: its Process ID (the cashier log's
    ''' Record_ID, which the detail report is then run for), where, who and when, and the money
    ''' settled under it, cash (payment code 1) and in total.
    ''' </summary>
    Public Function Day_Wise_Cash_Summary(ByVal X_From As String, ByVal X_To As String, ByVal X_Loc_Code_String As String, ByRef X_Result_Str As String) As DataSet
        ' CDate reads the strings using the current culture. The two dates become @P1 and @P2, and
        ' any location placeholders are added to the same list.
        Dim X_Values As New List(Of Object) From {CDate(X_From), CDate(X_To)}
        X_Str = "select Record_ID as [Process ID]"
        X_Str &= ",loc_code as [Location]"
        X_Str &= ",StationID as [StationID]"
        ' TOP 1 keeps a single name even if FI_USERMAST holds several rows for the user.
        X_Str &= ",(select top 1 First_name from FI_USERMAST where User_ID=a.User_ID) as [Cashier]"
        X_Str &= ",Cashier_IN_Datetime as [Cashier IN DateTime]"
        X_Str &= ",Cashier_OUT_Datetime as [Cashier OUT DateTime]"
        X_Str &= ",Cashier_IN_Amount as [Opening Amount]"
        ' The cash and total sums are NULL, not 0, for a session with no matching payments.
        X_Str &= ",(select sum(BC_AmountPaid) from FI_Payment_SETTLED where Record_ID_FI_Cashier_IN_OUT_Log=a.Record_ID and Payment_Code=1) as [Cash Amount]"
        X_Str &= ",(select sum(BC_AmountPaid) from FI_Payment_SETTLED where Record_ID_FI_Cashier_IN_OUT_Log=a.Record_ID) as [Total Amount]"
        X_Str &= ",Cashier_OUT_Amount as [Closing Amount]"
        X_Str &= " from FI_Cashier_IN_OUT_Log a"
        X_Str &= " where Cashier_IN_Datetime >=@P1 and Cashier_IN_Datetime <=@P2"
        ' A blank location string adds no location filter, so every location is returned.
        If X_Loc_Code_String.Trim <> "" Then X_Str &= " and loc_code in (" & M_Proc_SQL_IN_Parameters(X_Loc_Code_String, X_Values) & ")"
        X_Str &= " order by Cashier_IN_Datetime"
        Return GetDataSet_With_Parameters(X_Str, X_Result_Str, X_Values)
    End Function

    ''' <summary>
    ''' The card discounts given on bills in the range, one row each. "Cashier Date" filters on the
    ''' cashier date, any other choice on the invoice date.
    ''' </summary>
    Public Function Fi_Payment_Card_Discount_Trans_Report(ByVal X_From As String, ByVal X_To As String, ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, ByVal X_Report_Type As String, ByVal X_Loc_Code_String As String) As DataSet
        Dim X_Values As New List(Of Object) From {CDate(X_From), CDate(X_To)}
        ' Only two column names can reach the SQL text. Example: "Cashier Date" selects
        ' CashierIn_date; anything else, such as "Settled Date", selects Invoice_Date.
        Dim X_Date_Column As String = IIf(X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date", "CashierIn_date", "Invoice_Date")
        X_Str = "select loc_code as [Location]"
        X_Str &= ",Invoice_No as [InvoiceNo]"
        X_Str &= ",Invoice_Date as [InvoiceDateTime]"
        X_Str &= ",CashierIn_date as [CashierDateTime]"
        X_Str &= ",CashierIN_Process_ID as [Cashier_PID]"
        X_Str &= ",Cashier_Name as [CashierName]"
        X_Str &= ",Card_Name as [CardName]"
        X_Str &= ",Disc_Per as [Disc %]"
        X_Str &= ",Disc_Amt as [DiscAmount]"
        X_Str &= ",Disc_Remark as [Remark]"
        X_Str &= ",Station_Name as [StationName]"
        X_Str &= " from Fi_Payment_Card_Discount_Trans"
        X_Str &= " where " & X_Date_Column & " >=@P1 and " & X_Date_Column & " <=@P2"
        If X_Loc_Code_String.Trim <> "" Then X_Str &= " and loc_code in (" & M_Proc_SQL_IN_Parameters(X_Loc_Code_String, X_Values) & ")"
        X_Str &= " order by " & X_Date_Column & ",Invoice_No"
        ' Errors go to the shared X_Error field, because this method has no result parameter of
        ' its own.
        Return GetDataSet_With_Parameters(X_Str, X_Error, X_Values)
    End Function

    ''' <summary>
    ''' The back-office invoices made from POS invoices in the range, with the POS invoice each came
    ''' from.
    ''' </summary>
    Public Function Report_GeneratedBackOfficeInvoice(ByVal X_From As String, ByVal X_To As String, ByRef X_Result_Str As String) As DataSet
        ' No location filter here; rows come back ordered by generation time, then by POS invoice
        ' number.
        Dim X_Values As New List(Of Object) From {CDate(X_From), CDate(X_To)}
        X_Str = "select LOC_CODE as [Location]"
        X_Str &= ",POS_REF_NO as [POS InvoiceNo]"
        X_Str &= ",IXBEVO_REF_NO as [BackOffice InvoiceNo]"
        X_Str &= ",C_DATE as [Generated DateTime]"
        X_Str &= " from FI_REST_POS_SALE_LINK_IXBEVO_SALE"
        X_Str &= " where C_DATE >=@P1 and C_DATE <=@P2"
        X_Str &= " order by C_DATE,POS_REF_NO"
        Return GetDataSet_With_Parameters(X_Str, X_Result_Str, X_Values)
    End Function

End Class
