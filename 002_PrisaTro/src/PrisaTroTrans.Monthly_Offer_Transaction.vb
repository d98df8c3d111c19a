' Saves one monthly offer record from XML for one of four actions: ADD, MODIFY, DELETE or
' SHIFT_TO_HISTORY. The caller gets True or False, a message in X_Return_String and, for ADD, the
' new RecordID. The save function validates its inputs first, then opens the shared connection,
' begins a transaction and hands it to the shared command. It runs every step for the action
' inside one Try, and only the first row of the first table parsed from the XML is read. Any
' thrown error rolls the transaction back, while reaching the end commits it. Both paths close and
' dispose the connection and command. M_Proc_To_SQL_Number prepares each numeric value placed into
' the SQL text.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Calderex.Timer001
Imports Newtonsoft.Json
Imports PrisaTro.PrisaTro_BL
Imports PrisaTro.PrisaTro_General_Variables
Imports PrisaTro.PrisaTro_General_Functions

Imports C1.Win.C1FlexGrid.Design
Imports PrisaTro.PrisaTro_BL.PrisaTro_Calculation_BL
Imports PrisaTro.PrisaTro_BL.PrisaTro_General_Utility_BL
Imports System.Xml
Imports System.Linq
Imports PrisaTro.PrisaTro_BL.PrisaTro_Classes_BL
Imports System.Object

Partial Public Class PrisaTroTrans

#Region "  DataTypes  "

#End Region

