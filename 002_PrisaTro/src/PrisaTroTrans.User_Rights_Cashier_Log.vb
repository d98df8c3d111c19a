' Records cashier check-in and check-out per station and copies user rights from one user to
' another, using connection, command and transaction fields shared across the class. Each saving
' method opens a connection and begins a transaction, then runs its statements through the
' current-session query helpers. On any thrown exception it rolls back, closes the connection and
' returns False with a message in the ByRef string; otherwise it commits, closes and returns True.
' The cashier log picks OleDb or SqlClient objects by M_MS_Access_Database, and its commit or
' rollback follows the same branch as the open. The date and company-tag helpers supply the
' cashier log with its timestamp and with the tag that selects which clock to use.
Imports ThinkSoftLib001.ThinkCryptoLibrary001

Imports System.Xml
Imports System.Data.SqlClient

Imports System.Printing


Imports System.Drawing.Printing

Imports System.Drawing.Imaging
Imports System.Drawing

Imports System.Xml.Serialization
Imports System.Security.Cryptography


Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Imports System.Convert

Imports System.Math


Partial Public Class PrisaTroTrans


#Region "FI_User_From_To_Rights"

    ''' <summary>
    ''' Replaces the target user's rights at one location with a copy of the source user's rights at
    ''' that location, as one transaction. Returns False with the message in X_Return_String when
    ''' the location is blank, the source user has no rights rows, or any statement reports an
    ''' error.
    ''' </summary>
    Public Function M_Proc_Save_FI_User_From_To_Rights(ByVal X_Loc_code As String, ByVal X_User_From_ID As Int16, ByVal X_User_To_ID As Int16, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean

        Dim mDataSet As New DataSet
        Dim mRecordSet As New DataSet
        Dim mvarINSERT_SQL As String = ""
        Dim mvarReturn_String As String = ""
        Dim mvarREcord_ID As Int16 = 0


        ' This check runs before any connection is opened, so a blank location returns without
        ' touching the database.
        If X_Loc_code.Trim = "" Then
            X_Return_String = "Sorry Location Code missing............!"
            Return False
        End If

        ' Open and BeginTransaction sit outside the Try, so a failure here reaches the caller as
        ' an exception rather than as a False return.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction()

        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try

            ' The source-user check filters on User_ID alone, across every location.
            mvarINSERT_SQL = "select user_id from FI_User_Rights_Master where User_ID=" & X_User_From_ID.ToString.Trim

            mDataSet = GetDataSet_FROM_CURRENT_SESSION(mvarINSERT_SQL, mvarReturn_String)

            If mDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Sorry From User does not have any right......!")
            End If

            ' The delete runs before the insert, so the target ends up with exactly the source's
            ' rights for this location rather than a merge. The helper reports errors through
            ' mvarReturn_String instead of throwing, so each call is followed by a check that
            ' turns a non-empty message into an exception that reaches the rollback.
            mvarINSERT_SQL = "delete from FI_User_Rights_Master where loc_code = '" & X_Loc_code.Trim.Replace("'", "''") & "'" & _
                " and user_ID=" & X_User_To_ID.ToString.Trim

            ExecuteSQL_Current_Session(mvarINSERT_SQL, mvarReturn_String)

            If mvarReturn_String.Trim <> "" Then Throw New Exception(mvarReturn_String)

            ' INSERT ... SELECT copies each Right_ID row of the source at this location and
            ' substitutes the target's ID. For example, source 5 with rights 1, 4 and 9 gives
            ' target 7 the rows (loc, 7, 1), (loc, 7, 4) and (loc, 7, 9).
            mvarINSERT_SQL = "insert into FI_User_Rights_Master(Loc_Code,User_ID,Right_ID)" & _
                " select Loc_Code," & X_User_To_ID.ToString.Trim & ",Right_ID from FI_User_Rights_Master " & _
                " where loc_code = '" & X_Loc_code.Trim.Replace("'", "''") & "' and user_ID=" & X_User_From_ID.ToString.Trim


            ExecuteSQL_Current_Session(mvarINSERT_SQL, mvarReturn_String)

            If mvarReturn_String.Trim <> "" Then Throw New Exception(mvarReturn_String)



        Catch ex As Exception
            ' The rollback also undoes the delete, so a failed copy leaves the target's previous
            ' rights in place.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()

            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

            X_Return_String = ex.Message
            Return False

        End Try

        ' The commit is reached only when the Try block finished without an exception.
        mOleDBTransaction.Commit()

        mDataSet.Dispose()


        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        X_Return_String = "SuccessFully defined rights.........!"

        Return True

    End Function
#End Region

#Region "M_Proc_Save_FI_Cashier_IN_OUT_Log"

    ''' <summary>
    ''' Opens or closes a cashier session for a station. IN inserts a new FI_Cashier_IN_OUT_Log row.
    ''' OUT finds the station's open row, where Cashier_OUT_Datetime is null, totals the payments
    ''' tied to it and stamps the close. Both actions run in one transaction. On failure,
    ''' X_Return_String holds the error text followed by whatever SQL was being built at the time.
    ''' </summary>
    Public Function M_Proc_Save_FI_Cashier_IN_OUT_Log(ByVal pAction As String, _
                                                    ByVal X_User_ID As Int16, _
                                                    ByVal X_StationID As Int16, _
                                                    ByVal X_Cashier_IN_OUT_Amount As Double, _
                                                    ByVal X_ComputerName As String, _
                                                    ByVal X_Computer_IP As String, _
                                                    ByVal X_MAC_ADDRESS As String, _
                                                    ByVal X_Computer_User_Name As String, _
                                                    ByVal X_LOC_CODE As String, _
                                                    ByVal X_Denomination_String As String, _
                                                    ByVal x_NormalCheckOut As Boolean, _
                                                    ByRef X_Return_String As String) As Boolean

        Dim mDataSet As New DataSet
        Dim mRecordSet As New DataSet
        Dim mvarINSERT_SQL As String = ""

        Dim mvarReturn_String As String = ""
        Dim mvarEmploy_ID As Int16 = 0
        Dim mvarRecord_ID As Int16 = 0

        Dim mvarSale_Amount As Double = 0
        Dim mvarCash_Sale_Amount_Only As Double = 0

        Dim mvarOther_Pay_Rec_Amount As Double = 0
        Dim mvarCompTag As String = ""

        ' The action match trims the value and ignores case, so " in " is accepted. Any other
        ' value returns before a connection is opened.
        If pAction.Trim.ToUpper = "IN" Or pAction.Trim.ToUpper = "OUT" Then
        Else
            X_Return_String = "Action tag is wrong Should be IN/OUT........!"
            Return False
        End If

        If X_User_ID = 0 Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If


        ' The flag chooses which set of shared connection objects is opened. The Catch block and
        ' the final commit test the same flag, so the matching transaction is the one that gets
        ' ended.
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

        ' Shift times come from the database clock, except for the TALROVIK company tag, which takes
        ' the local clock instead.
        Dim mvarDateTime As Date = M_Proc_Get_Server_Date_Time_Current_Session()

        mvarCompTag = M_Proc_Get_Company_Tag_Current_Session()

        If mvarCompTag = "TALROVIK" Then
            ' The local time is formatted to text and then converted back into the Date variable.
            mvarDateTime = Format(Now, "dd-MMM-yyyy hh:mm:ss tt")

        End If


            ' An open session for the station is a row with no check-out time. Its Record_ID,
            ' taken from the first row returned, becomes the row that the OUT branch closes; a
            ' value of zero means there is no open session.
            mvarINSERT_SQL = "select Record_ID from  FI_Cashier_IN_OUT_Log where StationID=" & X_StationID & " and Cashier_OUT_Datetime is null"

            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mvarINSERT_SQL, mvarReturn_String, True)

            If mvarReturn_String.Trim <> "" Then
                Throw New Exception(mvarReturn_String)
            End If

            If mDataSet.Tables(0).Rows.Count > 0 Then
                mvarRecord_ID = mDataSet.Tables(0).Rows(0)(0).ToString.Trim
            End If

            If pAction.Trim.ToUpper = "IN" Then

                If mvarRecord_ID > 0 Then
                    X_Return_String = "Sorry Already Cashier Log IN for station : " & X_StationID
                    ' The SQL text is blanked before throwing because the Catch appends
                    ' mvarINSERT_SQL to the message. This keeps an unrelated statement out of the
                    ' validation messages.
                    mvarINSERT_SQL = ""
                    Throw New Exception(X_Return_String)
                End If

                ' A user may hold only one open session at a time, across all stations.
                mvarINSERT_SQL = "select Record_ID from  FI_Cashier_IN_OUT_Log where User_ID=" & X_User_ID & " and Cashier_OUT_Datetime is null"

                mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mvarINSERT_SQL, mvarReturn_String, True)

                If mvarReturn_String.Trim <> "" Then
                    Throw New Exception(mvarReturn_String)
                End If

                If mDataSet.Tables(0).Rows.Count > 0 Then

                    X_Return_String = "Sorry Already Cashier IN From Another Station"
                    mvarINSERT_SQL = ""
                    Throw New Exception(X_Return_String)
                End If

                ' Genrating Record_ID

                mvarINSERT_SQL = "select max(Record_ID) from FI_Cashier_IN_OUT_Log "
                ' On SQL Server these lock hints keep the read range locked for the rest of the
                ' reading transaction. As a result, a concurrent check-in cannot read the same
                ' maximum before this row is inserted.
                If M_MS_Access_Database = False Then mvarINSERT_SQL = mvarINSERT_SQL & "with (updlock, holdlock) "
                mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mvarINSERT_SQL, mvarReturn_String, True)

                ' MAX over an empty table returns one NULL row; its ToString is empty and Val
                ' returns 0, so the first ID is 1. When the current maximum is 41, the new ID is
                ' 42.
                If mDataSet.Tables(0).Rows.Count = 0 Then
                    mvarRecord_ID = 1
                Else
                    If Val(mDataSet.Tables(0).Rows(0)(0).ToString.Trim) = 0 Then
                        mvarRecord_ID = 1
                    Else
                        mvarRecord_ID = Val(mDataSet.Tables(0).Rows(0)(0).ToString.Trim) + 1
                    End If
                End If

                'INSERT IN
                mvarINSERT_SQL = "insert into FI_Cashier_IN_OUT_Log(Record_ID,User_ID,StationID,Cashier_IN_Datetime,Cashier_IN_Amount,Other_Pay_Rec_Amount,LOC_CODE,Cashier_IN_Denominations)"
                mvarINSERT_SQL = mvarINSERT_SQL & " values("

                mvarINSERT_SQL = mvarINSERT_SQL & mvarRecord_ID

                mvarINSERT_SQL = mvarINSERT_SQL & "," & X_User_ID

                mvarINSERT_SQL = mvarINSERT_SQL & "," & X_StationID

                mvarINSERT_SQL = mvarINSERT_SQL & "," & "'" & Format(mvarDateTime, "dd-MMM-yyy hh:mm:ss tt") & "'"

                mvarINSERT_SQL = mvarINSERT_SQL & "," & X_Cashier_IN_OUT_Amount

                '' it will be Zero
                mvarINSERT_SQL = mvarINSERT_SQL & "," & "0"

                mvarINSERT_SQL = mvarINSERT_SQL & ",'" & X_LOC_CODE.Trim.Replace("'", "''") & "'"

                mvarINSERT_SQL = mvarINSERT_SQL & ",'" & X_Denomination_String.Replace("'", "''") & "'"

                mvarINSERT_SQL = mvarINSERT_SQL & ")"


                ExecuteSQL_Current_Session_NEW(mvarINSERT_SQL, mvarReturn_String)

                If mvarReturn_String.Trim <> "" Then
                    Throw New Exception(mvarReturn_String)
                End If

            End If


            If pAction.Trim.ToUpper = "OUT" Then

                ' A check-out needs the open row that was found for this station.
                If mvarRecord_ID = 0 Then
                    mvarINSERT_SQL = ""
                    Throw New Exception("Sorry Yet no Cashier Log IN..........!")
                End If

                ' A normal check-out re-reads the open station row and rejects it when a different
                ' user checked in. When x_NormalCheckOut is False, this check is skipped and any
                ' user can close the station's session.
                If x_NormalCheckOut = True Then

                    mvarINSERT_SQL = "Select  User_ID,Cashier_IN_Datetime,Record_ID" & _
                    " From FI_Cashier_IN_OUT_Log a" & _
                    " Where StationID = " & X_StationID & _
                    " And Cashier_OUT_Datetime Is null"


                    mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mvarINSERT_SQL, mvarReturn_String, True)

                    If mvarReturn_String.Trim <> "" Then
                        Throw New Exception(mvarReturn_String)
                    End If

                    If mDataSet.Tables(0).Rows.Count = 0 Then
                        mvarINSERT_SQL = ""
                        Throw New Exception("Sorry Yet no Cashier Log IN (Check Properly)..........!")
                    End If

                    If Val(X_User_ID) <> Val(mDataSet.Tables(0).Rows(0).Item("User_ID")) Then
                        mvarINSERT_SQL = ""
                        Throw New Exception("Sorry Cashier in with different user..........!")
                    End If

                End If


                ' Sale_Amount is the sum of every settled payment linked to this session. SUM over
                ' no rows yields NULL, which is mapped to 0.
                mvarINSERT_SQL = "select sum(BC_AmountPaid) from FI_Payment_SETTLED where Record_ID_FI_Cashier_IN_OUT_Log=" & mvarRecord_ID

                mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mvarINSERT_SQL, mvarReturn_String, True)

                If mvarReturn_String.Trim <> "" Then
                    Throw New Exception(mvarReturn_String)
                End If

                If mDataSet.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(mDataSet.Tables(0).Rows(0)(0)) = True Then
                        mvarSale_Amount = 0
                    Else
                        mvarSale_Amount = Val(mDataSet.Tables(0).Rows(0)(0))
                    End If
                End If


                ' The cash-only total restricts the same sum to payment codes whose method type is
                ' 'Cash'. For example, settled payments of 500 cash and 300 card give a
                ' Sale_Amount of 800 and a Cash_Sale_Amount_Only of 500.
                mvarINSERT_SQL = "select sum(BC_AmountPaid) from FI_Payment_SETTLED" & _
                 " where Payment_Code in (select code from FI_Payment_Method_Master where type in ('Cash'))" & _
                 " and  Record_ID_FI_Cashier_IN_OUT_Log=" & mvarRecord_ID

                mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mvarINSERT_SQL, mvarReturn_String, True)

                If mvarReturn_String.Trim <> "" Then
                    Throw New Exception(mvarReturn_String)
                End If

                If mDataSet.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(mDataSet.Tables(0).Rows(0)(0)) = True Then
                        mvarCash_Sale_Amount_Only = 0
                    Else
                        mvarCash_Sale_Amount_Only = Val(mDataSet.Tables(0).Rows(0)(0))
                    End If
                End If

                ' Other receipts are summed from FI_PAY_REC_OTHERS for this session where
                ' Payment_Code is 1. An empty or NULL result leaves the amount at 0.
                mRecordSet = GetDataSet_FROM_CURRENT_SESSION_NEW("select sum(Amount) from FI_PAY_REC_OTHERS" & _
                " where Record_ID_FI_Cashier_ID =" & mvarRecord_ID & _
                " and Payment_Code = 1", mvarReturn_String, True)

                If mvarReturn_String.Trim <> "" Then
                    Throw New Exception(mvarReturn_String)
                End If

                If mRecordSet.Tables(0).Rows.Count = 0 Then
                    mvarOther_Pay_Rec_Amount = 0
                Else
                    If IsDBNull(mRecordSet.Tables(0).Rows(0)(0)) = True Then
                        mvarOther_Pay_Rec_Amount = 0
                    Else
                        mvarOther_Pay_Rec_Amount = mRecordSet.Tables(0).Rows(0)(0).ToString.Trim
                    End If

                End If

                ' The check-out writes the closing time, the closing user, the counted amount and
                ' the three totals into the same row. Setting Cashier_OUT_Datetime also removes
                ' the row from the open-session checks above.
                mvarINSERT_SQL = "update FI_Cashier_IN_OUT_Log "
                mvarINSERT_SQL = mvarINSERT_SQL & " set Cashier_OUT_Datetime = '" & Format(mvarDateTime, "dd-MMM-yyy hh:mm:ss tt") & "' "

                mvarINSERT_SQL = mvarINSERT_SQL & ",Cashier_OUT_ID=" & X_User_ID.ToString.Trim

                mvarINSERT_SQL = mvarINSERT_SQL & ",Cashier_OUT_Amount=" & X_Cashier_IN_OUT_Amount

                mvarINSERT_SQL = mvarINSERT_SQL & ",Sale_Amount=" & mvarSale_Amount

                mvarINSERT_SQL = mvarINSERT_SQL & ",Cash_Sale_Amount_Only =" & mvarCash_Sale_Amount_Only

                mvarINSERT_SQL = mvarINSERT_SQL & ",Other_Pay_Rec_Amount =" & mvarOther_Pay_Rec_Amount

                mvarINSERT_SQL = mvarINSERT_SQL & ",Cashier_OUT_Denominations ='" & X_Denomination_String.Replace("'", "''") & "'"

                mvarINSERT_SQL = mvarINSERT_SQL & " WHERE Record_ID =" & mvarRecord_ID

                ExecuteSQL_Current_Session_NEW(mvarINSERT_SQL, mvarReturn_String)

                If mvarReturn_String.Trim <> "" Then
                    Throw New Exception(mvarReturn_String)
                End If


            End If

        Catch ex As Exception
            mDataSet.Dispose()
            mRecordSet.Dispose()

            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()

                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else

                mSqlBeginTrans.Rollback()
                mSqlCommand.Dispose()

                mSqlCnn.Close()
                mSqlCnn.Dispose()

            End If
            ' The exception message and the SQL statement that was being built are joined into one
            ' returned string.
            X_Return_String = ex.Message + mvarINSERT_SQL
            Return False

        End Try

        ' Reached only when no exception was thrown, so the commit below applies every statement
        ' run above.
        mDataSet.Dispose()
        mRecordSet.Dispose()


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

