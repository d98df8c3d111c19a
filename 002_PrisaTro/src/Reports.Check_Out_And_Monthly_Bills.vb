' Builds report queries as SQL text, runs them and returns the results as DataSets (check-out
' logs, payments and receipts, monthly bills, driver totals), and also fills or rolls up working
' tables. Most methods build their statement in the shared X_Str field and report errors through
' X_Error, so two calls on the same instance must not overlap. Dates arrive as strings wrapped in
' # (Access syntax), and when M_MS_Sql_Database is set every # is replaced by a quote. Location
' filters arrive as a ready-made list that is spliced into an IN clause. Methods that use the
' current session open it with BeginTrans and close it with CloseTrans, returning Nothing when
' BeginTrans fails.
Partial Public Class Reports

    Public Function Check_OUT_Logs_Report(X_From As String _
                                               , X_To As String _
                                               , X_Loc_Code_String As String _
                                               , X_Called_From_LOCAL_POS As Boolean _
                                               , ByRef X_Result_Str As String _
                                          ) As DataSet
        Dim X_DS_Fill As New DataSet
        Dim X_Ds As New DataSet
        Dim X_String As String = ""
        ' The name is generated from M_User_Name, so each user gets their own SELECT INTO target.
        Dim X_Temp_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim X_String_Line As String = "============="
        ' X_Result_Str is passed by reference, so the caller receives the transaction status
        ' whether or not the method returns Nothing.
        If BeginTrans(X_Result_Str) = False Then Return Nothing
        X_Str = "select user_name as [User]"
        ' Access returns the timestamp as text formatted by format(). SQL Server returns the raw
        ' datetime value and leaves formatting to the caller.
        If M_MS_Access_Database = True Then
            X_Str += ",format(Check_OUT_DT,'dd-mmm-yyyy hh:mm') as [Check OUT DateTime]"
        Else
            X_Str += ",Check_OUT_DT as [Check OUT DateTime]"
        End If
        X_Str += ",StationName "
        X_Str += ",Computer_Name as [ComputerName]"
        X_Str += ",MAC_Address as [MACAddress]"
        ' SELECT INTO creates the table, so a table with this name must not already exist. The
        ' DROP further down removes it again.
        X_Str += " into " & X_Temp_Table
        X_Str += " from User_Check_OUT"
        ' Both bounds are inclusive. With X_From = F the clause reads >=#F#, and on SQL Server the
        ' Replace below turns it into >='F'.
        X_Str += " where Check_OUT_DT  >=#" & X_From & "#"
        X_Str += " and   Check_OUT_DT  <=#" & X_To & "#"
        ' The string goes into the SQL as it is, so it must already be a comma list carrying any
        ' quoting the column needs, such as 'L1','L2'. A blank value skips the filter. Trim is
        ' called on it directly, so it must not be Nothing here.
        If X_Loc_Code_String.Trim() <> "" Then
            X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
        End If
        If M_MS_Sql_Database = True Then
            ' Replace changes every # in the whole statement, not only the date delimiters, so a #
            ' inside a location code would also become a quote.
            X_Str = X_Str.Replace("#", "'")
        End If
        ' Order matters: create, read, then drop, all in the same session, and all before
        ' CloseTrans ends it.
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "select * from " & X_Temp_Table
        X_Ds = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        X_Str = "DROP TABLE " & X_Temp_Table
        ExecuteSQL_Current_Session(X_Str, X_Error)
        CloseTrans(X_Result_Str)
        Return X_Ds
    End Function

    ''' <summary>
    ''' Returns payment and receipt rows from FI_PAY_REC_OTHERS, either one row per entry or totals
    ''' per payment code. X_Detail_Summary = "Detail" selects the row listing, and any other value
    ''' selects the totals.
    ''' </summary>
    Public Function Payment_Receipt_Report(X_From As String _
                                        , X_To As String _
                                        , X_Loc_Code_String As String _
                                        , X_Called_From_LOCAL_POS As Boolean _
                                        , ByRef X_Payment_OR_Receipt_OR_All As String _
                                        , ByRef X_Result_Str As String _
                                        , X_Detail_Summary As String) As DataSet

        Dim X_Ds As New DataSet
        ' Nothing is turned into an empty string so that the Trim calls below cannot fail.
        If X_Loc_Code_String Is Nothing Then
            X_Loc_Code_String = ""
        End If
        If BeginTrans(X_Result_Str) = False Then Return Nothing
        If X_Detail_Summary = "Detail" Then

            X_Str = "select "
            X_Str += " Pay_to"
            ' This correlated subquery looks up the payment method name for each row; when no code
            ' matches, the column is null.
            X_Str += ",(select name from fi_payment_method_master where code=a.payment_code) [PaymentMode]"
            X_Str += ",Amount_WOVAT AS [AmtWOVAT]"
            X_Str += ",VAT_Amount"
            X_Str += ",Amount"
            X_Str += ",TRN"
            X_Str += ",Pay_notes as [PayNotes]"
            X_Str += ",server_Datetime as [PunchDateTime]"
            X_Str += ",Cashier_name as [CashierName]"
            X_Str += ",loc_code as [LocationCode]"
            X_Str += ",Station_Name as [StationName]"
            X_Str += ",Station_ID as [StationID]"
            X_Str += ",Record_id as [TransProcessID] "
            X_Str += " from FI_PAY_REC_OTHERS a"
            X_Str += " where server_Datetime >=#" & X_From & "#"
            X_Str += " and   server_Datetime <=#" & X_To & "#"
            ' The sign of Amount separates the two kinds: payments are negative, receipts
            ' positive. Any other filter value, "All" included, adds no condition. Example: -50
            ' appears under "Payment", 50 under "Receipt", and 0 only under "All".
            If X_Payment_OR_Receipt_OR_All = "Payment" Then
                X_Str += " and Amount < 0"
            ElseIf X_Payment_OR_Receipt_OR_All = "Receipt" Then
                X_Str += " and Amount > 0"
            Else

            End If
            If X_Loc_Code_String.Trim() <> "" Then
                X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str += " order by Server_DateTime"
        Else
            ' The label is a constant column chosen from the filter, so every summary row carries
            ' the same text.
            If X_Payment_OR_Receipt_OR_All = "Payment" Then
                X_Str = "select 'Payment Summary'"
            ElseIf X_Payment_OR_Receipt_OR_All = "Receipt" Then
                X_Str = "select 'Receipt Summary'"
            Else
                X_Str = "select 'Payment/Receipt Summary'"
            End If
            X_Str += " as [Selection] "
            ' top 1 keeps the name lookup to a single value for each grouped payment code.
            X_Str += ",(select top 1 name from fi_payment_method_master where code=a.payment_code) [PaymentMode]"
            X_Str += ",sum(Amount_WOVAT) as [AmountWOVAT]"
            X_Str += ",sum(VAT_Amount) as [VATAmount]"
            X_Str += ",sum(Amount) as [TotalAmount]"
            X_Str += ",Payment_code"
            X_Str += " from FI_PAY_REC_OTHERS a "
            X_Str += " where server_Datetime >=#" & X_From & "#"
            X_Str += " and   server_Datetime <=#" & X_To & "#"
            If X_Payment_OR_Receipt_OR_All = "Payment" Then
                X_Str += " and Amount < 0"
            ElseIf X_Payment_OR_Receipt_OR_All = "Receipt" Then
                X_Str += " and Amount > 0"
            Else

            End If
            If X_Loc_Code_String.Trim() <> "" Then
                X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            ' Produces one row per Payment_code, with amounts summed over the whole date range.
            X_Str += " group by Payment_code "
        End If
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        X_Ds = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        CloseTrans(X_Result_Str)
        Return X_Ds
    End Function

    ''' <summary>
    ''' Rebuilds X_Temp_Table so it holds one row per hour of ref_date, with a sale sum and a
    ''' transaction count for a single OrderType. The old table is dropped first so that SELECT INTO
    ''' can create it again; the drop's result is not checked.
    ''' </summary>
    Private Sub Sale_Hour_Summary_01(X_Temp_Table As String _
                                   , X_From As String _
                                   , X_To As String _
                                   , XORderType As Int16 _
                                   , X_Table_Name As String _
                                   , Record_ID_FI_Cashier_IN_OUT_Log As Int64 _
                                   , X_Loc_Code_String As String _
                                   )
        X_Str = "drop table " & X_Temp_Table
        ExecuteSQL_Current_Session(X_Str, X_Error)
        ' The two branches differ in more than the hour function: SQL Server sums Net_Amount,
        ' while the other branch sums Gross_Amount.
        If M_MS_Sql_Database = True Then
            X_Str = " Select DatePart(hh, ref_date) as [RecordID]"
            X_Str += ",sum(Net_Amount) as [Sale_Amt]"
            X_Str += ",count(*) as [TotalTrans]"
            X_Str += " into " & X_Temp_Table
            X_Str += " from  " & X_Table_Name
            ' A log ID of 0 means filter by date range. Any other value filters on that cashier
            ' log ID alone and ignores X_From and X_To. For fi_giishead_settled the range applies
            ' to Cashier_Settled_Date instead of ref_date.
            If Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Table_Name = "fi_giishead_settled" Then
                    X_Str += " where Cashier_Settled_Date >=#" & X_From & "#"
                    X_Str += " and   Cashier_Settled_Date <=#" & X_To & "#"
                Else
                    X_Str += " where ref_date >=#" & X_From & "#"
                    X_Str += " and   ref_date <=#" & X_To & "#"
                End If

            Else
                X_Str += " where Record_ID_FI_Cashier_IN_OUT_Log=" &
                Record_ID_FI_Cashier_IN_OUT_Log

            End If
            If X_Loc_Code_String.Trim() <> "" Then
                X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If

            ' Rows are grouped by hour, 0 to 23. Example: a ref_date at 14:35 is counted in
            ' RecordID 14.
            X_Str += " and OrderType=" & XORderType
            X_Str += " group by datepart(hh,ref_date)"
            ' This test is always true inside this branch, so the dates always end up in quotes
            ' here.
            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If
            ExecuteSQL_Current_Session(X_Str, X_Error)
        Else
            X_Str = " Select hour(ref_date) as [RecordID]"
            X_Str += ",sum(Gross_Amount) as [Sale_Amt]"
            X_Str += ",count(*) as [TotalTrans]"
            X_Str += " into " & X_Temp_Table
            X_Str += " from  " & X_Table_Name

            If Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                If X_Table_Name = "fi_giishead_settled" Then
                    X_Str += " where Cashier_Settled_Date >=#" & X_From & "#"
                    X_Str += " and   Cashier_Settled_Date <=#" & X_To & "#"
                Else
                    X_Str += " where ref_date >=#" & X_From & "#"
                    X_Str += " and   ref_date <=#" & X_To & "#"
                End If
            Else
                X_Str += " where Record_ID_FI_Cashier_IN_OUT_Log=" &
                Record_ID_FI_Cashier_IN_OUT_Log
            End If
            If X_Loc_Code_String.Trim() <> "" Then
                X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str += " and OrderType=" & XORderType
            X_Str += " group by hour(ref_date)"
            ' In this branch the test is false, so the # delimiters stay as Access expects.
            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If
            ExecuteSQL_Current_Session(X_Str, X_Error)
        End If
    End Sub

    ''' <summary>
    ''' Runs any query in its own begin/close pair and returns the rows. If BeginTrans fails it
    ''' returns Nothing. A query error goes into the local xError and is not passed back to the
    ''' caller.
    ''' </summary>
    Public Function GetDataSet_Second(ByVal x_Str As String) As DataSet

        Dim X_Result_Str = ""
        If BeginTrans(X_Result_Str) = False Then Return Nothing
        Dim xError As String = ""
        Dim X_Ds As DataSet = GetDataSet_FROM_CURRENT_SESSION(x_Str, xError, True)
        CloseTrans(X_Result_Str)
        Return X_Ds

    End Function

    ''' <summary>
    ''' Lists non-deleted monthly offer transactions whose To_Dt falls within X_Days from now, or
    ''' has already passed. Unlike the session-based reports, it calls GetDataSet directly without
    ''' BeginTrans.
    ''' </summary>
    Public Function Matured_Monthly_Bills(X_Called_From_LOCAL_POS As Boolean _
                                               , X_Days As Int16 _
                                               , ByRef X_Result_Str As String _
                               ) As DataSet
        Dim X_DS_Fill As New DataSet
        Dim X_Ds As New DataSet
        Dim X_String = ""
        Dim X_Temp_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_String_Value As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        Dim X_String_Line As String = "============="
        X_Str = "select RecordID"
        X_Str += ",To_Dt as [Expiry Date]"
        X_Str += ",Entry_Date as [EntryDateTime]"
        ' The customer's first name and mobile number come from two separate lookups in
        ' FI_Caller_Master on CustomerID.
        X_Str += ",(select FName from FI_Caller_Master  where CallerIDNumber=a.CustomerID) as [FirstName]"
        X_Str += ",(select CallerID from FI_Caller_Master  where CallerIDNumber=a.CustomerID) as [MobileNo]"
        X_Str += ",FOOD_NAME,Ref_Code,Amount as [Bill Amount],Rec_Amount as [Recd Amount]"
        X_Str += ",(Amount-Rec_Amount) as [Pend Amount],From_Dt,To_Dt "
        X_Str += " from FI_MONTHLY_OFFER_TRANS a  "
        ' Worked example with X_Days = 7. On SQL Server, a To_Dt 5 days ahead gives DateDiff 5 < 7
        ' and is listed, an expired date gives a negative value and is listed, and a date 7 days
        ' ahead is not. The Access form moves To_Dt back 7 days and compares it with now(), so it
        ' tests to the exact time instead of whole days.
        If M_MS_Sql_Database = True Then
            X_Str += " where(DateDiff(Day, getdate(), to_dt) < " & X_Days & ")"
        Else
            X_Str += " where dateadd('d'," & X_Days * -1 & ", to_dt) < now()"
        End If

        X_Str += " and  Deleted=0 "
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        Return X_Ds
    End Function

    ''' <summary>
    ''' Lists every non-deleted bill that still has money owing, in RecordID order.
    ''' </summary>
    Public Function Monthly_Pending_Bills_List(X_Called_From_LOCAL_POS As Boolean _
                               , ByRef X_Result_Str As String _
               ) As DataSet
        Dim X_DS_Fill As New DataSet
        Dim X_Ds As New DataSet
        Dim X_String = ""
        Dim X_String_Line As String = "============="
        X_Str = "select RecordID"
        X_Str += ",Entry_Date as [EntryDateTime]"
        X_Str += ",(select FName from FI_Caller_Master  where CallerIDNumber=a.CustomerID) as [FirstName]"
        X_Str += ",(select CallerID from FI_Caller_Master  where CallerIDNumber=a.CustomerID) as [MobileNo]"
        X_Str += ",FOOD_NAME"
        X_Str += ",Ref_Code"
        X_Str += ",Amount as [Bill Amount]"
        X_Str += ",Rec_Amount as [Recd Amount]"
        X_Str += ",(Amount-Rec_Amount) as [Pend Amount]"
        X_Str += ",From_Dt"
        X_Str += ",To_Dt"
        X_Str += " from FI_MONTHLY_OFFER_TRANS a "
        ' A strict comparison, so bills paid in full or overpaid are left out. Example: Amount 300
        ' and Rec_Amount 100 is listed with a pending amount of 200.
        X_Str += " where Amount > Rec_Amount "
        X_Str += " and  Deleted=0 "
        X_Str += " Order By RecordID"
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        Return X_Ds
    End Function
    ''' <summary>
    ''' Rolls totals up a group hierarchy stored in the named table. Each pass picks one unprocessed
    ''' row, adds its total_sold_qty and Total_Sold_Amount onto the row whose grp_cd equals its
    ''' For_Grp_cd, then marks it 'D'. The loop ends when no unmarked row is left, when an error
    ''' occurs, or when the same item comes back twice in a row.
    ''' </summary>
    Public Sub M_Proc_Group_Summary_Calculation_for_FI_GRP_MASTER(ByVal X_Item_Group_Mast_File_Name As String, ByRef X_Error As String)
        Dim X_Str As String

        ' Uses its own ADODB connection with a 1000-second timeout, apart from the ExecuteSQL
        ' calls used for the setup.
        Dim xCN As New ADODB.Connection
        xCN.ConnectionString = BuildSQLConnectionString()
        xCN.ConnectionTimeout = 1000


        Dim xRS1 As New ADODB.Recordset
        Dim xRS2 As New ADODB.Recordset
        Dim x_Total_Sold_QTY As Double
        Dim x_Total_Sold_Amount As Double
        Dim x_Grp_Cd = ""
        Dim xFor_Grp_Cd = ""
        Dim xitem_cd = ""
        Dim xLast_item_cd As String = Nothing

        ' Adds the marker column that drives the loop. Any error from these setup statements is
        ' cleared at the start of each pass.
        X_Str = "alter table temp_table add taken varchar(1)"
        X_Str = Replace(X_Str, "temp_table", X_Item_Group_Mast_File_Name)
        ExecuteSQL(X_Str, X_Error)

        ' Setting the column to an empty string matters: a null would not satisfy TAKEN <> 'D', so
        ' those rows would never be picked.
        X_Str = "update temp_table set taken=''"
        X_Str = Replace(X_Str, "temp_table", X_Item_Group_Mast_File_Name)
        ExecuteSQL(X_Str, X_Error)

        Try
            xCN.Open()


            Do While True


                ' Sorting by 250 minus the trimmed length picks the longest level_text first.
                ' Example: lengths 9 and 3 give keys 241 and 247, so the 9-character row is
                ' handled first. This carries longer-text rows into their targets before shorter
                ' ones are read.
                X_Str = "SELECT TOP 1 * "
                X_Str += " FROM temp_test01 "
                X_Str += " WHERE TAKEN <>'D'  "
                If M_MS_Access_Database = True Then
                    X_Str += " ORDER BY (250-LEN(TRIM(level_text)))"
                Else
                    X_Str += " ORDER BY (250-LEN(RTRIM(LTRIM(level_text))))"
                End If


                X_Error = ""
                X_Str = Replace(X_Str, "temp_test01", X_Item_Group_Mast_File_Name)
                ' The recordset is reopened as a client-side static cursor on every pass so that
                ' RecordCount gives a real count.
                If xRS1.State = ADODB.ObjectStateEnum.adStateOpen Then xRS1.Close()
                xRS1 = New ADODB.Recordset
                xRS1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                xRS1.CursorType = ADODB.CursorTypeEnum.adOpenStatic
                xRS1.LockType = ADODB.LockTypeEnum.adLockBatchOptimistic
                xRS1.Open(X_Str, xCN)

                If xRS1.RecordCount > 0 Then

                    xitem_cd = xRS1.Fields("item_cd").OriginalValue.ToString().Trim()
                    ' If the same item_cd is picked on two passes in a row, the loop stops with
                    ' this message rather than repeating forever.
                    If xLast_item_cd IsNot Nothing AndAlso xitem_cd = xLast_item_cd Then
                        X_Error = "Item code not found : " & xitem_cd
                        Exit Do
                    End If
                    xLast_item_cd = xitem_cd
                    ' The field text is converted to Double. An empty value fails that conversion
                    ' and ends up in the Catch.
                    x_Total_Sold_QTY = xRS1.Fields("total_sold_qty").OriginalValue.ToString().Trim()
                    x_Total_Sold_Amount = xRS1.Fields("Total_Sold_Amount").OriginalValue.ToString().Trim()
                    x_Grp_Cd = xRS1.Fields("grp_cd").OriginalValue.ToString().Trim()
                    xFor_Grp_Cd = xRS1.Fields("For_Grp_cd").OriginalValue.ToString().Trim()
                Else
                    Exit Do
                End If

                ' Example: a child row with 10 qty and 250 amount turns a parent holding 5/100
                ' into 15/350. If For_Grp_cd matches no grp_cd, no row changes.
                X_Str = "update  temp_test01 set "
                X_Str += " total_sold_qty = (total_sold_qty + " & x_Total_Sold_QTY & ") "
                X_Str += ",Total_Sold_Amount = Total_Sold_Amount + " & x_Total_Sold_Amount
                X_Str += " where grp_cd = '" & xFor_Grp_Cd.Trim & "'"
                X_Str = Replace(X_Str, "temp_test01", X_Item_Group_Mast_File_Name)

                ' Opening a recordset with an UPDATE statement only executes the command; it
                ' returns no rows.
                xRS2 = New ADODB.Recordset

                xRS2.Open(X_Str, xCN)


                ' Marks every row with this item_cd, so duplicate rows for one item are all marked
                ' in one pass.
                X_Str = "update  temp_test01 set taken ='D' where item_cd = '" & xitem_cd.Trim & "'"
                X_Str = Replace(X_Str, "temp_test01", X_Item_Group_Mast_File_Name)
                xRS2 = New ADODB.Recordset
                xRS2.Open(X_Str, xCN)



            Loop
        Catch ex As Exception
            ' Any exception ends the loop, and its message goes back to the caller through
            ' X_Error.
            X_Error = ex.Message
        End Try
        ' This cleanup runs after either a normal exit or an exception.
        If xRS1.State = ADODB.ObjectStateEnum.adStateOpen Then xRS1.Close()
        xRS1 = Nothing
        If xRS2.State = ADODB.ObjectStateEnum.adStateOpen Then xRS2.Close()
        xRS2 = Nothing
        xCN.Close()
    End Sub

    ''' <summary>
    ''' Lists settled invoices from fi_giishead_settled ordered by driver, or totals them per driver
    ''' when X_Summary is true. X_Type_Filter_Date chooses which date column bounds the range.
    ''' </summary>
    Public Function Driver_Summary(X_From As String _
                                        , X_To As String _
                                        , ByRef X_Type_Filter_Date As String _
                                        , ByRef X_Result_Str As String _
                                        , X_Summary As Boolean _
                                        , X_Loc_Code_String As String) As DataSet

        Dim X_DS_Fill As New DataSet
        Dim X_Ds As New DataSet
        Dim X_String = ""
        Dim X_Temp_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Driver_Temp_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "DriPro")
        Dim X_Driver_Print_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "DriPro")
        Dim X_String_Line As String = "============="
        ' A date-only upper bound is extended to the end of the day. Example: "D" becomes "D
        ' 23:59", while a value already containing "23:59" is left alone. X_To is passed ByVal, so
        ' the caller's value does not change.
        If InStr(X_To, "23:59") = 0 Then
            X_To = X_To.Trim() & " 23:59"
        End If
        ' Drops any leftover tables with the two generated names before the report runs. The
        ' results of these drops are not checked.
        X_Str = "drop table tempX"
        X_Str = X_Str.Replace("tempX", X_Driver_Temp_Table)
        ExecuteSQL(X_Str, X_Error)


        X_Str = "drop table tempX "
        X_Str = X_Str.Replace("tempX", X_Temp_Table)
        ExecuteSQL(X_Str, X_Error)
        If X_Summary = False Then

            X_Str = " select Driver_Name "
            X_Str += ",REF_NO"
            X_Str += ",REF_DATE"
            X_Str += ",(select Fname from FI_Caller_Master where CallerIDNumber = a.CustomerID ) as [Customer_Name] "
            X_Str += ",Gross_Amount"
            X_Str += ",Discount_Amount"
            X_Str += ",Net_Amount"
            X_Str += ",userName"
            X_Str += ",PAY_TYPE"
            X_Str += ",StationName"
            X_Str += ",userName"
            X_Str += ",PAX"
            X_Str += ",D_C_P_REF_NO"
            X_Str += ",D_C_P_MODE"
            X_Str += ",LOC_CODE"
            X_Str += ",Bill_Note"
            X_Str += ",Settle_DT"
            X_Str += ",Cashier_Settled_Date"
            X_Str += " from fi_giishead_settled a"
            ' Exactly one of the three strings "Cashier Date", "Settle Date" or "Invoice Date"
            ' picks the column that the range applies to.
            If X_Type_Filter_Date = "Cashier Date" Then
                X_Str += " WHERE Cashier_Settled_Date >=#" & X_From & "#"
                X_Str += " AND   Cashier_Settled_Date <=#" & X_To & "#"
            ElseIf X_Type_Filter_Date = "Settle Date" Then
                X_Str += " WHERE Settle_DT >=#" & X_From & "#"
                X_Str += " AND   Settle_DT <=#" & X_To & "#"
            ElseIf X_Type_Filter_Date = "Invoice Date" Then
                X_Str += " WHERE REF_DATE >=#" & X_From & "#"
                X_Str += " AND   REF_DATE <=#" & X_To & "#"
            End If


            If X_Loc_Code_String.Trim() <> "" Then
                X_Str += " AND a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str += " order by Driver_Name,Ref_No"
            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If
            ' On a query error, the message is shown in a modal box and the method returns
            ' Nothing, so callers must handle a Nothing result.
            X_Ds = GetDataSet(X_Str, X_Error, "", True)
            If X_Error.Trim <> "" Then
                Dim objMsgBox1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True)
                objMsgBox1.ShowDialog()
                objMsgBox1.Dispose()
                Return Nothing
            End If
        Else
            ' Summary mode returns one row per driver, with gross, discount and net amounts summed
            ' over the range and sorted by driver name.
            X_Str = " select Driver_Name "
            X_Str += ",sum(Gross_Amount) as [GrossAmount]"
            X_Str += ",sum(Discount_Amount) as [DiscountAmount]"
            X_Str += ",sum(Net_Amount) as [NetAmount]"
            X_Str += " from fi_giishead_settled a"
            If X_Type_Filter_Date = "Cashier Date" Then
                X_Str += " WHERE Cashier_Settled_Date >=#" & X_From & "#"
                X_Str += " AND   Cashier_Settled_Date <=#" & X_To & "#"
            ElseIf X_Type_Filter_Date = "Settle Date" Then
                X_Str += " WHERE Settle_DT >=#" & X_From & "#"
                X_Str += " AND   Settle_DT <=#" & X_To & "#"
            ElseIf X_Type_Filter_Date = "Invoice Date" Then
                X_Str += " WHERE REF_DATE >=#" & X_From & "#"
                X_Str += " AND   REF_DATE <=#" & X_To & "#"
            End If


            If X_Loc_Code_String.Trim() <> "" Then
                X_Str += " AND a.loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str += " group by Driver_Name "
            X_Str += " order by Driver_Name"
            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If
            X_Ds = GetDataSet(X_Str, X_Error, "", True)
            If X_Error.Trim <> "" Then
                Dim objMsgBox1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True)
                objMsgBox1.ShowDialog()
                objMsgBox1.Dispose()
                Return Nothing
            End If

        End If
        Return X_Ds
    End Function


End Class
