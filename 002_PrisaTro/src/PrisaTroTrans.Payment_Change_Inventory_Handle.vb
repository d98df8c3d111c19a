' Handles three maintenance jobs: it replaces the settlement rows of one invoice with a new
' payment split, adds location and GUID columns to a table, and saves links between restaurant
' items and inventory locations. The two Save functions share one pattern. Each opens the class's
' shared OleDb or SqlClient connection (chosen by M_MS_Access_Database) and begins a transaction,
' then runs every query and statement inside a Try. On an exception it rolls back and returns
' False with the error text; otherwise it commits and returns True with a success message. The
' GUID setup routine runs its statements one by one without a transaction. A separate shared
' helper opens its own connection to the report-entry server to run a query.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization
Imports Newtonsoft.Json.Linq

Partial Public Class PrisaTroTrans
    ''' <summary>
    ''' ZERO and TWO serve as default rounding digits and as the zero used in comparisons; TWO is
    ''' replaced by the company's Rate_Decimal before any rounding happens.
    ''' </summary>
    Private Const ZERO As Integer = 0
    Private Const TWO As Integer = 2

    ''' <summary>
    ''' Replaces every settlement row of one invoice at one location with the payment lines in pXML,
    ''' keeping the invoice's paid total unchanged; X_Return_String receives the error text or a
    ''' success message.
    ''' </summary>
    Public Function M_Proc_Save_FI_Payment_CHANGE_AGAINST_INVOICE_ID(ByVal X_Loc_code As String, ByVal X_Invoice_ID As Long, pXML As String, ByRef X_Return_String As String) As Boolean

        Dim X_DataSet_Of_XML_Data As New DataSet()
        Dim X_DataSet_Sales_Master As New DataSet()
        Dim X_DataSet_Sales_Details As New DataSet()


        Dim X_SQLStr As String = ""
        Dim X_ErrPos As String = ""
        Dim X_Invoice_Date As Date = Nothing

        Dim X_Payment_ID As Integer
        Dim X_Sub_Total As Double = 0
        Dim X_Discount_Amt As Double = 0
        Dim X_Grand_Total As Double = 0
        Dim X_CurrentDateTime As Date = M_Proc_Get_Server_Date_Time()
        Dim X_Total_VAT As Double = 0
        Dim X_Total_GST As Double = 0
        Dim X_VAT_GST_Decimal As Short = TWO
        Dim X_VAT_GST_ItmValue As Double = ZERO
        ' These F-suffixed values are read from the first existing settlement row and written
        ' unchanged into every replacement row, so the new lines keep the original payment date,
        ' cashier log, conversion rate and entry date.
        Dim X_Payment_DateF As String
        Dim X_Cashier_log_IDF As Long
        Dim X_Currency_ConversionF As Decimal
        Dim X_Entry_DateF As String
        Dim X_Record_ID_FI_Cashier_IN_OUT_LogF As Long
        ' Sum of BC_AmountPaid before the change; the new lines must add up to exactly this
        ' amount.
        Dim X_Old_AmountPaid As Double = ZERO


        ' A blank XML string returns False before any connection is opened, so there is no
        ' transaction to roll back.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        ' Only the first table of the converted XML is read; each of its rows is one new payment
        ' line and must carry Payment_Code and BC_AmountPaid columns.
        X_DataSet_Of_XML_Data = M_Proc_XML_TO_DataSet(pXML)

        ' The class-level connection, command and transaction fields are opened here and stay open
        ' until the Commit or Rollback at the end, so every query in between runs on this one
        ' connection.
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

            ' Rate_Decimal sets how many decimals the new line amounts are rounded to; a missing
            ' company row aborts the change.
            X_SQLStr = "Select Rate_Decimal from FI_Company_MASTER"
            X_DataSet_Sales_Details = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)
            If X_ErrPos.Trim <> "" Then
                Throw New System.Exception(X_ErrPos)
            End If
            If X_DataSet_Sales_Details.Tables(0).Rows.Count = 0 Then
                Throw New System.Exception("Sorry Record Not found at Company_MASTER")
            End If
            ' The trimmed text is converted implicitly to Short, for example "3" gives three
            ' decimal places.
            X_VAT_GST_Decimal = X_DataSet_Sales_Details.Tables(0).Rows(0).Item(0).ToString.Trim()

            ' SUM always yields one row; when the invoice has no settled payments its value is
            ' DBNull, and assigning that to a Double throws, which the Catch turns into a False
            ' return.
            X_SQLStr = "select sum(BC_AmountPaid) from FI_payment_SETTLED where invoice_Id =" & X_Invoice_ID & " and loc_code ='" & Replace(X_Loc_code.Trim, "'", "''") & "'"
            X_DataSet_Sales_Details = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)
            If X_ErrPos.Trim <> "" Then
                Throw New System.Exception(X_ErrPos)
            End If

            If X_DataSet_Sales_Details.Tables(0).Rows.Count = 0 Then
                Throw New System.Exception("Record not found....!")
            End If

            X_Old_AmountPaid = X_DataSet_Sales_Details.Tables(0).Rows(0).Item(0)

            Dim xRes As Long
            ' The old settlement rows are copied to history before the delete below; a zero result
            ' from the history call is treated as failure. The condition passed covers only
            ' Invoice_ID.
            xRes = Insert_InTo_History_Header_NEW("FI_payment_SETTLED", "MODIFY", " Invoice_ID=" & X_Invoice_ID, X_ErrPos, 0)
            If xRes = 0 Then
                Throw New System.Exception("Error at insert into history table")
            End If

            ' The full rows are read only to capture the header values, which are taken from the
            ' first row returned.
            X_SQLStr = "select * from FI_payment_SETTLED where invoice_id=" & X_Invoice_ID & " and loc_code ='" & Replace(X_Loc_code.Trim, "'", "''") & "'"
            X_DataSet_Sales_Details = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)
            If X_ErrPos.Trim <> "" Then
                Throw New System.Exception(X_ErrPos)
            End If

            If X_DataSet_Sales_Details.Tables(0).Rows.Count = 0 Then
                Throw New System.Exception("Sorry record not found..!")
            End If

            ' For SQL Server the dates are formatted as ISO 8601 with a T separator and
            ' milliseconds under the invariant culture, a form SQL Server reads the same whatever
            ' its language or date-format settings; for Access the stored value is passed on as
            ' text.
            X_Payment_DateF = If(M_MS_Access_Database, CStr(X_DataSet_Sales_Details.Tables(0).Rows(0).Item("Payment_Date")), CDate(X_DataSet_Sales_Details.Tables(0).Rows(0).Item("Payment_Date")).ToString("yyyy-MM-dd'T'HH:mm:ss.fff", CultureInfo.InvariantCulture))
            X_Cashier_log_IDF = X_DataSet_Sales_Details.Tables(0).Rows(0).Item("Cashier_log_ID")
            X_Currency_ConversionF = X_DataSet_Sales_Details.Tables(0).Rows(0).Item("Currency_Conversion")
            X_Entry_DateF = If(M_MS_Access_Database, CStr(X_DataSet_Sales_Details.Tables(0).Rows(0).Item("Entry_Date")), CDate(X_DataSet_Sales_Details.Tables(0).Rows(0).Item("Entry_Date")).ToString("yyyy-MM-dd'T'HH:mm:ss.fff", CultureInfo.InvariantCulture))
            X_Record_ID_FI_Cashier_IN_OUT_LogF = X_DataSet_Sales_Details.Tables(0).Rows(0).Item("Record_ID_FI_Cashier_IN_OUT_Log")

            ' All existing lines for the invoice are removed and rebuilt from the XML; because
            ' this runs inside the transaction, it is undone if any later step fails.
            X_SQLStr = "DELETE from FI_payment_SETTLED where invoice_id=" & X_Invoice_ID & " and loc_code ='" & Replace(X_Loc_code.Trim, "'", "''") & "'"
            ExecuteSQL_Current_Session_NEW(X_SQLStr, X_ErrPos)
            If X_ErrPos.Trim <> "" Then
                ' Err.Raise throws as well, so this failure also reaches the Catch and rolls back.
                Err.Raise(999, 999, X_ErrPos)
            End If

            ' Each pass reserves the next payment number from FI_PAYMENT_LAST_NO: with LAST_NO at
            ' 41, three lines get 42, 43 and 44 and the counter ends at 44. With no counter row
            ' the numbering starts at 1.
            For I As Short = 0 To X_DataSet_Of_XML_Data.Tables(0).Rows.Count - 1
                X_SQLStr = "Select LAST_NO from FI_PAYMENT_LAST_NO"

                X_DataSet_Sales_Details = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)
                If X_ErrPos.Trim <> "" Then
                    Throw New System.Exception(X_ErrPos)
                End If

                If X_DataSet_Sales_Details.Tables(0).Rows.Count > 0 Then
                    X_Payment_ID = Val(X_DataSet_Sales_Details.Tables(0).Rows(0).Item(0).ToString.Trim()) + 1
                Else
                    X_Payment_ID = 1
                End If

                X_SQLStr = "insert into fi_payment_SETTLED("
                X_SQLStr = X_SQLStr & " LOC_CODE"
                X_SQLStr = X_SQLStr & ",Payment_ID"
                X_SQLStr = X_SQLStr & ",Payment_Date"
                X_SQLStr = X_SQLStr & ",Cashier_log_ID"
                X_SQLStr = X_SQLStr & ",Invoice_ID"
                X_SQLStr = X_SQLStr & ",Payment_Code"
                X_SQLStr = X_SQLStr & ",FC_Amount_Tendered"
                X_SQLStr = X_SQLStr & ",Currency_Conversion"
                X_SQLStr = X_SQLStr & ",BC_Amount_Tendered"
                X_SQLStr = X_SQLStr & ",BC_AmountPaid"
                X_SQLStr = X_SQLStr & ",Entry_Date"
                X_SQLStr = X_SQLStr & ",Record_ID_FI_Cashier_IN_OUT_Log"

                X_SQLStr = X_SQLStr & ") values("

                X_SQLStr = X_SQLStr & "'" & Replace(X_Loc_code, "'", "''") & "'"
                X_SQLStr = X_SQLStr & "," & X_Payment_ID
                X_SQLStr = X_SQLStr & ",'" & X_Payment_DateF & "'"
                X_SQLStr = X_SQLStr & "," & X_Cashier_log_IDF
                X_SQLStr = X_SQLStr & "," & X_Invoice_ID

                ' Payment_Code also passes through the numeric formatter, so it must be
                ' convertible to a number, or the conversion throws and the change is rolled back.
                X_SQLStr = X_SQLStr & "," & M_Proc_SQL_Numeric_Literal(X_DataSet_Of_XML_Data.Tables(0).Rows(I).Item("Payment_Code"))
                ' The XML amount fills FC_Amount_Tendered, BC_Amount_Tendered and BC_AmountPaid
                ' alike, while Currency_Conversion comes from the old row.
                X_SQLStr = X_SQLStr & "," & M_Proc_SQL_Numeric_Literal(X_DataSet_Of_XML_Data.Tables(0).Rows(I).Item("BC_AmountPaid"))

                X_SQLStr = X_SQLStr & "," & M_Proc_SQL_Numeric_Literal(X_Currency_ConversionF)

                X_SQLStr = X_SQLStr & "," & M_Proc_SQL_Numeric_Literal(X_DataSet_Of_XML_Data.Tables(0).Rows(I).Item("BC_AmountPaid"))
                X_SQLStr = X_SQLStr & "," & M_Proc_SQL_Numeric_Literal(X_DataSet_Of_XML_Data.Tables(0).Rows(I).Item("BC_AmountPaid"))

                X_SQLStr = X_SQLStr & ",'" & X_Entry_DateF & "'"
                X_SQLStr = X_SQLStr & "," & X_Record_ID_FI_Cashier_IN_OUT_LogF

                X_SQLStr = X_SQLStr & ")"

                ExecuteSQL_Current_Session_NEW(X_SQLStr, X_ErrPos)
                If X_ErrPos.Trim <> "" Then
                    Throw New System.Exception(X_ErrPos)
                End If

                ' Writing the counter back before the next pass reads it is what gives each line a
                ' distinct Payment_ID.
                X_SQLStr = "update FI_PAYMENT_LAST_NO set LAST_NO=" & X_Payment_ID
                ExecuteSQL_Current_Session_NEW(X_SQLStr, X_ErrPos)
                If X_ErrPos.Trim <> "" Then
                    Throw New System.Exception(X_ErrPos)
                End If


                ' Each amount is rounded to Rate_Decimal places before being added, and the
                ' running total is rounded again; with 2 decimals, lines of 40.25 and 59.75 give
                ' 100.00.
                X_Sub_Total = Math.Round(X_Sub_Total + Math.Round(Convert.ToDouble(X_DataSet_Of_XML_Data.Tables(0).Rows(I).Item("BC_AmountPaid"), CultureInfo.InvariantCulture), X_VAT_GST_Decimal), X_VAT_GST_Decimal)

            Next

            ' A split that does not add up to the old total aborts everything: with an old total
            ' of 100.00, lines of 40.25 and 59.70 sum to 99.95 and the whole change is rolled
            ' back. Only the division of the amount can change, not the amount itself.
            If X_Sub_Total <> X_Old_AmountPaid Then
                Throw New System.Exception(X_ErrPos)
            End If

            ' Leaves LAST_NO at the last payment ID handed out in the loop.
            X_SQLStr = "update FI_PAYMENT_LAST_NO set LAST_NO=" & X_Payment_ID
            ExecuteSQL_Current_Session_NEW(X_SQLStr, X_ErrPos)
            If X_ErrPos.Trim <> "" Then
                Throw New System.Exception(X_ErrPos)
            End If

        Catch ex As Exception
            ' On any failure the datasets are released, the transaction is rolled back and the
            ' shared connection is closed before the exception message is handed back.
            X_DataSet_Of_XML_Data.Dispose()
            X_DataSet_Sales_Master.Dispose()
            X_DataSet_Sales_Details.Dispose()

            If M_MS_Access_Database Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlBeginTrans.Rollback()
                X_DataSet_Sales_Details.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If

            X_Return_String = ex.Message
            Return False
        End Try

        X_DataSet_Of_XML_Data.Dispose()
        X_DataSet_Sales_Master.Dispose()
        X_DataSet_Sales_Details.Dispose()

        ' Reached only when the Try finished without an exception, since the Catch returns; the
        ' commit makes the delete, the inserts and the counter updates permanent together.
        If M_MS_Access_Database Then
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

        X_Return_String = "Successfully Change Payment............!"
        Return True

    End Function

    ''' <summary>
    ''' Converts a value to Decimal and back to text under the invariant culture, so the SQL literal
    ''' always uses a period as decimal separator and no group separators: "1,234.50" becomes
    ''' 1234.50. A value that cannot be converted throws.
    ''' </summary>
    Private Function M_Proc_SQL_Numeric_Literal(X_Value As Object) As String
        Return Convert.ToDecimal(X_Value, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Prepares a table for rows that are unique per location: it adds and fills loc_code, makes
    ''' sure unique_guid exists and is filled, indexes the pair, then adds Exported_Date and
    ''' Tras_Y_N. The outcome of the ExecuteSQL calls is not inspected, so when one statement fails,
    ''' for example because the column already exists, the following steps still run.
    ''' </summary>
    Public Sub M_Proc_Create_unique_guid_For_Table(X_Table_Name As String)
        Dim xSqlStr As String = ""
        Dim X_ErrorPos As String = ""
        Dim X_DataSet As New DataSet
        Dim X_Loc_Code As String = ""

        ' The first row's loc_code from the company master becomes the default location; with no
        ' row or a query error it stays empty and no backfill is done.
        xSqlStr = "select loc_code from fi_company_master"
        X_DataSet = GetDataSet(xSqlStr, X_ErrorPos, "")
        If X_ErrorPos.Trim = "" Then

            If X_DataSet.Tables(0).Rows.Count > 0 Then
                X_Loc_Code = X_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim
            End If
        End If

        xSqlStr = "alter table " & X_Table_Name & "  add loc_code varchar(100)"
        ExecuteSQL(xSqlStr, X_ErrorPos)

        If Trim(X_Loc_Code) <> "" Then
            ' Fills only rows whose loc_code is NULL or empty, so rows already holding a location
            ' keep it.
            xSqlStr = "update " & X_Table_Name & "  set loc_code='" & X_Loc_Code & "' where loc_code is null or loc_code='' "
            ExecuteSQL(xSqlStr, X_ErrorPos)
        End If

        ' Selecting the column doubles as an existence check: an error means unique_guid is
        ' missing and the helper creates and fills it; otherwise the helper runs only if at least
        ' one row still has a NULL unique_guid.
        xSqlStr = "select unique_guid from " & X_Table_Name
        X_DataSet = GetDataSet_Without_Show_ErrorMessage(xSqlStr, X_ErrorPos, "")
        If X_ErrorPos.Trim = "" Then
            X_DataSet.Dispose()
            xSqlStr = "select top 1 unique_guid from " & X_Table_Name & " where unique_guid is null "
            X_DataSet = GetDataSet_Without_Show_ErrorMessage(xSqlStr, X_ErrorPos, "")
            If X_DataSet.Tables(0).Rows.Count > 0 Then
                M_Proc_Create_unique_guid_For_Table_SUB_PROC01(X_Table_Name)
            End If

            X_DataSet.Dispose()
        Else
            M_Proc_Create_unique_guid_For_Table_SUB_PROC01(X_Table_Name)
        End If


        ' The unique index covers the pair (LOC_CODE, unique_guid), so both columns are filled
        ' before it is created; its name is UNX_ followed by the table name.
        xSqlStr = "create unique index UNX_" & X_Table_Name & " ON " & X_Table_Name & "(LOC_CODE,unique_guid) "
        ExecuteSQL(xSqlStr, X_ErrorPos)


        xSqlStr = "alter table " & X_Table_Name & "  add Exported_Date datetime"
        ExecuteSQL(xSqlStr, X_ErrorPos)


        xSqlStr = "alter table " & X_Table_Name & "  add Tras_Y_N varchar(3)"
        ExecuteSQL(xSqlStr, X_ErrorPos)
    End Sub

    ''' <summary>
    ''' Uses a temporary identity column to address each row one by one: the identity numbers the
    ''' existing rows, each row with a NULL unique_guid gets its own GUID through that number, and
    ''' the temporary column is dropped afterwards.
    ''' </summary>
    Private Sub M_Proc_Create_unique_guid_For_Table_SUB_PROC01(X_Table_Name As String)
        Dim xSqlStr As String = ""
        Dim X_ErrorPos As String = ""
        Dim X_DataSet As New DataSet

        Dim X_IDENTITY As Integer

        xSqlStr = "alter table " & X_Table_Name & " add temp_Identity int  Identity(1, 1)"
        ExecuteSQL(xSqlStr, X_ErrorPos)
        xSqlStr = "alter table " & X_Table_Name & " add unique_guid varchar(100)"
        ExecuteSQL(xSqlStr, X_ErrorPos)

        ' GUIDs are written only when M_Company_Data.MCB is "CLIENT"; otherwise the unique_guid
        ' column is added but left NULL, and the temporary column is still dropped.
        If M_Company_Data.MCB = "CLIENT" Then
            xSqlStr = "select temp_Identity from " & X_Table_Name & " where unique_guid is null "
            X_DataSet = GetDataSet(xSqlStr, X_ErrorPos, "")
            If X_DataSet.Tables(0).Rows.Count > 0 Then
                For I As Integer = 0 To X_DataSet.Tables(0).Rows.Count - 1

                    ' X_IDENTITY is an Integer, matching the int temp_Identity column.
                    X_IDENTITY = X_DataSet.Tables(0).Rows(I).Item("temp_Identity")

                    ' The "N" format gives 32 hex digits without hyphens, well within the
                    ' varchar(100) column.
                    xSqlStr = "update " & X_Table_Name & " set unique_guid='" & Guid.NewGuid().ToString("N") & "' where temp_Identity =" & X_IDENTITY
                    ExecuteSQL(xSqlStr, X_ErrorPos)

                Next
            End If
            X_DataSet.Dispose()
        End If
        xSqlStr = "alter table " & X_Table_Name & " drop column temp_Identity "
        ExecuteSQL(xSqlStr, X_ErrorPos)
    End Sub


    ''' <summary>
    ''' Links restaurant location, department and item entries from a JSON array to inventory
    ''' locations. Every entry is validated before any row is written, so one bad entry rejects the
    ''' whole batch. A Ixbevo_Loc_code of "00000" skips validation, and its existing link is deleted
    ''' without a replacement.
    ''' </summary>
    Public Function M_Proc_Save_FI_Location_Department_Inventory_Handle(ByVal pjson As String, X_ComputerName As String, X_Computer_IP As String, X_MAC_ADDRESS As String, X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean

        Dim X_DataSet_Of_Json_Data As New DataSet()
        Dim X_DataSet_Sales_Master As New DataSet()
        Dim X_DataSet_Sales_Details As New DataSet()

        Dim X_SQLStr As String = ""
        Dim X_ErrPos As String = ""

        Dim X_CurrentDateTime As Date = M_Proc_Get_Server_Date_Time()
        Dim xLoc_Code As String = ""
        Dim xfoodItemCode As String = ""
        Dim xStkItemCode As String = ""

        If pjson.Trim = "" Then
            X_Return_String = "Please pass json String data ...........!"
            Return False
        End If
        Dim X_Company_Tag As String = M_Proc_Get_Company_Tag()

        ' Same shared-connection and transaction setup as the payment change; nothing is committed
        ' until both loops finish.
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

            Dim _obj_model As FI_Location_Department_Inventory_Handle_model
            Dim _Rest_Loc_Code As String

            Dim _List_obj_model As JArray

            Dim _FI_Location_Department_Inventory_Handle_model_ As FI_Location_Department_Inventory_Handle_model() = Newtonsoft.Json.JsonConvert.DeserializeObject(Of FI_Location_Department_Inventory_Handle_model())(pjson)

            ' The first pass only reads. An entry must name an existing restaurant location,
            ' department, inventory location and item, and the item must be set up at that
            ' restaurant location. Every stock item linked to the item must also exist at the
            ' inventory location.
            For Each _obj_model In _FI_Location_Department_Inventory_Handle_model_

                If _obj_model.Ixbevo_Loc_code <> "00000" Then

                    ' In Visual Basic a Nothing string compares equal to "", so a missing and an
                    ' empty Rest_Loc_code are both rejected here.
                    If (IsDBNull(_obj_model.Rest_Loc_code) Or _obj_model.Rest_Loc_code = "") Then
                        Throw New System.Exception("Sorry Restaurant location is blank......!")
                    End If

                    X_SQLStr = "select loc_code from FI_LOC_MASTER where loc_code ='" & Replace(_obj_model.Rest_Loc_code, "'", "''") & "'"
                    X_DataSet_Sales_Details = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)


                    If X_ErrPos.Trim <> "" Then
                        Throw New System.Exception(X_ErrPos)
                    End If

                    If X_DataSet_Sales_Details.Tables(0).Rows.Count = 0 Then
                        Throw New System.Exception("Restaurant location not found....!")
                    End If


                    ' A zero department code counts as blank.
                    If (IsDBNull(_obj_model.Food_Dept_Code) Or _obj_model.Food_Dept_Code = ZERO) Then
                        Throw New System.Exception("Sorry Restaurant dept code is blank......!")
                    End If

                    X_SQLStr = "select Food_Dept_Code from fi_food_dept where Food_Dept_Code =" & _obj_model.Food_Dept_Code
                    X_DataSet_Sales_Details = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)


                    If X_ErrPos.Trim <> "" Then
                        Throw New System.Exception(X_ErrPos)
                    End If

                    If X_DataSet_Sales_Details.Tables(0).Rows.Count = 0 Then
                        Throw New System.Exception("Restaurant Department not found....!")
                    End If

                    If (IsDBNull(_obj_model.Ixbevo_Loc_code) Or _obj_model.Ixbevo_Loc_code = "") Then
                        Throw New System.Exception("Sorry Inventory Code is blank......!")
                    End If

                    X_SQLStr = "select loc_code from loc_master where loc_code ='" & Replace(_obj_model.Ixbevo_Loc_code, "'", "''") & "'"
                    X_DataSet_Sales_Details = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)

                    If X_ErrPos.Trim <> "" Then
                        Throw New System.Exception(X_ErrPos)
                    End If

                    If X_DataSet_Sales_Details.Tables(0).Rows.Count = 0 Then
                        Throw New System.Exception("Inventory Locatioin Code : " & _obj_model.Ixbevo_Loc_code & "  not found....!")
                    End If

                    ' Item IDs of zero or below count as blank.
                    If (IsDBNull(_obj_model.itemid) Or _obj_model.itemid <= 0) Then
                        Throw New System.Exception("Sorry item cd is blank......!")
                    End If
                    xfoodItemCode = ""

                    X_SQLStr = "select item_cd from fi_itmmast  where Itemid =" & _obj_model.itemid
                    X_DataSet_Sales_Details = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)

                    If X_ErrPos.Trim <> "" Then
                        Throw New System.Exception(X_ErrPos)
                    End If

                    If X_DataSet_Sales_Details.Tables(0).Rows.Count = 0 Then
                        Throw New System.Exception("item ID " & _obj_model.itemid & " not found....!")
                    End If

                    ' The item's item_cd, not its numeric ID, keys the location and link lookups
                    ' that follow.
                    xfoodItemCode = X_DataSet_Sales_Details.Tables(0).Rows(0).Item(0).ToString


                    X_SQLStr = "select item_cd from FI_Itmmast_location where item_cd='" & xfoodItemCode & "' and loc_code='" & Replace(_obj_model.Rest_Loc_code, "'", "''") & "'"
                    X_DataSet_Sales_Details = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)

                    If X_ErrPos.Trim <> "" Then
                        Throw New System.Exception(X_ErrPos)
                    End If

                    If X_DataSet_Sales_Details.Tables(0).Rows.Count = 0 Then
                        Throw New System.Exception("Restaurant item ID " & _obj_model.itemid & " and loccode " & _obj_model.Ixbevo_Loc_code & "  not found....!")
                    End If


                    ' An item with no linked stock items passes; otherwise every linked
                    ' IXBEVO_ITEM_CD is checked in turn, and the first one missing at the
                    ' inventory location rejects the batch.
                    X_SQLStr = "select item_cd,IXBEVO_ITEM_CD from FI_ITMMAST_LINK_IXBEVO_ITMMAST where item_cd='" & xfoodItemCode & "'"

                    X_DataSet_Sales_Details = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)

                    If X_ErrPos.Trim <> "" Then
                        Throw New System.Exception(X_ErrPos)
                    End If

                    If X_DataSet_Sales_Details.Tables(0).Rows.Count > 0 Then

                        For iRawMat As Short = 0 To X_DataSet_Sales_Details.Tables(0).Rows.Count - 1
                            xStkItemCode = X_DataSet_Sales_Details.Tables(0).Rows(iRawMat).Item("IXBEVO_ITEM_CD").ToString

                            X_SQLStr = "select item_cd from tbl_stkitems where item_cd='" & xStkItemCode & "' and loc_code='" & Replace(_obj_model.Ixbevo_Loc_code, "'", "''") & "'"

                            X_DataSet_Sales_Master = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)

                            If X_DataSet_Sales_Master.Tables(0).Rows.Count = 0 Then
                                Throw New System.Exception("in Raw material for item ID " & _obj_model.itemid & " and inventory Code : " & xfoodItemCode & " and loccode " & _obj_model.Ixbevo_Loc_code & "  not found....!")
                            End If

                        Next


                    End If


                End If

            Next

            If M_MS_Sql_Database Then
                X_SQLStr = "select getdate()"
                X_DataSet_Sales_Details = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLStr, X_ErrPos, True)
            End If

            ' The second pass writes. Each entry first deletes the existing link for its
            ' restaurant location, department and item, so a triple listed twice ends with the
            ' later entry's inventory location.
            For Each _obj_model In _FI_Location_Department_Inventory_Handle_model_
                X_SQLStr = "delete from FI_Location_Department_Inventory_Handle where Rest_Loc_code='" & Replace(_obj_model.Rest_Loc_code, "'", "''") & "' and Food_Dept_Code =" & _obj_model.Food_Dept_Code.ToString.Trim & " and itemId=" & _obj_model.itemid
                ExecuteSQL_Current_Session_NEW(X_SQLStr, X_ErrPos)
                If X_ErrPos.Trim <> "" Then
                    Throw New System.Exception(X_ErrPos)
                End If

                If _obj_model.Ixbevo_Loc_code <> "00000" Then
                    X_SQLStr = "insert into FI_Location_Department_Inventory_Handle ("
                    X_SQLStr = X_SQLStr & " Rest_Loc_code"
                    X_SQLStr = X_SQLStr & ",Food_Dept_Code"
                    X_SQLStr = X_SQLStr & ",itemid"
                    X_SQLStr = X_SQLStr & ",Ixbevo_Loc_code"

                    X_SQLStr = X_SQLStr & ") values("

                    X_SQLStr = X_SQLStr & "'" & Replace(_obj_model.Rest_Loc_code, "'", "''") & "'"
                    X_SQLStr = X_SQLStr & "," & _obj_model.Food_Dept_Code
                    X_SQLStr = X_SQLStr & "," & _obj_model.itemid
                    X_SQLStr = X_SQLStr & ",'" & Replace(_obj_model.Ixbevo_Loc_code, "'", "''") & "'"

                    X_SQLStr = X_SQLStr & ")"

                    ExecuteSQL_Current_Session_NEW(X_SQLStr, X_ErrPos)
                    If X_ErrPos.Trim <> "" Then
                        Throw New System.Exception(X_ErrPos)
                    End If
                End If
            Next
        Catch ex As Exception
            ' The SQL Server branch appends the last SQL statement built to the error message; the
            ' Access branch returns the message alone.
            If M_MS_Access_Database Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                X_DataSet_Of_Json_Data.Dispose()

                X_Return_String = ex.Message
            Else
                mSqlBeginTrans.Rollback()
                X_DataSet_Of_Json_Data.Dispose()
                X_DataSet_Sales_Details.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()

                X_Return_String = ex.Message & X_SQLStr
            End If
            Return False
        End Try

        ' Commit is reached only after both loops succeed, so all deletions and insertions of the
        ' batch land together.
        If M_MS_Access_Database Then
            mOleDBTransaction.Commit()
            X_DataSet_Of_Json_Data.Dispose()
            X_DataSet_Sales_Master.Dispose()
            X_DataSet_Sales_Details.Dispose()

            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            X_DataSet_Of_Json_Data.Dispose()
            X_DataSet_Sales_Master.Dispose()
            X_DataSet_Sales_Details.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If

        X_Return_String = "Successfully define ............!"
        Return True

    End Function

    ''' <summary>
    ''' Opens a separate connection to the report-entry server from the M_Report_Entry_* settings
    ''' and runs X_Str with a 600-second timeout; the class's shared connection and transaction are
    ''' not used.
    ''' </summary>
    Private Shared Function get_dataset_from_Evvotia(X_Str As String) As DataSet
        Dim xDataset As New DataSet("DS")
        Dim strSqlCnn As New SqlConnectionStringBuilder
        strSqlCnn.ConnectionString = "Data Source=" & M_Report_Entry_Server_Name & ";Initial Catalog=evvotia_Report_DB_Entry"
        ' Adding the user ID and password through the builder lets it quote values containing
        ' characters such as semicolons.
        strSqlCnn.Add("User ID", M_Report_Entry_DB_User)
        strSqlCnn.Add("Password", M_Report_Entry_DB_Password)
        Dim Cnn_WHR As New SqlConnection
        Cnn_WHR.ConnectionString = strSqlCnn.ConnectionString
        Cnn_WHR.Open()
        Dim objDataAdapterOleDb As New OleDbDataAdapter
        Dim objDataAdapterSQL As New SqlDataAdapter
        Dim objSQLCommand As New SqlCommand
        objSQLCommand.Connection = Cnn_WHR
        objSQLCommand.CommandText = X_Str
        objDataAdapterSQL.SelectCommand = objSQLCommand
        objDataAdapterSQL.SelectCommand.CommandTimeout = 600
        If IsNothing(objDataAdapterOleDb) Then
        Else
            Try
                objDataAdapterSQL.Fill(xDataset)
            Catch ex As Exception
                ' On a query failure the error is shown in a modal dialog and Nothing is returned,
                ' so callers must check for Nothing before reading tables.
                Dim X As MsgBoxThinkSoft
                X = New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
                X.ShowDialog()
                X.Dispose()

                objDataAdapterOleDb.Dispose()
                objDataAdapterSQL.Dispose()
                objSQLCommand.Dispose()
                Cnn_WHR.Close()
                Return Nothing
            Finally

            End Try
        End If
        objDataAdapterSQL.Dispose()
        Cnn_WHR.Close()
        ' Fill names the result tables Table, Table1 and so on inside the dataset named DS.
        Return xDataset
    End Function

End Class
