' Saves KOT monitor log rows and maintains monthly offer master records, each from an XML payload
' turned into a DataSet and written inside one transaction. The work runs on the class's shared
' connection, command and transaction fields. Each public function returns a Boolean and passes
' its message back through X_Return_String. On any error it rolls back and closes the connection;
' otherwise it commits and closes. Every numeric value goes through M_SQL_Numeric_Literal, so bad
' numeric input becomes an exception and a rollback. The log saver can use OLE DB or SqlClient,
' chosen by M_MS_Access_Database, while the offer master always uses OLE DB.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Printing
Imports System.Globalization
Partial Public Class PrisaTroTrans
    ''' <summary>
    ''' Inserts one log row per row of the first table whose Display_Station_ID ends up above zero,
    ''' numbering rows in groups. Example with a current max of 10 and rows B(station 3), N(0),
    ''' N(0), B(5): rows 0 to 2 all get Ref_No 11 and station 3, and the last row gets Ref_No 12
    ''' with station 5.
    ''' </summary>
    Public Function M_Proc_Save_KOT_MONITOR_LOG(ByVal X_Loc_code As String, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean
        Dim dsData As New DataSet
        Dim dsData_Ref_No As New DataSet
        Dim pSQLString As String = ""
        Dim pErrorString = ""
        Dim X_Ref_no As Long = 0
        ' The empty XML check runs before any connection is opened, so this return needs no
        ' cleanup.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If
        ' The connection and transaction are opened outside the Try, so a failure here reaches the
        ' caller as an exception instead of a False return.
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
            dsData = M_Proc_XML_TO_DataSet(pXML)

            ' The next number is one above the maximum over the whole table, with no location
            ' filter. An empty table gives one row holding NULL, which the IsDBNull branch turns
            ' into 1.
            pSQLString = "select max(ref_no) from FI_KOT_MONITOR_LOG"
            dsData_Ref_No = GetDataSet_FROM_CURRENT_SESSION_NEW(pSQLString, pErrorString, True)
            If dsData_Ref_No.Tables(0).Rows.Count = 0 Then
                X_Ref_no = 1
            Else
                If Not IsDBNull(dsData_Ref_No.Tables(0).Rows(0).Item(0)) Then
                    ' A stored maximum of 41 gives 42 for the first group in this batch.
                    X_Ref_no = Val(dsData_Ref_No.Tables(0).Rows(0).Item(0)) + 1
                Else
                    X_Ref_no = 1
                End If

            End If

            For i = 0 To dsData.Tables(0).Rows.Count - 1
                ' An "N" row takes its station from the row before it. Because that earlier row
                ' was already overwritten in place, a run of "N" rows inherits the station of the
                ' row that leads the run.
                If i > 0 Then
                    If dsData.Tables(0).Rows(i)("BAR_NONBAR").ToString.Trim = "N" Then
                        If Val(dsData.Tables(0).Rows(i - 1)("Display_Station_ID")) > 0 Then
                            dsData.Tables(0).Rows(i)("Display_Station_ID") = dsData.Tables(0).Rows(i - 1)("Display_Station_ID").ToString.Trim
                        End If
                    End If
                End If
                ' Rows still at station zero or below are skipped entirely. The Ref_No look-ahead
                ' further down then never runs for them.
                If Val(dsData.Tables(0).Rows(i)("Display_Station_ID")) > 0 Then
                    pSQLString = "insert into FI_KOT_MONITOR_LOG("
                    pSQLString = pSQLString & " Ref_No"
                    pSQLString = pSQLString & ",Display_Station_ID"
                    pSQLString = pSQLString & ",Giisftr_Header_ID"
                    pSQLString = pSQLString & ",giisftr_detail_ID"
                    pSQLString = pSQLString & ",ItemID"
                    pSQLString = pSQLString & ",item_cd"
                    pSQLString = pSQLString & ",item_desc"
                    pSQLString = pSQLString & ",Qty"
                    pSQLString = pSQLString & ",kot_no"
                    pSQLString = pSQLString & ",kot_datetime"
                    pSQLString = pSQLString & ",kot_station_id"
                    pSQLString = pSQLString & ",kot_station_name"
                    pSQLString = pSQLString & ",prepared_station_id"
                    pSQLString = pSQLString & ",prepared_station_name"
                    pSQLString = pSQLString & ",prepared_datetime"
                    pSQLString = pSQLString & ",prepared_status"
                    pSQLString = pSQLString & ",accepted_station_id"
                    pSQLString = pSQLString & ",accepted_station_name"
                    pSQLString = pSQLString & ",accepted_user_id"
                    pSQLString = pSQLString & ",acceptede_user_name"
                    pSQLString = pSQLString & ",accpted_status"
                    pSQLString = pSQLString & ",accepted_datetime"
                    pSQLString = pSQLString & ",CustomerID "
                    pSQLString = pSQLString & ",D_C_P_REF_NO "
                    pSQLString = pSQLString & ",OrderType "
                    pSQLString = pSQLString & ",BAR_CODE_NON_BAR_CODE"
                    pSQLString = pSQLString & ",Service_Provider_ID "
                    pSQLString = pSQLString & ",Make_Time"
                    pSQLString = pSQLString & ",Process_Status"
                    pSQLString = pSQLString & ",DeviceID"
                    pSQLString = pSQLString & ",Ackw_status"
                    pSQLString = pSQLString & ",ComboID"
                    pSQLString = pSQLString & ",ComboName"
                    pSQLString = pSQLString & ",Giisftr_Record_No"
                    pSQLString = pSQLString & ") values("
                    ' Ref_No is a Long computed above, so it is concatenated without going through
                    ' M_SQL_Numeric_Literal.
                    pSQLString = pSQLString & X_Ref_no
                    pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("Display_Station_ID"))
                    pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("Giisftr_Header_ID"))
                    pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("giisftr_detail_ID"))
                    pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("ItemID"))
                    ' Doubling single quotes keeps the value inside its SQL string literal.
                    pSQLString = pSQLString & ",'" & dsData.Tables(0).Rows(i)("item_cd").ToString.Trim.Replace("'", "''") & "'"
                    ' Only the SqlClient path uses the N prefix, which makes item_desc a Unicode
                    ' literal there.
                    If M_MS_Access_Database = True Then
                        pSQLString = pSQLString & ",'" & dsData.Tables(0).Rows(i)("item_desc").ToString.Trim.Replace("'", "''") & "'"
                    Else
                        pSQLString = pSQLString & ",N'" & dsData.Tables(0).Rows(i)("item_desc").ToString.Trim.Replace("'", "''") & "'"
                    End If
                    pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("Qty"))
                    pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("kot_no"))
                    ' Strings.Format uses the current culture for the month abbreviation and AM/PM
                    ' marker, and this pattern drops the seconds.
                    pSQLString = pSQLString & ",'" & Format(CDate(dsData.Tables(0).Rows(i)("kot_datetime")), "dd-MMM-yyyy hh:mm tt") & "'"
                    pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("kot_station_id"))
                    pSQLString = pSQLString & ",'" & dsData.Tables(0).Rows(i)("kot_station_name").ToString.Trim.Replace("'", "''") & "'"
                    ' In column order, the prepared and accepted columns start as placeholders.
                    ' Ids, user id and statuses get 0, names get a single space, and both
                    ' datetimes get NULL.
                    pSQLString = pSQLString & ",0"
                    pSQLString = pSQLString & ",' '"
                    pSQLString = pSQLString & ",Null"
                    pSQLString = pSQLString & ",0"
                    pSQLString = pSQLString & ",0"
                    pSQLString = pSQLString & ",' '"
                    pSQLString = pSQLString & ",0"
                    pSQLString = pSQLString & ",' '"
                    pSQLString = pSQLString & ",0"
                    pSQLString = pSQLString & ",Null"
                    ' Only CustomerID, D_C_P_REF_NO and OrderType have NULL fallbacks. A NULL in
                    ' another numeric column becomes empty text, which M_SQL_Numeric_Literal
                    ' rejects, rolling back the whole batch.
                    If Not IsDBNull(dsData.Tables(0).Rows(i)("CustomerID")) Then
                        pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("CustomerID"))
                    Else
                        pSQLString = pSQLString & ",0"
                    End If
                    If Not IsDBNull(dsData.Tables(0).Rows(i)("D_C_P_REF_NO")) Then
                        pSQLString = pSQLString & ",'" & dsData.Tables(0).Rows(i)("D_C_P_REF_NO").ToString.Trim.Replace("'", "''") & "'"
                    Else
                        pSQLString = pSQLString & ",' '"
                    End If
                    If Not IsDBNull(dsData.Tables(0).Rows(i)("OrderType")) Then
                        pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("OrderType"))
                    Else
                        pSQLString = pSQLString & ",0"
                    End If
                    pSQLString = pSQLString & ",'" & dsData.Tables(0).Rows(i)("BAR_NONBAR").ToString.Trim.Replace("'", "''") & "'"
                    pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("Service_Provider_ID"))
                    pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("Make_Time"))
                    ' Process_Status and Ackw_status are stored as 0, and DeviceID receives the
                    ' row's StationName text.
                    pSQLString = pSQLString & ",0"
                    pSQLString = pSQLString & ",'" & dsData.Tables(0).Rows(i)("StationName").ToString.Trim.Replace("'", "''") & "'"
                    pSQLString = pSQLString & ",0"
                    pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("ComboID"))
                    ' ComboName is the only optional column. Any other missing column throws on
                    ' access and rolls everything back.
                    If dsData.Tables(0).Columns.IndexOf("ComboName") >= 0 Then
                        pSQLString = pSQLString & ",'" & dsData.Tables(0).Rows(i)("ComboName").ToString.Trim.Replace("'", "''") & "'"
                    Else
                        pSQLString = pSQLString & ",' '"
                    End If

                    ' The XML's Record_No column feeds Giisftr_Record_No.
                    pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(i)("Record_No"))
                    pSQLString = pSQLString & ")"
                    ' The helper reports failure through pErrorString rather than throwing, so the
                    ' error is rethrown here to reach the rollback.
                    ExecuteSQL_Current_Session_NEW(pSQLString, pErrorString)
                    If pErrorString.Trim <> "" Then
                        Throw New Exception(pErrorString)
                    End If
                    ' Ref_No grows only when the following row is a "B" row, so each "B" row opens
                    ' a new group. The last row has no row after it to check.
                    If dsData.Tables(0).Rows.Count > (i + 1) Then
                        If dsData.Tables(0).Rows(i + 1)("BAR_NONBAR").ToString.Trim = "B" Then
                            X_Ref_no = X_Ref_no + 1
                        End If
                    End If
                End If

            Next
        Catch ex As Exception
            ' Rollback and disposal in the Catch match the success path for whichever provider was
            ' opened.
            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                dsData.Dispose()
            Else
                mSqlBeginTrans.Rollback()
                dsData.Dispose()
                dsData_Ref_No.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If

            X_Return_String = ex.Message
            Return False
        End Try
        ' The commit comes after the loop, so all inserted rows are saved together or not at all.
        dsData.Dispose()
        dsData_Ref_No.Dispose()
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
        X_Return_String = "Successfully Save Kot Monitor Log............!"
        Return True
    End Function
    ''' <summary>
    ''' Adds, modifies or deletes one offer record, read from the first row of the XML's first
    ''' table, scoped to X_Loc_code. ADD numbers the record per location, while MODIFY and DELETE
    ''' target the Ref_no supplied in the XML.
    ''' </summary>
    Public Function M_Proc_Save_FI_MONTHLY_OFFER_MASTER(ByVal pAction As String, ByVal X_Loc_code As String, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean
        Dim dsData As New DataSet
        Dim dsData_Ref_No As New DataSet
        Dim pSQLString As String = ""
        Dim pErrorString = ""
        ' X_Ref_no is a Short, so a location maximum of 32767 overflows on the increment inside
        ' the Try and rolls back.
        Dim X_Ref_no As Short = 0
        pAction = pAction.Trim.ToUpper
        ' The action is trimmed and upper-cased first, so " add" or "Modify" are accepted.
        If pAction.Trim.ToUpper = "ADD" Or pAction.Trim.ToUpper = "MODIFY" Or pAction.Trim.ToUpper = "DELETE" Then
        Else
            X_Return_String = "Action tag is wrong........!"
            Return False
        End If

        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If
        Try

            ' Parsing and the Food_Name check run before the connection opens, so their failures
            ' need no rollback. Food_Name is required even for DELETE.
            dsData = M_Proc_XML_TO_DataSet(pXML)
            If dsData.Tables(0).Rows(0)("Food_Name").ToString.Trim = "" Then
                X_Return_String = "Please enter Food Type/Name........!"
                Return False
            End If

        Catch ex As Exception
            X_Return_String = ex.Message
            Return False
        End Try

        ' As in the log saver, opening happens outside the Try, so connection errors propagate as
        ' exceptions.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn
        '************************************************************
        Try
            If pAction = "ADD" Then
                pSQLString = "select max(ref_no) from FI_MONTHLY_OFFER_MASTER where loc_code='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                dsData_Ref_No = GetDataSet_FROM_CURRENT_SESSION(pSQLString, pErrorString)
                If pErrorString.Trim <> "" Then
                    Throw New Exception(pErrorString)
                End If
                ' A location with no rows yields NULL, which Val turns into 0, so the first record
                ' there gets Ref_no 1.
                X_Ref_no = Val(dsData_Ref_No.Tables(0).Rows(0).Item(0).ToString.Trim)
                X_Ref_no = X_Ref_no + 1
                pSQLString = "insert into FI_MONTHLY_OFFER_MASTER("
                pSQLString = pSQLString & " LOC_CODE"
                pSQLString = pSQLString & ",Ref_no"
                pSQLString = pSQLString & ",Food_Name"
                pSQLString = pSQLString & ",Amount"
                pSQLString = pSQLString & ",Active_InActive"
                pSQLString = pSQLString & ") values("
                ' The stored LOC_CODE is X_Loc_code, the same location the number above was counted
                ' under.
                pSQLString = pSQLString & "'" & X_Loc_code.Trim.Replace("'", "''") & "'"
                pSQLString = pSQLString & "," & X_Ref_no
                pSQLString = pSQLString & ",'" & dsData.Tables(0).Rows(0)("Food_Name").ToString.Trim.Replace("'", "''") & "'"
                pSQLString = pSQLString & "," & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(0)("Amount"))
                pSQLString = pSQLString & ",'" & dsData.Tables(0).Rows(0)("Active_InActive").ToString.Trim.Replace("'", "''") & "'"
                pSQLString = pSQLString & ")"

                ExecuteSQL_Current_Session(pSQLString, pErrorString)
                If pErrorString.Trim <> "" Then
                    Throw New Exception(pErrorString)
                End If
            End If

            ' MODIFY and DELETE affect zero rows without error when Ref_no and location match
            ' nothing, and still commit and report success.
            If pAction = "MODIFY" Then
                pSQLString = "UPDATE FI_MONTHLY_OFFER_MASTER  SET  "
                pSQLString = pSQLString & " Food_Name='" & dsData.Tables(0).Rows(0)("Food_Name").ToString.Trim.Replace("'", "''") & "'"
                pSQLString = pSQLString & ",Amount=" & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(0)("Amount"))
                pSQLString = pSQLString & ",Active_InActive='" & dsData.Tables(0).Rows(0)("Active_InActive").ToString.Trim.Replace("'", "''") & "'"
                pSQLString = pSQLString & " WHERE Ref_No=" & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(0)("Ref_no"))
                pSQLString = pSQLString & " and   Loc_Code='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session(pSQLString, pErrorString)
                If pErrorString.Trim <> "" Then
                    Throw New Exception(pErrorString)
                End If
            End If

            If pAction = "DELETE" Then
                pSQLString = "DELETE FROM FI_MONTHLY_OFFER_MASTER WHERE Ref_no =" & M_SQL_Numeric_Literal(dsData.Tables(0).Rows(0)("Ref_no")) & " and loc_Code ='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session(pSQLString, pErrorString)
                If pErrorString.Trim <> "" Then
                    Throw New Exception(pErrorString)
                End If
            End If
            If pErrorString.Trim <> "" Then
                Throw New Exception(pErrorString)
            End If
        Catch ex As Exception
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try
        '      !******************* Insert Record in Main Master Table  *****!
        mOleDBTransaction.Commit()
        ' dsData_Ref_No is not disposed on this path.
        dsData.Dispose()

        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        ' The success message is chosen by the normalized action, which the earlier check limited
        ' to ADD, MODIFY or DELETE.
        If pAction = "ADD" Then
            X_Return_String = "SuccessFully added data"
        End If
        If pAction = "MODIFY" Then

            X_Return_String = "SuccessFully modified data"
        End If
        If pAction = "DELETE" Then

            X_Return_String = "SuccessFully deleted data"
        End If

        Return True
    End Function

    ''' <summary>
    ''' Formats a value as a bare SQL number. It converts to invariant text and parses it as a
    ''' Decimal allowing sign, decimal point and exponent but no thousands separator, then writes it
    ''' back in invariant form. For example, "1.5E2" becomes "150", while "12,5", empty text or
    ''' DBNull throw. The exception message is what ends up in X_Return_String.
    ''' </summary>
    Private Function M_SQL_Numeric_Literal(ByVal pValue As Object) As String
        Dim pText As String = Convert.ToString(pValue, CultureInfo.InvariantCulture).Trim
        Dim pNumber As Decimal
        If Not Decimal.TryParse(pText, NumberStyles.Float, CultureInfo.InvariantCulture, pNumber) Then
            Throw New Exception("Invalid numeric value '" & pText & "'")
        End If
        ' The output holds only digits, sign and a decimal point, so it can be concatenated into
        ' SQL without quotes.
        Return pNumber.ToString(CultureInfo.InvariantCulture)
    End Function

End Class
