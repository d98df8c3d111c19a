' Splits an invoice in two: the items picked in an XML payload are copied to a new invoice, which
' gets its number from the FI_LAST_REF_NO counter. All writes for one split run in a single
' transaction, on OLE DB or SQL Server, through connection, command and transaction objects held
' in class fields that the ExecuteSQL and GetDataSet helpers share. M_Proc_Split_INVOICE divides
' quantities between the two invoices, while M_Proc_Split_INVOICE_BACKUP moves whole lines.
' SQL_Numeric_Text checks every XML value before it is pasted into SQL text. The rest of the file
' adds and fills a Mode column on the rights table, and turns a string into three-digit character
' codes and back.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Returns True and sets X_New_Invoice_no and a message on success, or returns False with the
    ''' error in X_Return_String. Header values such as REF_NO, user and station come from XML row 0
    ''' only, and line updates also use row 0's ref_no. The existence check, the tax updates and the
    ''' audit log use pInvoiceNo instead, so both must name the same invoice.
    ''' </summary>
    Public Function M_Proc_Split_INVOICE(ByVal pInvoiceNo As Int64, ByVal pXML As String, ByRef X_Return_String As String, ByRef X_New_Invoice_no As Int64) As Boolean

        Dim mDataSet As New DataSet
        Dim mDataSet1 As New DataSet
        Dim mStrSQLQuery As String = ""
        Dim mErrorString As String = ""
        Dim mNewRefNo As Int64 = 0

        ' Filled from Convert_Ref_No_to_Ref_No_PS for the original invoice and written to
        ' ref_no_with_ps on the new header.
        Dim mPrint_Seq_Check_ref_no_with_ps As String = ""

        ' Rejected before any connection is opened, so there is nothing to roll back.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        mDataSet = M_Proc_XML_TO_DataSet(pXML)

        ' Runs before the transaction starts. Val reads the leading number, and text that is not a
        ' number counts as 0. Qty 5 with ShiftQty 7 is rejected, while ShiftQty 5 is allowed and
        ' leaves 0 on the original, and that line is deleted later.
        For lNCnt As Integer = 0 To mDataSet.Tables(0).Rows.Count - 1
            If Val(mDataSet.Tables(0).Rows(lNCnt).Item("Qty").ToString.Trim) < Val(mDataSet.Tables(0).Rows(lNCnt).Item("ShiftQty").ToString.Trim) Then
                X_Return_String = "Shift Qty can not be more then Original Qty ....!"
                Return False
            End If
        Next


        ' M_MS_Access_Database picks the OLE DB fields. Otherwise a SqlClient transaction at
        ' ReadCommitted is opened and attached to the shared mSqlCommand, ready for the helper
        ' calls inside the Try.
        If M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
            mSqlCommand.Transaction = mSqlBeginTrans
        End If

        ' Each helper reports failure through mErrorString, and every check turns a non-empty
        ' value into an exception. This way any failed step reaches the Catch and the whole split
        ' is rolled back together.
        Try


            ' The original header's discount is set to 0, and the new header is also inserted with
            ' 0. Tax and invoice values for both are recomputed near the end.
            mStrSQLQuery = "UPDATE FI_GIISHEAD SET Discount_Amount=0 WHERE REF_NO = " & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("REF_NO"))
            ExecuteSQL_Current_Session_NEW(mStrSQLQuery, mErrorString)
            If mErrorString.Trim <> "" Then
                Throw New Exception(mErrorString)
            End If


            Dim mValidate As Boolean = False

            ' Passes if at least one selected Record_no exists on pInvoiceNo, and stops at the
            ' first match. Rows that are not found are not rejected one by one: their line updates
            ' match nothing and they are skipped when lines are copied.
            For lNCnt As Integer = 0 To mDataSet.Tables(0).Rows.Count - 1

                mStrSQLQuery = "select Record_no from fi_giisftr where ref_no = " & pInvoiceNo & " and record_no = " & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCnt).Item("Record_no"))
                mDataSet1 = GetDataSet_FROM_CURRENT_SESSION_NEW(mStrSQLQuery, mErrorString, True)
                If mErrorString.Trim <> "" Then
                    Throw New Exception(mErrorString)
                End If

                If mDataSet1.Tables(0).Rows.Count > 0 Then
                    mValidate = True
                    Exit For
                End If

            Next

            If mValidate = False Then
                Throw New Exception("Please there is no any item/s for splitting the bill, Please check again......!")
            End If


            ' hold the counter row for this transaction before reading it
            mStrSQLQuery = "update FI_LAST_REF_NO set LAST_REF_NO=LAST_REF_NO"
            ExecuteSQL_Current_Session_NEW(mStrSQLQuery, mErrorString)
            If mErrorString.Trim <> "" Then
                Throw New Exception(mErrorString)
            End If

            mStrSQLQuery = "select LAST_REF_NO from FI_LAST_REF_NO"
            mDataSet1 = GetDataSet_FROM_CURRENT_SESSION_NEW(mStrSQLQuery, mErrorString, True)
            If mErrorString.Trim <> "" Then
                Throw New Exception(mErrorString)
            End If

            If mDataSet1.Tables(0).Rows.Count > 0 Then
                ' The next number is the stored counter plus one, so a stored 1040 gives 1041. An
                ' empty counter table aborts the split.
                mNewRefNo = Val(mDataSet1.Tables(0).Rows(0).Item(0).ToString.Trim) + 1
            Else
                Throw New Exception("Invoice number probleme........!")
            End If

            mPrint_Seq_Check_ref_no_with_ps = Convert_Ref_No_to_Ref_No_PS(pInvoiceNo, "Current")


            ' INSERT ... SELECT copies the original header row into the new number. The column
            ' list and the select list both hold 20 entries in the same order, so adding or moving
            ' a column means editing both. A header row that does not exist copies nothing.
            mStrSQLQuery = "insert into FI_giishead(REF_NO"
            mStrSQLQuery = mStrSQLQuery & ",D_C_P_REF_NO"
            mStrSQLQuery = mStrSQLQuery & ",OrderType"
            mStrSQLQuery = mStrSQLQuery & ",REF_DATE"
            mStrSQLQuery = mStrSQLQuery & ",PARTY_CD"
            mStrSQLQuery = mStrSQLQuery & ",Discount_Amount"
            mStrSQLQuery = mStrSQLQuery & ",PARTY_DETAIL_PARTY_CD"
            mStrSQLQuery = mStrSQLQuery & ",PAX"
            mStrSQLQuery = mStrSQLQuery & ",USERID"
            mStrSQLQuery = mStrSQLQuery & ",USERNAME"
            mStrSQLQuery = mStrSQLQuery & ",STATIONID"
            mStrSQLQuery = mStrSQLQuery & ",STATIONNAME"
            mStrSQLQuery = mStrSQLQuery & ",LOC_CODE"
            mStrSQLQuery = mStrSQLQuery & ",Driver_Id"
            mStrSQLQuery = mStrSQLQuery & ",Driver_Name"
            mStrSQLQuery = mStrSQLQuery & ",CustomerID"
            mStrSQLQuery = mStrSQLQuery & ",bill_note"
            mStrSQLQuery = mStrSQLQuery & ",Print_Seq_Number_Bill"
            mStrSQLQuery = mStrSQLQuery & ",ref_no_with_ps"
            mStrSQLQuery = mStrSQLQuery & ",Mode_Code_Link"
            mStrSQLQuery = mStrSQLQuery & ") select "

            mStrSQLQuery = mStrSQLQuery & mNewRefNo
            mStrSQLQuery = mStrSQLQuery & ",D_C_P_REF_NO"
            mStrSQLQuery = mStrSQLQuery & ",OrderType"
            ' The server time is sent as text in a 12-hour format with AM/PM, so 14:05 becomes
            ' "02:05 PM" on the formatted date.
            mStrSQLQuery = mStrSQLQuery & ",'" & Format(M_Proc_Get_Server_Date_Time, "dd-MMM-yyyy hh:mm tt") & "'"
            mStrSQLQuery = mStrSQLQuery & ",PARTY_CD"
            mStrSQLQuery = mStrSQLQuery & ",0"
            mStrSQLQuery = mStrSQLQuery & ",PARTY_DETAIL_PARTY_CD"
            mStrSQLQuery = mStrSQLQuery & ",PAX"
            mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("user_id"))
            ' Doubling single quotes keeps the name as one SQL literal, so O'Neil is written as
            ' 'O''Neil'.
            mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(0).Item("USER_NAME").ToString.Trim.Replace("'", "''") & "'"
            mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("STATION_ID"))
            mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(0).Item("STATION_NAME").ToString.Trim.Replace("'", "''") & "'"
            mStrSQLQuery = mStrSQLQuery & ",LOC_CODE"
            mStrSQLQuery = mStrSQLQuery & ",Driver_ID"
            mStrSQLQuery = mStrSQLQuery & ",Driver_Name"
            mStrSQLQuery = mStrSQLQuery & ",CustomerID"
            mStrSQLQuery = mStrSQLQuery & ",bill_note"
            mStrSQLQuery = mStrSQLQuery & ",0"
            mStrSQLQuery = mStrSQLQuery & ",'" & mPrint_Seq_Check_ref_no_with_ps.Trim & "'"
            mStrSQLQuery = mStrSQLQuery & ",Mode_Code_Link"
            mStrSQLQuery = mStrSQLQuery & " from fi_giishead where ref_no =" & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("REF_NO"))

            ExecuteSQL_Current_Session_NEW(mStrSQLQuery, mErrorString)
            If mErrorString.Trim <> "" Then
                Throw New Exception(mErrorString)
            End If


            ' The counter is advanced to the number just used, inside the same transaction, so a
            ' rollback puts it back too.
            mStrSQLQuery = "update FI_LAST_REF_NO set LAST_REF_NO=" & mNewRefNo
            ExecuteSQL_Current_Session_NEW(mStrSQLQuery, mErrorString)
            If mErrorString.Trim <> "" Then
                Throw New Exception(mErrorString)
            End If


            If mDataSet.Tables(0).Rows.Count > 0 Then

                ' For each selected line, the original's Qty is first set to Qty minus ShiftQty,
                ' using the XML values rather than a fresh read. The reduced row is then copied
                ' under the new number, and the copy's Qty is set to ShiftQty. With Qty 5 and
                ' ShiftQty 2, the original ends at 3 and the new invoice at 2.
                For lNCnt As Integer = 0 To mDataSet.Tables(0).Rows.Count - 1

                    mStrSQLQuery = "update FI_GIISFTR SET Qty =" & (Val(mDataSet.Tables(0).Rows(lNCnt).Item("Qty").ToString.Trim) - Val(mDataSet.Tables(0).Rows(lNCnt).Item("ShiftQty").ToString.Trim))
                    mStrSQLQuery = mStrSQLQuery & " WHERE REF_NO =" & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("ref_no"))
                    mStrSQLQuery = mStrSQLQuery & " and   Record_no =" & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCnt).Item("Record_No"))

                    ExecuteSQL_Current_Session_NEW(mStrSQLQuery, mErrorString)
                    If mErrorString.Trim <> "" Then
                        Throw New Exception(mErrorString)
                    End If

                    mStrSQLQuery = "select * from fi_giisftr where ref_no = " & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("ref_no")) & " and   Record_no =" & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCnt).Item("Record_No"))
                    ' The row is read back after the reduction, so the copy starts from the
                    ' reduced values until its Qty is overwritten below.
                    mDataSet1 = GetDataSet_FROM_CURRENT_SESSION_NEW(mStrSQLQuery, mErrorString, True)

                    ' A Record_No that is not on the original returns no row, and nothing is
                    ' copied for it.
                    If mDataSet1.Tables(0).Rows.Count > 0 Then

                        mDataSet1.Tables(0).TableName = "GIISFTR"

                        ' The table is renamed GIISFTR and passed to GIISFTR_Query with row index
                        ' 0, the new number, the same Record_no and KOTNO, and the mode "Split".
                        ' The update below finds the copy by the new REF_NO and that same
                        ' Record_No.
                        mStrSQLQuery = GIISFTR_Query(mDataSet1, 0, mNewRefNo, mDataSet1.Tables(0).Rows(0).Item("Record_no"), mDataSet1.Tables(0).Rows(0).Item("KOTNO"), "Split")
                        ExecuteSQL_Current_Session_NEW(mStrSQLQuery, mErrorString)

                        If mErrorString.Trim <> "" Then
                            Throw New Exception(mErrorString)
                        End If


                        mStrSQLQuery = "update FI_GIISFTR SET Qty =" & (Val(mDataSet.Tables(0).Rows(lNCnt).Item("ShiftQty").ToString.Trim))
                        mStrSQLQuery = mStrSQLQuery & " WHERE REF_NO =" & mNewRefNo
                        mStrSQLQuery = mStrSQLQuery & " and   Record_no =" & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCnt).Item("Record_No"))

                        ExecuteSQL_Current_Session_NEW(mStrSQLQuery, mErrorString)
                        If mErrorString.Trim <> "" Then
                            Throw New Exception(mErrorString)
                        End If


                    End If

                Next

            End If

            mErrorString = ""
            ' Tax and invoice value are rebuilt for the original and then for the new invoice,
            ' after all line quantities are final. mErrorString is cleared before each pair, so an
            ' earlier text cannot cause a false failure.
            If Update_Tax_Module(pInvoiceNo, mErrorString, , False) = False Then
                Throw New Exception(mErrorString)
            End If

            If Update_Tax_Module_Invoice_Value(pInvoiceNo, mErrorString) = False Then
                Throw New Exception(mErrorString)
            End If

            mErrorString = ""
            If Update_Tax_Module(mNewRefNo, mErrorString) = False Then
                Throw New Exception(mErrorString)
            End If

            If Update_Tax_Module_Invoice_Value(mNewRefNo, mErrorString) = False Then
                Throw New Exception(mErrorString)
            End If

            ' Removes lines left at zero on either invoice: a full shift empties the original
            ' line, and a ShiftQty of 0 empties the copy.
            mStrSQLQuery = "DELETE from FI_GIISFTR "
            mStrSQLQuery = mStrSQLQuery & " WHERE REF_NO in (" & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("ref_no")) & "," & mNewRefNo & ")"
            mStrSQLQuery = mStrSQLQuery & " AND QTY =0"

            ExecuteSQL_Current_Session_NEW(mStrSQLQuery, mErrorString)
            If mErrorString.Trim <> "" Then
                Throw New Exception(mErrorString)
            End If


            ' Writes one audit row per XML row, including rows skipped above. Each row carries the
            ' row's own user, station, MAC and event time, the company LOC_CODE, and a new GUID in
            ' "N" format (32 hex digits, no hyphens).
            For lNCntLoop As Integer = 0 To mDataSet.Tables(0).Rows.Count - 1

                mStrSQLQuery = "insert into FI_Split_Invoice("
                mStrSQLQuery = mStrSQLQuery & " Old_Ref_No"
                mStrSQLQuery = mStrSQLQuery & ",New_Ref_No"
                mStrSQLQuery = mStrSQLQuery & ",User_ID"
                mStrSQLQuery = mStrSQLQuery & ",User_Name"
                mStrSQLQuery = mStrSQLQuery & ",Station_ID"
                mStrSQLQuery = mStrSQLQuery & ",Station_Name"
                mStrSQLQuery = mStrSQLQuery & ",MAC_ID"
                mStrSQLQuery = mStrSQLQuery & ",Event_DateTime"
                mStrSQLQuery = mStrSQLQuery & ",loc_code"
                mStrSQLQuery = mStrSQLQuery & ",unique_guid"
                mStrSQLQuery = mStrSQLQuery & ",ItemID"
                mStrSQLQuery = mStrSQLQuery & ",ItemName"
                mStrSQLQuery = mStrSQLQuery & ",Qty"
                mStrSQLQuery = mStrSQLQuery & ",ShiftQty"
                mStrSQLQuery = mStrSQLQuery & ",Rate"
                mStrSQLQuery = mStrSQLQuery & ") values("
                mStrSQLQuery = mStrSQLQuery & pInvoiceNo
                mStrSQLQuery = mStrSQLQuery & "," & mNewRefNo
                mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCntLoop).Item("user_id"))
                mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(lNCntLoop).Item("user_name").ToString.Trim.Replace("'", "''") & "'"
                mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCntLoop).Item("Station_id"))
                mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(lNCntLoop).Item("Station_name").ToString.Trim.Replace("'", "''") & "'"
                mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(lNCntLoop).Item("MAC_ID").ToString.Trim.Replace("'", "''") & "'"
                mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(lNCntLoop).Item("Event_DateTime").ToString.Trim.Replace("'", "''") & "'"
                mStrSQLQuery = mStrSQLQuery & ",'" & M_Company_Data.LOC_CODE.Trim & "'"
                mStrSQLQuery = mStrSQLQuery & ",'" & System.Guid.NewGuid().ToString("N") & "'"
                mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCntLoop).Item("itemID"))
                ' On SQL Server the item name is sent with the N prefix as a Unicode literal. Any
                ' other database gets a plain literal.
                If M_MS_Sql_Database = True Then
                    mStrSQLQuery = mStrSQLQuery & ",N'" & mDataSet.Tables(0).Rows(lNCntLoop).Item("Item_desc").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(lNCntLoop).Item("Item_desc").ToString.Trim.Replace("'", "''") & "'"
                End If
                mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCntLoop).Item("Qty"))
                mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCntLoop).Item("ShiftQty"))
                mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCntLoop).Item("Rate"))
                mStrSQLQuery = mStrSQLQuery & ")"

                ExecuteSQL_Current_Session_NEW(mStrSQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Throw New Exception(mErrorString)
                End If

            Next

        Catch ex As Exception
            ' Rolls back and releases the connection for whichever provider was opened. The SQL
            ' path adds the last query text to the message. GoTo skips the commit and returns
            ' False.
            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                mDataSet.Dispose()
                X_Return_String = ex.Message
                GoTo Err_Save
            Else
                mSqlBeginTrans.Rollback()
                mDataSet.Dispose()
                mDataSet1.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
                X_Return_String = ex.Message & mStrSQLQuery
                GoTo Err_Save
            End If
        End Try

        ' Reached only when every step succeeded. Commits and then releases the shared connection
        ' objects.
        If M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            mDataSet.Dispose()
            mDataSet1.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            mDataSet.Dispose()
            mDataSet1.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If

        ' The outputs are set only after the commit, so a failed split leaves X_New_Invoice_no
        ' unchanged.
        X_New_Invoice_no = mNewRefNo
        X_Return_String = "Successfully Split, New Invoice No : " & mNewRefNo

        Return True
' Reached only from the Catch. Exit Function returns the Boolean default, False, because no return
' value was set.
Err_Save:
        Exit Function


    End Function

    ''' <summary>
    ''' Splits by moving whole lines: each selected line's REF_NO is changed to the new number, so
    ''' Qty and ShiftQty play no part. It always uses the OLE DB fields and the helpers without the
    ''' _NEW suffix. The new header has 18 columns and no ref_no_with_ps or Mode_Code_Link. One
    ''' audit row is written, and no tax recomputation is run.
    ''' </summary>
    Public Function M_Proc_Split_INVOICE_BACKUP(ByVal pInvoiceNo As Int64, ByVal pXML As String, ByRef X_Return_String As String, ByRef X_New_Invoice_no As Int64) As Boolean

        Dim mDataSet As New DataSet
        Dim mDataSet1 As New DataSet
        Dim mStrSQLQuery As String = ""
        Dim mErrorString As String = ""
        Dim mNewRefNo As Int64 = 0


        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        ' Quantities are never read in this routine, so there is no Qty against ShiftQty check.
        mDataSet = M_Proc_XML_TO_DataSet(pXML)

        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn


        Try


            mStrSQLQuery = "UPDATE FI_GIISHEAD SET Discount_Amount=0 WHERE REF_NO = " & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("REF_NO"))
            ExecuteSQL_Current_Session(mStrSQLQuery, mErrorString)
            If mErrorString.Trim <> "" Then
                Throw New Exception(mErrorString)
            End If


            Dim mValidate As Boolean = False

            ' Needs at least one selected Record_no to exist on pInvoiceNo, the same rule as the
            ' quantity split.
            For lNCnt As Integer = 0 To mDataSet.Tables(0).Rows.Count - 1

                mStrSQLQuery = "select Record_no from fi_giisftr where ref_no = " & pInvoiceNo & " and record_no = " & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCnt).Item("Record_no"))
                mDataSet1 = GetDataSet_FROM_CURRENT_SESSION(mStrSQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Throw New Exception(mErrorString)
                End If

                If mDataSet1.Tables(0).Rows.Count > 0 Then
                    mValidate = True
                    Exit For
                End If

            Next

            If mValidate = False Then
                Throw New Exception("Please there is no any item/s for splitting the bill, Please check again......!")
            End If


            mStrSQLQuery = "select LAST_REF_NO from FI_LAST_REF_NO"
            mDataSet1 = GetDataSet_FROM_CURRENT_SESSION(mStrSQLQuery, mErrorString)
            If mErrorString.Trim <> "" Then
                Throw New Exception(mErrorString)
            End If

            If mDataSet1.Tables(0).Rows.Count > 0 Then
                ' The new number is the stored counter plus one, and the counter is updated to it
                ' further down in the same transaction.
                mNewRefNo = Val(mDataSet1.Tables(0).Rows(0).Item(0).ToString.Trim) + 1
            Else
                Throw New Exception("Invoice number probleme........!")
            End If

            ' The header copy has 18 columns. The column list and the select list must stay in the
            ' same order and count.
            mStrSQLQuery = "insert into FI_giishead(REF_NO"
            mStrSQLQuery = mStrSQLQuery & ",D_C_P_REF_NO"
            mStrSQLQuery = mStrSQLQuery & ",OrderType"
            mStrSQLQuery = mStrSQLQuery & ",REF_DATE"
            mStrSQLQuery = mStrSQLQuery & ",PARTY_CD"
            mStrSQLQuery = mStrSQLQuery & ",Discount_Amount"
            mStrSQLQuery = mStrSQLQuery & ",PARTY_DETAIL_PARTY_CD"
            mStrSQLQuery = mStrSQLQuery & ",PAX"
            mStrSQLQuery = mStrSQLQuery & ",USERID"
            mStrSQLQuery = mStrSQLQuery & ",USERNAME"
            mStrSQLQuery = mStrSQLQuery & ",STATIONID"
            mStrSQLQuery = mStrSQLQuery & ",STATIONNAME"
            mStrSQLQuery = mStrSQLQuery & ",LOC_CODE"
            mStrSQLQuery = mStrSQLQuery & ",Driver_Id"
            mStrSQLQuery = mStrSQLQuery & ",Driver_Name"
            mStrSQLQuery = mStrSQLQuery & ",CustomerID"
            mStrSQLQuery = mStrSQLQuery & ",bill_note"
            mStrSQLQuery = mStrSQLQuery & ",Print_Seq_Number_Bill"
            mStrSQLQuery = mStrSQLQuery & ") select "

            mStrSQLQuery = mStrSQLQuery & mNewRefNo
            mStrSQLQuery = mStrSQLQuery & ",D_C_P_REF_NO"
            mStrSQLQuery = mStrSQLQuery & ",OrderType"
            mStrSQLQuery = mStrSQLQuery & ",'" & Format(M_Proc_Get_Server_Date_Time, "dd-MMM-yyyy hh:mm tt") & "'"
            mStrSQLQuery = mStrSQLQuery & ",PARTY_CD"
            mStrSQLQuery = mStrSQLQuery & ",0"
            mStrSQLQuery = mStrSQLQuery & ",PARTY_DETAIL_PARTY_CD"
            mStrSQLQuery = mStrSQLQuery & ",PAX"
            mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("user_id"))
            mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(0).Item("USER_NAME").ToString.Trim.Replace("'", "''") & "'"
            mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("STATION_ID"))
            mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(0).Item("STATION_NAME").ToString.Trim.Replace("'", "''") & "'"
            mStrSQLQuery = mStrSQLQuery & ",LOC_CODE"
            mStrSQLQuery = mStrSQLQuery & ",Driver_ID"
            mStrSQLQuery = mStrSQLQuery & ",Driver_Name"
            mStrSQLQuery = mStrSQLQuery & ",CustomerID"
            mStrSQLQuery = mStrSQLQuery & ",bill_note"
            mStrSQLQuery = mStrSQLQuery & ",0"
            mStrSQLQuery = mStrSQLQuery & " from fi_giishead where ref_no =" & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("REF_NO"))

            ExecuteSQL_Current_Session(mStrSQLQuery, mErrorString)
            If mErrorString.Trim <> "" Then
                Throw New Exception(mErrorString)
            End If


            mStrSQLQuery = "update FI_LAST_REF_NO set LAST_REF_NO=" & mNewRefNo
            ExecuteSQL_Current_Session(mStrSQLQuery, mErrorString)
            If mErrorString.Trim <> "" Then
                Throw New Exception(mErrorString)
            End If


            If mDataSet.Tables(0).Rows.Count > 0 Then

                For lNCnt As Integer = 0 To mDataSet.Tables(0).Rows.Count - 1

                    ' Moves the line by changing its REF_NO. A Record_No that is not on pInvoiceNo
                    ' matches no row and changes nothing.
                    mStrSQLQuery = "update FI_GIISFTR SET REF_NO =" & mNewRefNo
                    mStrSQLQuery = mStrSQLQuery & " WHERE REF_NO =" & pInvoiceNo
                    mStrSQLQuery = mStrSQLQuery & " and   Record_no =" & SQL_Numeric_Text(mDataSet.Tables(0).Rows(lNCnt).Item("Record_No"))

                    ExecuteSQL_Current_Session(mStrSQLQuery, mErrorString)
                    If mErrorString.Trim <> "" Then
                        Throw New Exception(mErrorString)
                    End If

                Next

            End If


            ' Only one audit row is written, filled from XML row 0, with no item or quantity
            ' columns.
            mStrSQLQuery = "insert into FI_Split_Invoice("
            mStrSQLQuery = mStrSQLQuery & " Old_Ref_No"
            mStrSQLQuery = mStrSQLQuery & ",New_Ref_No"
            mStrSQLQuery = mStrSQLQuery & ",User_ID"
            mStrSQLQuery = mStrSQLQuery & ",User_Name"
            mStrSQLQuery = mStrSQLQuery & ",Station_ID"
            mStrSQLQuery = mStrSQLQuery & ",Station_Name"
            mStrSQLQuery = mStrSQLQuery & ",MAC_ID"
            mStrSQLQuery = mStrSQLQuery & ",Event_DateTime"
            mStrSQLQuery = mStrSQLQuery & ",loc_code"
            mStrSQLQuery = mStrSQLQuery & ",unique_guid"
            mStrSQLQuery = mStrSQLQuery & ") values("
            mStrSQLQuery = mStrSQLQuery & pInvoiceNo
            mStrSQLQuery = mStrSQLQuery & "," & mNewRefNo
            mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("user_id"))
            mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(0).Item("user_name").ToString.Trim.Replace("'", "''") & "'"
            mStrSQLQuery = mStrSQLQuery & "," & SQL_Numeric_Text(mDataSet.Tables(0).Rows(0).Item("Station_id"))
            mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(0).Item("Station_name").ToString.Trim.Replace("'", "''") & "'"
            mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(0).Item("MAC_ID").ToString.Trim.Replace("'", "''") & "'"
            mStrSQLQuery = mStrSQLQuery & ",'" & mDataSet.Tables(0).Rows(0).Item("Event_DateTime").ToString.Trim.Replace("'", "''") & "'"
            mStrSQLQuery = mStrSQLQuery & ",'" & M_Company_Data.LOC_CODE.Trim & "'"
            mStrSQLQuery = mStrSQLQuery & ",'" & System.Guid.NewGuid().ToString("N") & "'"
            mStrSQLQuery = mStrSQLQuery & ")"

            ExecuteSQL_Current_Session(mStrSQLQuery, mErrorString)
            If mErrorString.Trim <> "" Then
                Throw New Exception(mErrorString)
            End If

        Catch ex As Exception
            ' Rolls back the OLE DB transaction and returns False through Err_Save, leaving
            ' X_New_Invoice_no unchanged.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            GoTo Err_Save
        End Try


        mOleDBTransaction.Commit()
        mDataSet.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        X_New_Invoice_no = mNewRefNo
        X_Return_String = "Successfully Split, New Invoice No : " & mNewRefNo

        Return True