#End Region

#Region "M_Proc_Get_Server_Date_Time"

    ''' <summary>
    ''' Reads the database clock: now() for Access and getdate() for SQL Server. The first cell is
    ''' formatted as day-month-year text with a 12-hour time, then converted back to Date on return.
    ''' </summary>
    Public Function M_Proc_Get_Server_Date_Time() As Date

        Dim mvarSQL As String = ""
        Dim mvarReturn_String As String = ""
        Dim mRecordset As New DataSet

        If M_MS_Access_Database = True Then
            mvarSQL = "select now()"
        Else
            mvarSQL = "select getdate()"
        End If

        mRecordset = GetDataSet(mvarSQL, mvarReturn_String, "")

        Return Format(mRecordset.Tables(0).Rows(0)(0), "dd-MMM-yyyy hh:mm:ss tt")

    End Function

    ''' <summary>
    ''' Runs the same query through the current-session helper and returns the formatted text. The
    ''' cashier log converts that text to a Date.
    ''' </summary>
    Public Function M_Proc_Get_Server_Date_Time_Current_Session() As String


        Dim mvarSQL As String = ""
        Dim mvarReturn_String As String = ""
        Dim mRecordset As New DataSet

        If M_MS_Access_Database = True Then
            mvarSQL = "select now()"
        Else
            mvarSQL = "select getdate()"
        End If

        mRecordset = GetDataSet_FROM_CURRENT_SESSION_NEW(mvarSQL, mvarReturn_String, True)

        Return Format(mRecordset.Tables(0).Rows(0)(0), "dd-MMM-yyyy hh:mm:ss tt")

    End Function