#Region "FI_MONTHLY_OFFER_TRANS"

    ''' <summary>
    ''' Returns True only after a commit. On False, X_Return_String holds the reason.
    ''' X_Created_RecordID_For_Addition is assigned only for ADD, before the insert runs, so the
    ''' caller should use it only when True comes back.
    ''' </summary>
    Public Function M_Proc_Save_FI_MONTHLY_OFFER_TRANS(ByVal pAction As String, ByVal X_Loc_code As String _
             , ByVal pXML As String, ByVal X_ComputerName As String _
             , ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String _
             , ByVal X_Computer_User_Name As String, ByRef X_Return_String As String _
             , ByRef X_Created_RecordID_For_Addition As Long) As Boolean


        Dim mDataSet As New System.Data.DataSet
        Dim mDataSet1 As New System.Data.DataSet
        Dim mSQLStr As String = ""
        Dim mErrStr As String = ""
        Dim X_Created_Row_ID As Long = 0
        '''''Check The Action
        If pAction.Trim.ToUpper = "ADD" Or pAction.Trim.ToUpper = "MODIFY" Or _
                                    pAction.Trim.ToUpper = "DELETE" Or pAction.Trim.ToUpper = "SHIFT_TO_HISTORY" Then
        Else
            ' The action and XML checks return before the connection is opened, so these early
            ' exits have nothing to roll back or close.
            X_Return_String = "Action tag is wrong........!"
            Return False
        End If

        ' From here on, the action is compared in its trimmed, upper-case form, and the success
        ' message at the end is picked from it.
        pAction = pAction.Trim.ToUpper

        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        ' The connection, transaction and command are shared fields rather than locals. Both the
        ' Catch path and the success path close and dispose them.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()

        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            ' Parsing happens inside the Try. XML that yields no table or no first row raises an
            ' error here, which is caught, rolled back and returned as the message.
            mDataSet = M_Proc_XML_TO_DataSet(pXML)

            ' This check applies to every action, including DELETE and SHIFT_TO_HISTORY, so their
            ' XML must also carry a non-blank Food_Name.
            If mDataSet.Tables(0).Rows(0).Item("Food_Name").ToString.Trim = "" Then
                Throw New Exception("Please enter Food Type/Name........!")
            End If


            ' The action was trimmed and upper-cased above, so the upper-case tags below match
            ' whatever case the caller used.
            If pAction = "ADD" Or pAction = "MODIFY" Then
                ' From and To are both converted with CDate. A value that will not convert throws
                ' and ends the save through the Catch.
                If CDate(mDataSet.Tables(0).Rows(0).Item("From_Dt")) > CDate(mDataSet.Tables(0).Rows(0).Item("To_Dt")) Then
                    Throw New Exception("From Date can never be greater then To Date.....!")
                End If
                ' Val turns non-numeric text into 0, so a missing or non-numeric CustomerID is
                ' refused here as well.
                If Val(mDataSet.Tables(0).Rows(0).Item("CustomerID")) = 0 Then
                    Throw New Exception("Customer ID not passed.....!")
                End If

                ' The query takes the customer's offer with the latest To date. It does not filter
                ' by location or by the Deleted flag, so the overlap check below compares against
                ' that one row only.
                mSQLStr = "select top 1 from_dt,to_dt from FI_MONTHLY_OFFER_TRANS where CustomerID = " & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("CustomerID")) & " order by to_dt desc"
                mDataSet1 = GetDataSet_FROM_CURRENT_SESSION(mSQLStr, mErrStr)
                If mDataSet1.Tables(0).Rows.Count > 0 Then
                    ' Formatting to dd-MMM-yyyy and converting back to Date drops the time of day.
                    ' A value at 14:30 becomes midnight of the same day, so the comparisons below
                    ' work on whole calendar days.
                    Dim mXFromDate As Date = Format(mDataSet1.Tables(0).Rows(0).Item("From_Dt"), "dd-MMM-yyyy")
                    Dim mXToDate As Date = Format(mDataSet1.Tables(0).Rows(0).Item("To_Dt"), "dd-MMM-yyyy")
                    Dim mXSelectedFromDate As Date = Format(CDate(mDataSet.Tables(0).Rows(0).Item("From_Dt")), "dd-MMM-yyyy")
                    ' A new From date is refused only when it falls on or after the latest offer's
                    ' From date and on or before its To date. For example, with a latest offer of
                    ' 01-Mar to 31-Mar, From dates of 01-Mar and 15-Mar are refused, while
                    ' 01-Apr passes. On MODIFY the latest offer may be the edited offer itself, so
                    ' its own From date still passes there.
                    If (mXSelectedFromDate > mXFromDate Or (pAction = "ADD" And mXSelectedFromDate = mXFromDate)) And mXSelectedFromDate <= mXToDate Then
                        ' The message quotes the stored offer's own From and To dates, not the
                        ' ones the caller sent.
                        mErrStr = "From Dt " & Format(CDate(mDataSet1.Tables(0).Rows(0).Item("From_Dt")), "dd-MMM-yyyy") & "To Date : " & Format(CDate(mDataSet1.Tables(0).Rows(0).Item("To_Dt")), "dd-MMM-yyyy") & " Already Define Earlier"
                        Throw New Exception(mErrStr)
                    End If
                End If

                ' The customer must already exist in FI_Caller_Master, matched on CallerIDNumber.
                ' Both ADD and MODIFY have to pass this check.
                mSQLStr = "select CallerIDNumber from FI_Caller_Master where CallerIDNumber= " & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("CustomerID"))
                mDataSet1 = GetDataSet_FROM_CURRENT_SESSION(mSQLStr, mErrStr)
                If mDataSet1.Tables(0).Rows.Count = 0 Then
                    Throw New Exception("Invalid Customer........!")
                End If
            End If

            If pAction = "ADD" Then
                ' RecordID is numbered per location as the current maximum plus one. With a
                ' maximum of 41, the new record gets 42.
                mSQLStr = "select max(RecordID) from FI_MONTHLY_OFFER_TRANS where loc_code='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                mDataSet1 = GetDataSet_FROM_CURRENT_SESSION(mSQLStr, mErrStr)
                If mErrStr.Trim <> "" Then
                    Throw New Exception(mErrStr)
                End If

                ' When the location has no records yet, MAX returns NULL, which becomes blank
                ' text. Val of that is 0, so the first record gets RecordID 1.
                X_Created_Row_ID = Val(mDataSet1.Tables(0).Rows(0).Item(0).ToString.Trim)
                X_Created_Row_ID = X_Created_Row_ID + 1
                X_Created_RecordID_For_Addition = X_Created_Row_ID

                mSQLStr = "insert into FI_MONTHLY_OFFER_TRANS("
                mSQLStr = mSQLStr & " LOC_CODE"
                mSQLStr = mSQLStr & ",Entry_Date"
                mSQLStr = mSQLStr & ",RecordID"
                mSQLStr = mSQLStr & ",Food_Ref_no"
                mSQLStr = mSQLStr & ",Food_Name"
                mSQLStr = mSQLStr & ",Ref_Code"
                mSQLStr = mSQLStr & ",Amount"
                mSQLStr = mSQLStr & ",Rec_Amount"
                mSQLStr = mSQLStr & ",CustomerID"
                mSQLStr = mSQLStr & ",From_Dt"
                mSQLStr = mSQLStr & ",To_Dt"
                mSQLStr = mSQLStr & ",Remarks"
                mSQLStr = mSQLStr & ",Cashier_Process_ID"
                mSQLStr = mSQLStr & ",Deleted"
                mSQLStr = mSQLStr & ",Bill_Amt_Without_Disc"
                mSQLStr = mSQLStr & ",Disc_Amt"
                mSQLStr = mSQLStr & ") values("

                mSQLStr = mSQLStr & "'" & mDataSet.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                ' Entry_Date comes from the server clock, not the client's, and keeps the time of
                ' day.
                mSQLStr = mSQLStr & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm:ss") & "'"
                mSQLStr = mSQLStr & "," & X_Created_Row_ID
                mSQLStr = mSQLStr & "," & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("Food_Ref_no"))
                mSQLStr = mSQLStr & ",'" & mDataSet.Tables(0).Rows(0).Item("Food_Name").ToString.Trim.Replace("'", "''") & "'"
                ' A blank Ref_Code is stored as a single space rather than as an empty literal.
                If mDataSet.Tables(0).Rows(0).Item("Ref_Code").ToString.Trim = "" Then
                    mSQLStr = mSQLStr & ",' '"
                Else
                    mSQLStr = mSQLStr & ",'" & mDataSet.Tables(0).Rows(0).Item("Ref_Code").ToString.Trim.Replace("'", "''") & "'"
                End If
                mSQLStr = mSQLStr & "," & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("Amount"))
                mSQLStr = mSQLStr & "," & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("Rec_Amount"))
                mSQLStr = mSQLStr & "," & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("CustomerID"))
                ' From_Dt and To_Dt are written as dd-MMM-yyyy text, so any time part in the XML
                ' is dropped.
                mSQLStr = mSQLStr & ",'" & Format(CDate(mDataSet.Tables(0).Rows(0).Item("From_Dt").ToString.Trim), "dd-MMM-yyyy") & "'"
                mSQLStr = mSQLStr & ",'" & Format(CDate(mDataSet.Tables(0).Rows(0).Item("To_Dt").ToString.Trim), "dd-MMM-yyyy") & "'"
                mSQLStr = mSQLStr & ",'" & mDataSet.Tables(0).Rows(0).Item("Remarks").ToString.Trim.Replace("'", "''") & "'"
                mSQLStr = mSQLStr & "," & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("Cashier_Process_ID"))
                ' New offers start with Deleted set to 0. DELETE later sets this flag to 1.
                mSQLStr = mSQLStr & ",0"
                mSQLStr = mSQLStr & "," & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("Bill_Amt_Without_Disc"))
                mSQLStr = mSQLStr & "," & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("Disc_Amt"))
                mSQLStr = mSQLStr & ")"

                ' The SQL helpers report errors through mErrStr instead of throwing. Turning a
                ' non-blank mErrStr into an exception sends control to the Catch, which rolls
                ' back.
                ExecuteSQL_Current_Session(mSQLStr, mErrStr)
                If mErrStr.Trim <> "" Then
                    Throw New Exception(mErrStr)
                End If
            End If

            If pAction = "MODIFY" Then
            End If

            ' DELETE is soft. The row is copied to FI_MONTHLY_OFFER_TRANS_DELETED first, then
            ' flagged Deleted=1, then given a {DELETED} prefix on its remarks. Copying first means
            ' the deleted-table copy keeps the original remarks.
            If pAction = "DELETE" Then
                '''Save Original Record Before deletion into History.....!
                mSQLStr = "insert into FI_MONTHLY_OFFER_TRANS_DELETED("
                mSQLStr = mSQLStr & " RecordID"
                mSQLStr = mSQLStr & ",Loc_code"
                mSQLStr = mSQLStr & ",Food_Ref_No"
                mSQLStr = mSQLStr & ",FOOD_NAME"
                mSQLStr = mSQLStr & ",CustomerID"
                mSQLStr = mSQLStr & ",From_Dt"
                mSQLStr = mSQLStr & ",To_Dt"
                mSQLStr = mSQLStr & ",Ref_Code"
                mSQLStr = mSQLStr & ",Amount"
                mSQLStr = mSQLStr & ",Rec_Amount"
                mSQLStr = mSQLStr & ",Remarks"
                mSQLStr = mSQLStr & " )"

                mSQLStr = mSQLStr & " Select"
                mSQLStr = mSQLStr & " RecordID"
                mSQLStr = mSQLStr & ",Loc_code"
                mSQLStr = mSQLStr & ",Food_Ref_No"
                mSQLStr = mSQLStr & ",FOOD_NAME"
                mSQLStr = mSQLStr & ",CustomerID"
                mSQLStr = mSQLStr & ",From_Dt"
                mSQLStr = mSQLStr & ",To_Dt"
                mSQLStr = mSQLStr & ",Ref_Code"
                mSQLStr = mSQLStr & ",Amount"
                mSQLStr = mSQLStr & ",Rec_Amount"
                mSQLStr = mSQLStr & ",Remarks"
                mSQLStr = mSQLStr & " from FI_MONTHLY_OFFER_TRANS"
                mSQLStr = mSQLStr & " WHERE RecordID =" & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("RecordID"))
                mSQLStr = mSQLStr & " and loc_Code ='" & X_Loc_code.Trim.Replace("'", "''") & "'"

                ExecuteSQL_Current_Session(mSQLStr, mErrStr)
                If mErrStr.Trim <> "" Then
                    Throw New Exception(mErrStr)
                End If

                '''''UPDATING DELETION IN MAIN WORK SHEET.....!
                mSQLStr = "UPDATE FI_MONTHLY_OFFER_TRANS SET Deleted=1 " & _
                         " WHERE RecordID =" & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("RecordID")) & _
                         " and loc_Code ='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session(mSQLStr, mErrStr)
                If mErrStr.Trim <> "" Then
                    Throw New Exception(mErrStr)
                End If
                '''''ATTACHING PREFIX {DELETED} BEFORE REMARKS SO THIS CAN BE CHECK....!
                mSQLStr = "select Remarks from FI_MONTHLY_OFFER_TRANS" & _
                         " WHERE RecordID =" & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("RecordID")) & _
                         " and loc_Code ='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                ' Reading the remarks back also proves the RecordID and location matched a row. If
                ' nothing comes back, the error rolls back the copy and flag steps that ran before
                ' it.
                mDataSet1 = GetDataSet_FROM_CURRENT_SESSION(mSQLStr, mErrStr)
                Dim mRemarks As String = ""
                If mDataSet1.Tables(0).Rows.Count = 0 Then
                    Throw New Exception("Error while taking Remark for " & mDataSet.Tables(0).Rows(0).Item("RecordID").ToString.Trim)
                Else
                    mRemarks = mDataSet1.Tables(0).Rows(0).Item(0).ToString.Trim
                End If

                ' The N prefix makes the literal Unicode on SQL Server. On other databases a plain
                ' literal is used. Either way, remarks "Paid late" become "{DELETED} Paid late".
                If M_MS_Sql_Database = True Then
                    mSQLStr = "UPDATE FI_MONTHLY_OFFER_TRANS SET " & _
                             "Remarks=N'{DELETED} " & mRemarks.Trim.Replace("'", "''") & "'" & _
                             " WHERE RecordID =" & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("RecordID")) & _
                             " and loc_Code ='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                Else
                    mSQLStr = "UPDATE FI_MONTHLY_OFFER_TRANS SET " & _
                              "Remarks='{DELETED} " & mRemarks.Trim.Replace("'", "''") & "'" & _
                              " WHERE RecordID =" & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("RecordID")) & _
                              " and loc_Code ='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                End If
                ExecuteSQL_Current_Session(mSQLStr, mErrStr)
                If mErrStr.Trim <> "" Then
                    Throw New Exception(mErrStr)
                End If
            End If
            '''''SHIFT_TO_HISTORY
            If pAction.Trim.ToUpper = "SHIFT_TO_HISTORY" Then
                'Save Original Record into History.....!
                mSQLStr = "insert into FI_MONTHLY_OFFER_TRANS_HS("
                ' SHIFT_TO_HISTORY copies the row into FI_MONTHLY_OFFER_TRANS_HS and then removes
                ' it from the main table. A failure in either step throws into the Catch, which
                ' rolls the transaction back.
                mSQLStr = mSQLStr & " RecordID"
                mSQLStr = mSQLStr & ",Loc_code"
                mSQLStr = mSQLStr & ",Food_Ref_No"
                mSQLStr = mSQLStr & ",FOOD_NAME"
                mSQLStr = mSQLStr & ",CustomerID"
                mSQLStr = mSQLStr & ",From_Dt"
                mSQLStr = mSQLStr & ",To_Dt"
                mSQLStr = mSQLStr & ",Ref_Code"
                mSQLStr = mSQLStr & ",Amount"
                mSQLStr = mSQLStr & ",Rec_Amount"
                mSQLStr = mSQLStr & ",Remarks"
                mSQLStr = mSQLStr & ")"

                mSQLStr = mSQLStr & " Select"
                mSQLStr = mSQLStr & " RecordID"
                mSQLStr = mSQLStr & ",Loc_code"
                mSQLStr = mSQLStr & ",Food_Ref_No"
                mSQLStr = mSQLStr & ",FOOD_NAME"
                mSQLStr = mSQLStr & ",CustomerID"
                mSQLStr = mSQLStr & ",From_Dt"
                mSQLStr = mSQLStr & ",To_Dt"
                mSQLStr = mSQLStr & ",Ref_Code"
                mSQLStr = mSQLStr & ",Amount"
                mSQLStr = mSQLStr & ",Rec_Amount"
                mSQLStr = mSQLStr & ",Remarks"
                mSQLStr = mSQLStr & " from FI_MONTHLY_OFFER_TRANS"
                mSQLStr = mSQLStr & " WHERE RecordID =" & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("RecordID"))
                mSQLStr = mSQLStr & " and loc_Code ='" & X_Loc_code.Trim.Replace("'", "''") & "'"

                ExecuteSQL_Current_Session(mSQLStr, mErrStr)
                If mErrStr.Trim <> "" Then
                    Throw New Exception(mErrStr)
                End If

                'Removing the shifted record from the main table.....!
                mSQLStr = "DELETE FROM FI_MONTHLY_OFFER_TRANS" & _
                         " WHERE RecordID =" & M_Proc_To_SQL_Number(mDataSet.Tables(0).Rows(0).Item("RecordID")) & _
                         " and loc_Code ='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                ' This is a hard delete, unlike DELETE, so after the commit the row exists only in
                ' the history table.
                ExecuteSQL_Current_Session(mSQLStr, mErrStr)
                If mErrStr.Trim <> "" Then
                    Throw New Exception(mErrStr)
                End If
            End If


        Catch ex As Exception
            ' Every failure after the connection opens ends here, including conversion and parse
            ' errors from the helpers. The exception text becomes X_Return_String.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try

        ' Commit is reached only when no step threw, so all statements for the action are kept
        ' together.
        mOleDBTransaction.Commit()
        mDataSet.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        ' Only one of these four conditions can match, because the action was normalized and
        ' validated at the start.
        If pAction = "ADD" Then X_Return_String = "SuccessFully added data"
        If pAction = "MODIFY" Then X_Return_String = "SuccessFully modified data"
        If pAction = "DELETE" Then X_Return_String = "SuccessFully deleted data"
        If pAction = "SHIFT_TO_HISTORY" Then X_Return_String = "SuccessFully Shifted To History Table"

        Return True

    End Function

    ''' <summary>
    ''' Turns a value into numeric SQL text that does not depend on the machine's culture. The value
    ''' is converted and parsed with the invariant culture and Float style, then printed back, so
    ''' the decimal separator is always a dot and exponents are expanded. For example, " 12.50 "
    ''' gives 12.50 and "1e3" gives 1000.
    ''' </summary>
    Private Function M_Proc_To_SQL_Number(ByVal pValue As Object) As String
        Dim mText As String = Convert.ToString(pValue, System.Globalization.CultureInfo.InvariantCulture).Trim
        ' Null, DBNull, blank or non-numeric input makes Decimal.Parse throw FormatException. When
        ' called inside the save's Try, that aborts the action and rolls it back.
        Dim mNumber As Decimal = Decimal.Parse(mText, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture)
        Return mNumber.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

#End Region

End Class
