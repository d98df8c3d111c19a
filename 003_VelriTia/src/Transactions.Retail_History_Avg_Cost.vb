' Checks that a retail-sale document's debits and credits balance, copies source rows into
' matching "_HS" history tables with audit columns, and refreshes average costs on stock lines and
' raw-material consumption rows. SQL is built by string concatenation with single quotes doubled.
' The session helpers report failure by leaving a non-empty error string rather than throwing. The
' two average-cost methods open a transaction on class-level OleDb or SqlClient objects, chosen by
' M_MS_Access_Database, then commit or roll back and dispose those objects. The header history
' insert returns the action number it used, which is the value the detail insert takes as
' X_Action_No.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.SqlDbType
Imports Newtonsoft.Json

Partial Public Class Transactions
    ''' <summary>
    ''' Returns True only when two checks pass. First, the ACCOUNT_TRANSACTIONS debits for the
    ''' reference and transaction type must equal its credits. Second, if any ReceiptAllocation row
    ''' carries the same reference, those allocation debits must equal their credits too. On a
    ''' mismatch X_Result_String gets both totals; for example, debits 500 and credits 480 give
    ''' "Total Debit : 500", a newline, "Total Credit : 480 Not Match", and the method returns
    ''' False.
    ''' </summary>
    Public Function Multi_CheckDebitCreditAgRefNo_FOR_POS_RETAIL_SALE(ByVal P_Refno As String, ByVal X_Ttype_Cd As String, ByRef X_Result_String As String) As Boolean
        Dim mCredit As Double
        Dim mDebit As Double
        Dim mSql As String = ""
        Dim mDataset As New DataSet
        ' SUM without GROUP BY always returns one row, holding NULL when nothing matches. Its text
        ' is empty and Val turns that into 0, so a document with no debit lines counts as 0 rather
        ' than failing.
        mSql = "SELECT SUM(AMOUNT) FROM "
        mSql = mSql & " ACCOUNT_TRANSACTIONS WHERE REF_NO = '" & Trim(P_Refno).Replace("'", "''") & "'"
        mSql = mSql & " AND DEBIT_CREDIT = 'D' "
        mSql = mSql & " AND TTYPE_CD = '" & Replace(X_Ttype_Cd, "'", "''") & "'"
        mDataset = GetDataSet_FROM_CURRENT_SESSION(mSql, X_Result_String)
        ' Errors arrive through the ByRef string, not as exceptions, so each result is checked
        ' before the dataset is read.
        If X_Result_String.Trim <> "" Then
            Return False
        End If
        If mDataset.Tables(0).Rows.Count > 0 Then
            mDebit = Val(mDataset.Tables(0).Rows(0).Item(0).ToString)
        Else
            mDebit = 0
        End If
        mDataset.Dispose()
        mSql = "SELECT SUM(AMOUNT) FROM "
        mSql = mSql & " ACCOUNT_TRANSACTIONS WHERE REF_NO = '" & Trim(P_Refno).Replace("'", "''") & "'"
        mSql = mSql & " AND TTYPE_CD = '" & Replace(X_Ttype_Cd, "'", "''") & "'"
        mSql = mSql & " AND DEBIT_CREDIT = 'C' "
        mDataset = GetDataSet_FROM_CURRENT_SESSION(mSql, X_Result_String)
        If X_Result_String.Trim <> "" Then
            Return False
        End If
        If mDataset.Tables(0).Rows.Count > 0 Then
            mCredit = Val(mDataset.Tables(0).Rows(0).Item(0).ToString)
        Else
            mCredit = 0
        End If
        mDataset.Dispose()
        ' Reached only when the query errors were empty. Equal totals fall through to the
        ' allocation check; any difference stops here.
        If Val(mCredit) <> Val(mDebit) Then
            X_Result_String = "Total Debit : " & mDebit & ControlChars.NewLine & "Total Credit : " & mCredit & " Not Match"
            Return False
        End If
        ' The allocation check runs only when at least one ReceiptAllocation row exists for the
        ' reference. Documents without allocations pass once the ledger totals match.
        mSql = "SELECT TOP 1 REF_NO FROM ReceiptAllocation "
        mSql = mSql & " where ref_no ='" & Trim(P_Refno).Replace("'", "''") & "'"
        mDataset = GetDataSet_FROM_CURRENT_SESSION(mSql, X_Result_String)
        If X_Result_String.Trim <> "" Then
            Return False
        End If
        If mDataset.Tables(0).Rows.Count > 0 Then
            ' The allocation sums match on ref_no alone; the transaction type is not part of this
            ' filter.
            mSql = "select sum(amount) from ReceiptAllocation "
            mSql = mSql & " where ref_no ='" & Trim(P_Refno).Replace("'", "''") & "'"
            mSql = mSql & " and debit_credit ='D'"
            mDataset = GetDataSet_FROM_CURRENT_SESSION(mSql, X_Result_String)
            If X_Result_String.Trim <> "" Then
                Return False
            End If
            If mDataset.Tables(0).Rows.Count > 0 Then
                mDebit = Val(mDataset.Tables(0).Rows(0).Item(0).ToString)
            Else
                mDebit = 0
            End If
            mDataset.Dispose()
            mSql = "select sum(amount) from ReceiptAllocation "
            mSql = mSql & " where ref_no ='" & Trim(P_Refno).Replace("'", "''") & "'"
            mSql = mSql & " and debit_credit ='C'"
            mDataset = GetDataSet_FROM_CURRENT_SESSION(mSql, X_Result_String)
            If X_Result_String.Trim <> "" Then
                Return False
            End If
            If mDataset.Tables(0).Rows.Count > 0 Then
                mCredit = Val(mDataset.Tables(0).Rows(0).Item(0).ToString)
            Else
                mCredit = 0
            End If
            mDataset.Dispose()
            If Val(mDebit) <> Val(mCredit) Then
                X_Result_String = "Total Allocate Debit : " & mDebit & ControlChars.NewLine & "Total Allocated Credit : " & mCredit & " Not Match"
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Copies source rows matching X_Filteration into X_Table_Name &amp; "_HS", adding HS_ audit
    ''' values. The filter is a raw SQL WHERE fragment inserted as given. Returns the action number
    ''' used, or 0 with X_Error set on failure.
    ''' </summary>
    Private Function Insert_InTo_History_Header_FOR_POS_RETAIL_SALE(ByVal X_Table_Name As String, ByVal X_Action_Mode As String, ByVal X_Filteration As String, ByRef X_Error As String, ByVal X_Action_No As Integer) As Long
        Dim mActionNo As Integer
        Dim mSql As String
        Dim mSql_Insertion As Object
        Dim mSql_Select_One As String
        Dim mSql_Select_Two As String
        Dim mSelectSql As String
        Dim mDataSet As New DataSet
        Dim mHistory_Table_Name As String
        Insert_InTo_History_Header_FOR_POS_RETAIL_SALE = 0
        mHistory_Table_Name = Trim(X_Table_Name) & "_HS"
        ' With no action number supplied, the next one comes from the highest HS_Action_No among
        ' history rows matching the same filter. A maximum of 0 gives 1; otherwise
        ' GenerateNewRefNo derives the new number from that maximum's text.
        If X_Action_No = 0 Then
            mSelectSql = "select max(HS_Action_No) from " & mHistory_Table_Name & " where  " & X_Filteration
            mDataSet = GetDataSet_FROM_CURRENT_SESSION(mSelectSql, X_Error)
            If X_Error.Trim <> "" Then
                Insert_InTo_History_Header_FOR_POS_RETAIL_SALE = 0
                Exit Function
            End If
            ' MAX over no rows returns NULL, whose text is empty, so a first archive for this
            ' filter also starts at 1.
            If mDataSet.Tables(0).Rows(0).Item(0).ToString <> "" Then
                If Val(mDataSet.Tables(0).Rows(0).Item(0).ToString) = 0 Then
                    mActionNo = 1
                Else
                    mActionNo = GenerateNewRefNo(mDataSet.Tables(0).Rows(0).Item(0).ToString)
                End If
            Else
                mActionNo = 1
            End If
        Else
            mActionNo = X_Action_No
        End If
        ' The eight HS_ names here pair one-to-one, in order, with the eight values built next.
        ' Those values are: action number, mode, client computer name, IP, MAC address, Windows
        ' user, application user and local timestamp.
        mSql_Select_One = "HS_Action_No,HS_Action_Mode,HS_Computer_Name,HS_Computer_IP,HS_Computer_MAC_ID,HS_Window_User_Name,HS_IXBEVO_User_Name,HS_TRANS_CLIENTPC_DATE"
        ' The timestamp is the local clock formatted as day, abbreviated month name, four-digit
        ' year and 24-hour time. Quotes are doubled in every text value.
        mSql_Select_Two = mActionNo & ",'" & Replace(X_Action_Mode, "'", "''") & "','" & Replace(Trim(M_CLIENT_ComputerName), "'", "''") & "','" & Replace(M_CLIENT_Computer_IP, "'", "''") & "','" & Replace(M_CLIENT_MAC_ADDRESS, "'", "''") & "','" & Replace(M_CLIENT_Computer_User_Name, "'", "''") & "','" & Replace(M_User_Name, "'", "''") & "','" & Microsoft.VisualBasic.Strings.Format(Now, "dd-MMM-yyyy HH:mm:ss") & "'"
        ' "where 1=-1" never matches, so only the history table's column schema comes back, with
        ' no rows.
        mSelectSql = "select * from " & mHistory_Table_Name & " where 1=-1"
        mDataSet = GetDataSet_FROM_CURRENT_SESSION(mSelectSql, X_Error)
        If X_Error.Trim <> "" Then
            Insert_InTo_History_Header_FOR_POS_RETAIL_SALE = 0
            Exit Function
        Else
            mSql = "insert into " & mHistory_Table_Name & " ("
            mSql_Insertion = ""
            ' Each history column whose name contains "HS_" anywhere, not just as a prefix, is
            ' skipped. Every other column is copied by name, so the source table must have a
            ' column of each such name. Each name is followed by a comma, and the HS_ list is
            ' appended right after it.
            For Ctr = 0 To mDataSet.Tables(0).Columns.Count - 1
                If InStr(1, mDataSet.Tables(0).Columns(Ctr).ColumnName.ToString.Trim, "HS_") = 0 Then
                    If mDataSet.Tables(0).Columns(Ctr).DataType Is Type.GetType("System.String") Then
                        mSql_Insertion = mSql_Insertion & mDataSet.Tables(0).Columns(Ctr).ColumnName.ToString.Trim & ","
                    Else
                        mSql_Insertion = mSql_Insertion & mDataSet.Tables(0).Columns(Ctr).ColumnName.ToString.Trim & ","
                    End If
                End If
            Next
            mSql = mSql & mSql_Insertion & mSql_Select_One & ")"
            ' For deletions from STOCK_ADJUSTMENT, JV or TBL_STKITEMS, only the first matching
            ' source row is archived. Every other case copies all rows matching the filter.
            If (UCase(X_Table_Name) = "STOCK_ADJUSTMENT" Or UCase(X_Table_Name) = "JV" Or UCase(X_Table_Name) = "TBL_STKITEMS") And X_Action_Mode = "DELETION" Then
                mSql = mSql & " select TOP 1 " & mSql_Insertion & mSql_Select_Two & " from " & X_Table_Name & " where " & X_Filteration
            Else
                mSql = mSql & " select " & mSql_Insertion & mSql_Select_Two & " from " & X_Table_Name & " where " & X_Filteration
            End If
            ' On failure the statement is appended to the error text, so the caller sees the SQL
            ' that failed.
            ExecuteSQL_Current_Session(mSql, X_Error)
            If X_Error.Trim <> "" Then
                X_Error = X_Error & ControlChars.NewLine & mSql
                Insert_InTo_History_Header_FOR_POS_RETAIL_SALE = 0
                Exit Function
            Else
                mDataSet.Dispose()
                Insert_InTo_History_Header_FOR_POS_RETAIL_SALE = mActionNo
                Exit Function
            End If
        End If
    End Function
    ''' <summary>
    ''' Copies all rows matching X_Filteration into the "_HS" table, filling the non-HS_ columns
    ''' plus HS_Action_No with the given number. The other HS_ columns get whatever the table
    ''' supplies for omitted columns. Returns False with X_Error set on failure.
    ''' </summary>
    Private Function Insert_InTo_History_Detail_FOR_POS_RETAIL_SALE(ByVal X_Table_Name As String, ByVal X_Action_Mode As String, ByVal X_Filteration As String, ByRef X_Error As String, ByVal X_Action_No As Long) As Boolean
        Dim mSql As String = ""
        Dim mDataSet As New DataSet
        Dim mHistory_Table_Name As String
        Dim mSql_Details As String
        Dim mSql_Insertion As Object = ""
        mHistory_Table_Name = Trim(X_Table_Name) & "_HS"
        mSql = "select * from " & mHistory_Table_Name & " where 1=-1"
        mDataSet = GetDataSet_FROM_CURRENT_SESSION(mSql, X_Error)
        If X_Error.Trim <> "" Then
            Return False
        Else
            mSql_Details = "insert into " & mHistory_Table_Name & " ("
            For Ctr = 0 To mDataSet.Tables(0).Columns.Count - 1
                If InStr(1, mDataSet.Tables(0).Columns(Ctr).ColumnName.ToString.Trim, "HS_") = 0 Then
                    ' Names are bracketed, so columns with spaces or reserved words still parse in
                    ' both the insert list and the select list.
                    mSql_Insertion = mSql_Insertion & "[" & mDataSet.Tables(0).Columns(Ctr).ColumnName.ToString.Trim & "],"
                End If
            Next
            ' Removes the final comma so the same text can serve as both column list and select
            ' list, e.g. "[A],[B]," becomes "[A],[B]".
            If Trim(mSql_Insertion) <> "" Then
                mSql_Insertion = Mid(mSql_Insertion, 1, Len(mSql_Insertion) - 1)
            End If
            mSql_Details = mSql_Details & mSql_Insertion & ",HS_Action_No) SELECT " & mSql_Insertion & "," & X_Action_No & " FROM " & X_Table_Name & " WHERE " & X_Filteration
            ExecuteSQL_Current_Session(mSql_Details, X_Error)
            If X_Error.Trim <> "" Then
                Return False
            Else
                mDataSet.Dispose()
                Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' Stamps each giisftr line of the given reference and transaction type with its item's current
    ''' avg_cost from itmmast, all in one transaction. Lines whose item has no itmmast row, or a
    ''' NULL avg_cost, are left unchanged. On error it rolls back and returns False with the message
    ''' in X_Error.
    ''' </summary>
    Public Function Update_Avg_Cost_Against_Document(ByVal X_Ref_no As String, ByVal X_Ttype_cd As String, ByRef X_Error As String) As Boolean
        Dim mSql As String
        Dim mDataSet1 As New DataSet
        Dim mDataSet2 As New DataSet
        Dim mLastItemCode As String = ""
        Dim mRecordNo As Short = 0
        ' The connection is opened and the transaction begun before the Try. An error while
        ' opening is therefore not caught here and reaches the caller as an exception.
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
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        Try
            mSql = "select item_cd,Record_no from giisftr where ref_no='" & X_Ref_no.Trim.Replace("'", "''") & "' and ttype_cd='" & Replace(X_Ttype_cd, "'", "''") & "'"
            mDataSet1 = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, X_Error)
            If X_Error.Trim <> "" Then
                Throw New Exception(X_Error)
            End If
            If Not mDataSet1 Is Nothing Then
                If mDataSet1.Tables(0).Rows.Count > 0 Then
                    For X As Short = 0 To mDataSet1.Tables(0).Rows.Count - 1
                        mLastItemCode = mDataSet1.Tables(0).Rows(X).Item("Item_cd").ToString.Trim
                        ' Record_no is converted from text to Short implicitly. Together with
                        ' ref_no, ttype_cd and item_cd it narrows the update to that line.
                        mRecordNo = mDataSet1.Tables(0).Rows(X).Item("Record_no").ToString.Trim
                        mSql = "select avg_cost from itmmast where item_cd='" & mLastItemCode.Replace("'", "''") & "'"
                        mDataSet2 = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, X_Error)
                        If X_Error.Trim <> "" Then
                            Throw New Exception(X_Error)
                        End If
                        If mDataSet2.Tables(0).Rows.Count > 0 Then
                            If Not IsDBNull(mDataSet2.Tables(0).Rows(0).Item(0)) Then
                                ' The cost goes into the SQL as its text form, unquoted, so it is
                                ' read as a numeric literal.
                                mSql = "update giisftr set avg_cost =" & mDataSet2.Tables(0).Rows(0).Item(0).ToString.Trim
                                mSql = mSql & " where ref_no = '" & Replace(X_Ref_no, "'", "''") & "'"
                                mSql = mSql & " and  ttype_cd = '" & Replace(X_Ttype_cd, "'", "''") & "'"
                                mSql = mSql & " and  item_cd = '" & mLastItemCode.Replace("'", "''") & "'"
                                mSql = mSql & " and  Record_no = " & mRecordNo
                                ExecuteSQL_Current_Session_NEW(mSql, X_Error)
                                If X_Error.Trim <> "" Then
                                    Throw New Exception(X_Error)
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ' Any failure inside the Try rolls back every update made so far, disposes the shared
            ' connection objects and both datasets, and returns the exception message.
            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                mDataSet1.Dispose()
                mDataSet2.Dispose()
            Else
                mSqlBeginTrans.Rollback()
                mDataSet1.Dispose()
                mDataSet2.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            X_Error = ex.Message
            Return False
        End Try
        ' Reached only when every step succeeded, so all the line updates are committed together.
        If M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            mDataSet1.Dispose()
            mDataSet2.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            mDataSet1.Dispose()
            mDataSet2.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Rolls raw-material costs up to menu lines in two stages. First, each giisftr line's Avg_cost
    ''' (NULL read as 0) is written to Raw_Avg_Cost on FI_GIISFTR_RM_CONSUMPTION rows with the same
    ''' Ixbevo_Ref_no and item_cd. Then qty*raw cost is summed per POS location, reference, record
    ''' and item, and the total becomes avg_cost on the matching fi_giisftr_settled line. For
    ''' example, consuming 2 at 3.5 and 0.5 at 10 gives 2*3.5 + 0.5*10 = 12.
    ''' </summary>
    Public Function Update_Avg_Cost_At_FI_GIISFTR_RM_CONSUMPTION(ByVal X_Ref_no As String, ByVal X_Loc_Code As String, ByRef X_Error As String) As Boolean
        Dim mSql As String
        Dim mDataSet1 As New DataSet
        Dim mDataSet2 As New DataSet
        Dim mLastItemCode As String = ""
        Dim mCurrentAvgCost As Double = 0
        Dim Mtemp_Avg_Cost As String = ""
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
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        Try
            ' This generated name is the target of the SELECT INTO below. It is then substituted
            ' for the placeholder Temp_abc_cost in the update join.
            Mtemp_Avg_Cost = M_Proc_Generate_Temp_File_Name("sa", True, "Avg_Cost_At_FI_GIISFTR_RM_CONSUMPTION")

            ' Here giisftr is filtered by ref_no only, with no transaction type. If an item
            ' appears on several lines, each later update overwrites the earlier one, so the last
            ' row read sets the raw cost.
            mSql = "select ref_no,item_cd,Avg_cost from giisftr where ref_no='" & X_Ref_no.Trim.Replace("'", "''") & "'"
            mDataSet1 = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, X_Error)
            If X_Error.Trim <> "" Then
                Throw New Exception(X_Error)
            End If
            If Not mDataSet1 Is Nothing Then
                If mDataSet1.Tables(0).Rows.Count > 0 Then
                    For X As Short = 0 To mDataSet1.Tables(0).Rows.Count - 1
                        mLastItemCode = mDataSet1.Tables(0).Rows(X).Item("Item_cd").ToString.Trim
                        If Not IsDBNull(mDataSet1.Tables(0).Rows(X).Item("Avg_cost")) Then
                            mCurrentAvgCost = Val(mDataSet1.Tables(0).Rows(X).Item("Avg_cost").ToString.Trim)
                        Else
                            mCurrentAvgCost = 0
                        End If


                        mSql = "update FI_GIISFTR_RM_CONSUMPTION "
                        mSql = mSql & " set Raw_Avg_Cost=" & mCurrentAvgCost
                        mSql = mSql & " where Ixbevo_Ref_no='" & Replace(X_Ref_no, "'", "''") & "'"
                        mSql = mSql & " and item_cd='" & mLastItemCode.Replace("'", "''") & "'"
                        ExecuteSQL_Current_Session_NEW(mSql, X_Error)
                        If X_Error.Trim <> "" Then
                            Throw New Exception(X_Error)
                        End If
                    Next
                End If
            End If
            mSql = "select "
            mSql = mSql & " pos_loc_code"
            mSql = mSql & ",pos_ref_no"
            mSql = mSql & ",pos_record_no"
            mSql = mSql & ",pos_item_cd"
            mSql = mSql & ",sum(qty*raw_avg_cost) as [Menu_Avg_Cost] "
            mSql = mSql & " into " & Mtemp_Avg_Cost
            mSql = mSql & " from FI_GIISFTR_RM_CONSUMPTION"
            ' Rows with zero quantity or zero raw cost are left out of the sum. A group made only
            ' of such rows gets no temp row, so its settled line keeps its previous avg_cost. Only
            ' consumption for X_Loc_Code and this reference is summed.
            mSql = mSql & " where (qty <> 0 and raw_avg_cost <> 0)"
            mSql = mSql & " and pos_loc_code='" & Replace(X_Loc_Code, "'", "''") & "'"
            mSql = mSql & " and IXBEVO_REF_NO='" & Replace(X_Ref_no, "'", "''") & "'"
            mSql = mSql & " group by "
            mSql = mSql & " FI_GIISFTR_RM_CONSUMPTION.pos_loc_code"
            mSql = mSql & ",FI_GIISFTR_RM_CONSUMPTION.pos_ref_no"
            mSql = mSql & ",FI_GIISFTR_RM_CONSUMPTION.pos_record_no"
            mSql = mSql & ",FI_GIISFTR_RM_CONSUMPTION.pos_item_cd"
            ExecuteSQL_Current_Session_NEW(mSql, X_Error)
            If X_Error.Trim <> "" Then
                Throw New Exception(X_Error)
            End If
            ' UPDATE with a FROM join is SQL Server syntax. Each settled line is matched to its
            ' temp total on location, reference, record number and item.
            mSql = "Update fi_giisftr_settled "
            mSql = mSql & " set fi_giisftr_settled.avg_cost = Temp_abc_cost.Menu_avg_cost "
            mSql = mSql & " from Temp_abc_cost "
            mSql = mSql & " where fi_giisftr_settled.loc_code = Temp_abc_cost.pos_loc_code"
            mSql = mSql & " and fi_giisftr_settled.ref_no=Temp_abc_cost.pos_ref_no"
            mSql = mSql & " and fi_giisftr_settled.record_no=Temp_abc_cost.pos_record_no"
            mSql = mSql & " and fi_giisftr_settled.item_cd=Temp_abc_cost.pos_item_cd"
            mSql = mSql.Replace("Temp_abc_cost", Mtemp_Avg_Cost)
            ExecuteSQL_Current_Session_NEW(mSql, X_Error)
            If X_Error.Trim <> "" Then
                Throw New Exception(X_Error)
            End If
        Catch ex As Exception
            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                mDataSet1.Dispose()
                mDataSet2.Dispose()
            Else
                mSqlBeginTrans.Rollback()
                mDataSet1.Dispose()
                mDataSet2.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            X_Error = ex.Message
            Return False
        End Try
        ' Commits the raw-cost updates, the temp-table build and the settled-line update together.
        If M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            mDataSet1.Dispose()
            mDataSet2.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            mDataSet1.Dispose()
            mDataSet2.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        Return True
    End Function
End Class