#End Region


#Region "M_Proc_Get_Company_Tag"

    ''' <summary>
    ''' Returns the trimmed comp_tag from the first row of fi_company_master. It returns an empty
    ''' string when the query reports an error or the value is NULL.
    ''' </summary>
    Public Function M_Proc_Get_Company_Tag() As String

        Dim mvarSQL As String = ""
        Dim mvarReturn_String As String = ""
        Dim mRecordset As New DataSet

        mvarSQL = " select comp_tag from fi_company_master"

        mRecordset = GetDataSet(mvarSQL, mvarReturn_String, "")

        If mvarReturn_String.Trim = "" Then

            If IsDBNull(mRecordset.Tables(0).Rows(0)(0)) Then
                Return ""
            Else
                Return mRecordset.Tables(0).Rows(0)(0).ToString.Trim
            End If

        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Runs the same lookup through the current-session helper. The cashier log compares the result
    ''' with one tag to decide whether to use the local clock.
    ''' </summary>
    Public Function M_Proc_Get_Company_Tag_Current_Session() As String

        Dim mvarSQL As String = ""
        Dim mvarReturn_String As String = ""
        Dim mRecordset As New DataSet

        mvarSQL = " select comp_tag from fi_company_master"

        mRecordset = GetDataSet_FROM_CURRENT_SESSION_NEW(mvarSQL, mvarReturn_String, True)

        If mvarReturn_String.Trim = "" Then

            If IsDBNull(mRecordset.Tables(0).Rows(0)(0)) Then
                Return ""
            Else
                Return mRecordset.Tables(0).Rows(0)(0).ToString.Trim
            End If

        Else
            Return ""
        End If

    End Function

#End Region


End Class