Err_Save:
        Exit Function

    End Function

    ''' <summary>
    ''' Turns the value into trimmed text (Nothing and DBNull become "") and accepts it only if it
    ''' parses as an invariant-culture decimal with an optional sign and decimal point. "-12.5"
    ''' passes, while "1,000", "1e3" and "" throw. The checked text is returned unchanged, so what
    ''' goes into the SQL is exactly what was checked. A throw inside a split's Try rolls the split
    ''' back.
    ''' </summary>
    Private Function SQL_Numeric_Text(ByVal pValue As Object) As String
        Dim mText As String = Convert.ToString(pValue).Trim
        Dim mNumber As Decimal
        If Not Decimal.TryParse(mText, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, mNumber) Then
            Throw New Exception("Invalid numeric value : " & mText)
        End If
        Return mText
    End Function

    ''' <summary>
    ''' Opens the shared OLE DB connection without a transaction, adds a Mode column to
    ''' FI_Rights_Master, and fills it by Right_ID range. No step checks mErrorString, so every
    ''' update runs whether or not the ALTER succeeded.
    ''' </summary>
    Private Sub Update_Fi_Right_Master_Mode_Type()

        Dim mStrSQL As String = ""
        Dim mErrorString As String = ""
        Dim mDataSet As New DataSet
        Dim mCommandTimeOut As Integer = 2
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBCommand.Connection = mOleDBCnn

        mStrSQL = "alter table FI_Rights_Master add Mode varchar(50)"
        ExecuteSQL_Current_Session(mStrSQL, mErrorString)

        ' IDs up to 999 are Transactions, 1001 to 1015 plus 1021 and 1027 are Master, and 1016 to
        ' 1020 and 1022 to 1026 are Report. Right_ID 1000 and IDs above 1027 are left as they are.
        mStrSQL = "update FI_Rights_Master set mode='Transactions'"
        mStrSQL = mStrSQL & " where Right_ID <= 999"
        ExecuteSQL_Current_Session(mStrSQL, mErrorString)

        mStrSQL = "update FI_Rights_Master set mode='Master'"
        mStrSQL = mStrSQL & " where Right_ID > 1000 and  Right_ID <= 1015"
        ExecuteSQL_Current_Session(mStrSQL, mErrorString)

        mStrSQL = "update FI_Rights_Master set mode='Master'"
        mStrSQL = mStrSQL & " where Right_ID in(1027,1021) "
        ExecuteSQL_Current_Session(mStrSQL, mErrorString)

        mStrSQL = "update FI_Rights_Master set mode='Report'"
        mStrSQL = mStrSQL & " where Right_ID >= 1016 and  Right_ID <= 1020"
        ExecuteSQL_Current_Session(mStrSQL, mErrorString)

        mStrSQL = "update FI_Rights_Master set mode='Report'"
        mStrSQL = mStrSQL & " where Right_ID >= 1022 and  Right_ID <= 1026"
        ExecuteSQL_Current_Session(mStrSQL, mErrorString)


        mDataSet.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()


    End Sub

    ''' <summary>
    ''' Replaces each character with its Asc code, zero-padded to three digits by adding "00" in
    ''' front and keeping the last three. "&lt;" (60) becomes "060", so "&lt;a&gt;" becomes
    ''' "060097062" and the output is three times the input length.
    ''' </summary>
    Public Function Encryption_Xml(ByVal X_Xml As String) As String

        Dim mReturn_Xml As String = ""

        Dim mLengthOfXML As Int64 = X_Xml.Trim.Length

        For lValue As Int64 = 1 To mLengthOfXML
            mReturn_Xml = mReturn_Xml & Microsoft.VisualBasic.Right("00" & Asc(Microsoft.VisualBasic.Mid(X_Xml, lValue, 1)), 3)
        Next
        Return mReturn_Xml

    End Function

    ''' <summary>
    ''' Reverses Encryption_Xml by reading three digits at a time and turning each group back into a
    ''' character with Chr, so "060097062" gives "&lt;a&gt;". The input must be all digits with a
    ''' length that is a multiple of three, because a non-numeric group makes CInt throw.
    ''' </summary>
    Public Function Decryption_Xml(ByVal X_Xml As String) As String


        Dim mReturn_Xml As String = ""

        Dim mLengthOfXML As Int64 = X_Xml.Trim.Length

        For lValue As Int64 = 1 To mLengthOfXML Step 3
            mReturn_Xml = mReturn_Xml & Chr(CInt(Microsoft.VisualBasic.Mid(X_Xml, lValue, 3)))
        Next

        Return mReturn_Xml

    End Function

End Class
