' Saves single records to three master tables (payment-mode links, payment methods and staff) from
' XML sent by the caller. It works against either an Access database through OLE DB or SQL Server,
' chosen by M_MS_Access_Database. Each public save function follows one path: check the action tag
' and XML, load the XML into a DataSet and validate its first row, open the class-level connection
' and begin a transaction, run the ADD, MODIFY or DELETE statement built as SQL text, then commit
' or roll back and close. Every outcome comes back as True or False with a message in
' X_Return_String. Two private helpers at the end prepare text and numeric values before they are
' placed into the SQL literals.
Imports System
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Globalization.CultureInfo
Imports VelriTia.VelriTia


Partial Public Class PrisaTroTrans

#Region "Data & variables"

#End Region


#Region "Trans  functions"

#Region "Save Provider"

    ''' <summary>
    ''' Adds, modifies or deletes one Mode_Master_Link row described by the first row of the XML's
    ''' first table. Returns True with a success message after commit. Returns False with the reason
    ''' in X_Return_String when validation fails, or after rollback when any statement in the
    ''' transaction fails.
    ''' </summary>
    Public Function M_Proc_Save_Mode_Master_Link(ByVal pAction As String, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean

        Dim Ds As New DataSet
        Dim Dsmax As New DataSet

        Dim strSQL As String = ""
        Dim strERROR_MESSAGE As String = ""
        ' Both keys are Short. If the current maximum is 32767, the +1 below overflows, and the
        ' exception is caught inside the transaction's Try and rolled back.
        Dim Mode_Code_Link As Short = 0
        Dim Record_ID As Short = 0

  
        ' The comparison trims and uppercases, so " modify " is accepted and stored as "MODIFY".
        ' Every later branch compares against this normalised value.
        If pAction.Trim.ToUpper = "ADD" Or pAction.Trim.ToUpper = "MODIFY" Or pAction.Trim.ToUpper = "DELETE" Then
            pAction = pAction.Trim.ToUpper
        Else
            X_Return_String = "Action tag is wrong........!"
            Return False
        End If
        ' A string of only spaces counts as empty and is rejected before any parsing.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        ' Parsing and field checks share this Try. Malformed XML, XML with no table or no row, or
        ' a missing column all raise an exception whose message is returned. No connection is open
        ' yet, so nothing needs releasing.
        Try
            Ds = M_Proc_XML_TO_DataSet(pXML)

            ' Only the name, other name and status are checked here. The key columns and Order_by
            ' are checked later by M_Proc_Sql_Number, which throws inside the transaction and
            ' causes a rollback when they are not numeric.
            If Ds.Tables(0).Rows(0)("Mode_Name_Link").ToString.Trim = "" Then
                X_Return_String = "Please enter Provider Name........!"
                Return False
            End If

            If Ds.Tables(0).Rows(0)("Mode_Name_Link_Oth").ToString.Trim = "" Then
                X_Return_String = "Please enter Provider Other Name........!"
                Return False
            End If

            If Ds.Tables(0).Rows(0)("Status").ToString.Trim = "" Then
                X_Return_String = "Please enter Status........!"
                Return False
            End If

        Catch ex As Exception
            X_Return_String = ex.Message
            Return False
        End Try


        ' The connection, command and transaction are class-level fields shared by all three save
        ' functions, and each call reopens and disposes them, so one instance runs one save at a
        ' time. Opening sits outside both Try blocks, so an exception from Open or
        ' BeginTransaction reaches the caller instead of becoming a False return.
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

        If M_MS_Access_Database Then
            Dsmax = GetDataSet_FROM_CURRENT_SESSION_NEW("select now()", strERROR_MESSAGE, True) ' Only for Access, as no GetDate() function so used
        Else
            Dsmax = GetDataSet_FROM_CURRENT_SESSION_NEW("select getdate()", strERROR_MESSAGE, True)
        End If

        Try
            ' New keys are read inside the same transaction as the insert and set to one more than
            ' the current maximum.
            If pAction = "ADD" Then

                'Code 
                strSQL = "select max(Record_ID) from Mode_Master_Link "
                Dsmax = GetDataSet_FROM_CURRENT_SESSION_NEW(strSQL, strERROR_MESSAGE, True)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)
                ' When the table is empty, MAX returns NULL, whose text is empty, and Val turns
                ' that into 0, so the first Record_ID is 1. With a maximum of 41 the new value is
                ' 42.
                Record_ID = Val(Dsmax.Tables(0).Rows(0).Item(0).ToString.Trim)
                Record_ID = Record_ID + 1

                strSQL = "select max(Mode_Code_Link) from Mode_Master_Link "
                Dsmax = GetDataSet_FROM_CURRENT_SESSION_NEW(strSQL, strERROR_MESSAGE, True)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)
                ' Mode_Code_Link is numbered over the whole table, not per Mode_Code_Master, so it
                ' never repeats across masters.
                Mode_Code_Link = Val(Dsmax.Tables(0).Rows(0).Item(0).ToString.Trim)
                Mode_Code_Link = Mode_Code_Link + 1


                ' The column list and the value list below must stay in the same order. Text
                ' values are quoted after quote-doubling, and numbers go in bare after the numeric
                ' check.
                strSQL = "insert into Mode_Master_Link("
                strSQL = strSQL & " Mode_Code_Master"
                strSQL = strSQL & ",Mode_code_link"
                strSQL = strSQL & ",Mode_Name_link"
                strSQL = strSQL & ",Mode_Name_Link_Oth"
                strSQL = strSQL & ",Record_ID"
                strSQL = strSQL & ",Status"
                strSQL = strSQL & ",Order_by"

                strSQL = strSQL & ") values("

                ' An empty or non-numeric Mode_Code_Master or Order_by makes M_Proc_Sql_Number
                ' throw FormatException here, which rolls the transaction back.
                strSQL = strSQL & "" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Mode_Code_Master").ToString.Trim) & ""
                strSQL = strSQL & "," & Mode_Code_Link & ""
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Mode_Name_link").ToString.Trim) & "'"
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Mode_Name_Link_Oth").ToString.Trim) & "'"
                strSQL = strSQL & "," & Record_ID & ""
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Status").ToString.Trim) & "'"
                strSQL = strSQL & "," & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Order_by").ToString.Trim) & ""

                strSQL = strSQL & ")"


                Call ExecuteSQL_Current_Session_NEW(strSQL, strERROR_MESSAGE)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)
            End If

            ' The row is found by the pair Mode_Code_Master and Mode_Code_Link taken from the XML.
            ' Both key columns are left unchanged, and only the descriptive columns are rewritten.
            If (pAction = "MODIFY") Then


                strSQL = "UPDATE Mode_Master_Link " & _
                        " SET  "
                strSQL = strSQL & " Mode_Name_link='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Mode_Name_link").ToString.Trim) & "'"
                strSQL = strSQL & ",Mode_Name_Link_Oth='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Mode_Name_Link_Oth").ToString.Trim) & "'"
                strSQL = strSQL & ",Status='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Status").ToString.Trim) & "'"
                strSQL = strSQL & ",Order_by=" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Order_by").ToString.Trim) & ""

                strSQL = strSQL & " WHERE Mode_Code_Master =" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Mode_Code_Master").ToString.Trim) & ""
                strSQL = strSQL & " and Mode_Code_Link =" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Mode_Code_Link").ToString.Trim) & ""

                Call ExecuteSQL_Current_Session_NEW(strSQL, strERROR_MESSAGE)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)
            End If

            ' Deletion uses the same two-column key and checks no other table before removing the
            ' row.
            If pAction = "DELETE" Then
              
                    strSQL = "DELETE FROM Mode_Master_Link" & _
                             " WHERE Mode_Code_Master =" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Mode_Code_Master").ToString.Trim) & ""
                strSQL = strSQL & " and Mode_Code_Link =" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Mode_Code_Link").ToString.Trim) & ""
                Call ExecuteSQL_Current_Session_NEW(strSQL, strERROR_MESSAGE)
                If strERROR_MESSAGE.Trim <> "" Then
                    ' strSQL is cleared so the returned message carries only the error text, not
                    ' the statement.
                    strSQL = ""
                    Throw New Exception(strERROR_MESSAGE)
                End If

            End If
            If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)

        Catch ex As Exception
            ' Any failure after the transaction started ends here. The transaction is rolled back
            ' before the connection is closed, so no partial insert, update or delete survives.
            If M_MS_Access_Database Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                Ds.Dispose()

            Else
                mSqlBeginTrans.Rollback()
                If Ds IsNot Nothing Then Ds.Dispose()
                If Dsmax IsNot Nothing Then Dsmax.Dispose()

                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If

            ' The message and the SQL text are joined with no separator. For example, a failing
            ' update returns the error text immediately followed by "UPDATE Mode_Master_Link ...".
            X_Return_String = ex.Message & strSQL

            Return False
        End Try


        ' Commit is reached only when the whole Try finished without an exception. After that, the
        ' datasets, command and connection are released.
        If M_MS_Access_Database Then
            mOleDBTransaction.Commit()
            Ds.Dispose()
            Dsmax.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            Ds.Dispose()
            Dsmax.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If


        ' The success text is chosen from the normalised action, so exactly one of these three
        ' branches runs.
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

#End Region


#Region "FI_Payment_Method_Master"

    ''' <summary>
    ''' Adds, modifies or deletes one FI_Payment_Method_Master row from the first XML row. A delete
    ''' is refused while the code is still used in FI_Payment_SETTLED or FI_Payment. Returns True
    ''' after commit, otherwise False with the reason in X_Return_String.
    ''' </summary>
    Public Function M_Proc_Save_FI_Payment_Method_Master(ByVal pAction As String, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean

        Dim Ds As New DataSet
        Dim Dschk As New DataSet

        Dim strSQL As String = ""
        Dim strERROR_MESSAGE As String = ""
        Dim Code As Short = 0

        ' The Then branch is empty on purpose, so only invalid tags fall to the Else. The value is
        ' normalised later, inside the parsing Try.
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
            Ds = M_Proc_XML_TO_DataSet(pXML)
            pAction = pAction.Trim.ToUpper


            ' Field checks are skipped for DELETE, so a delete request only needs a numeric Code.
            If pAction <> "DELETE" Then

                If Ds.Tables(0).Rows(0).Item("Type").ToString.Trim = "" Then
                    strSQL = ""
                    X_Return_String = "Please enter Type........!"
                    Return False
                End If
                If Ds.Tables(0).Rows(0).Item("Name").ToString.Trim = "" Then
                    strSQL = ""
                    X_Return_String = "Please enter Name........!"
                    Return False
                End If
                ' Val reads the leading number, so "0", "-1", "" and "abc" give 0 or less and are
                ' rejected, while "2.5" passes. "1.5x" passes here with 1.5, but it later fails
                ' M_Proc_Sql_Number and rolls back.
                If Val(Ds.Tables(0).Rows(0).Item("Conversion").ToString.Trim) <= 0 Then
                    strSQL = ""
                    X_Return_String = "Sorry wrong Conversion........!"
                    Return False
                End If
                If Ds.Tables(0).Rows(0).Item("Name_Of_Country").ToString.Trim = "" Then
                    strSQL = ""
                    X_Return_String = "Please enter Name Of Country........!"
                    Return False
                End If

                If Ds.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim = "" Then
                    strSQL = ""
                    X_Return_String = "Please Select Active-Inactive........!"
                    Return False
                End If


            End If

        Catch ex As Exception
            X_Return_String = ex.Message
            Return False
        End Try


        ' Same connection and transaction setup as the other save functions, using the shared
        ' class-level objects.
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

            Dim X_Date As Date = M_Proc_Get_Server_Date_Time_Current_Session()

            If pAction = "ADD" Then
                'Code 
                strSQL = "select max(Code) from FI_Payment_Method_Master "
                Dschk = GetDataSet_FROM_CURRENT_SESSION_NEW(strSQL, strERROR_MESSAGE, True)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)
                ' As with the link table, an empty table gives Code 1, and a maximum of 9 gives
                ' 10. A maximum of 32767 overflows the Short and rolls back.
                Code = Val(Dschk.Tables(0).Rows(0).Item(0).ToString.Trim)
                Code = Code + 1

                ' The insert has twelve columns, and the values that follow must keep the same
                ' order.
                strSQL = "insert into FI_Payment_Method_Master("

                strSQL = strSQL & " Code"
                strSQL = strSQL & ",Type"
                strSQL = strSQL & ",Name"
                strSQL = strSQL & ",Conversion"
                strSQL = strSQL & ",Name_Of_Country"
                strSQL = strSQL & ",Order_By"
                strSQL = strSQL & ",Allowed_Mode_To"
                strSQL = strSQL & ",Active_InActive"
                strSQL = strSQL & ",Fix_Disc_Per"
                strSQL = strSQL & ",Disc_From_Dt"
                strSQL = strSQL & ",Disc_To_dt"
                strSQL = strSQL & ",Disc_Remark"
                strSQL = strSQL & ") values("

                strSQL = strSQL & " " & Code & ""
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Type").ToString.Trim) & "'"
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Name").ToString.Trim) & "'"
                strSQL = strSQL & "," & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Conversion").ToString.Trim) & ""
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Name_Of_Country").ToString.Trim) & "'"
                strSQL = strSQL & "," & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Order_By").ToString.Trim) & ""
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Allowed_Mode_To").ToString.Trim) & "'"
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim) & "'"
                ' Fix_Disc_Per and Order_By must parse as numbers. An empty value throws here and
                ' undoes the transaction.
                strSQL = strSQL & "," & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Fix_Disc_Per").ToString.Trim) & ""
                ' Both discount dates are passed as quoted text exactly as received, so the
                ' database interprets their format.
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Disc_From_Dt").ToString.Trim) & "'"
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Disc_To_dt").ToString.Trim) & "'"
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Disc_Remark").ToString.Trim) & "'"

                strSQL = strSQL & ")"


                Call ExecuteSQL_Current_Session_NEW(strSQL, strERROR_MESSAGE)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)
            End If


            ' Every non-key column is overwritten for the row whose Code matches the XML, so the
            ' caller must send the full record, not just changed fields.
            If (pAction = "MODIFY") Then

                strSQL = "UPDATE FI_Payment_Method_Master " & _
                        " SET  "
                strSQL = strSQL & " Type='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Type").ToString.Trim) & "'"
                strSQL = strSQL & ",Name='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Name").ToString.Trim) & "'"
                strSQL = strSQL & ",Conversion=" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Conversion").ToString.Trim) & ""
                strSQL = strSQL & ",Name_Of_Country='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Name_Of_Country").ToString.Trim) & "'"
                strSQL = strSQL & ",Order_By=" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Order_By").ToString.Trim) & ""
                strSQL = strSQL & ",Allowed_Mode_To='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Allowed_Mode_To").ToString.Trim) & "'"
                strSQL = strSQL & ",Active_InActive='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim) & "'"
                strSQL = strSQL & ",Fix_Disc_Per=" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Fix_Disc_Per").ToString.Trim) & ""
                strSQL = strSQL & ",Disc_From_Dt='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Disc_From_Dt").ToString.Trim) & "'"
                strSQL = strSQL & ",Disc_To_dt='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Disc_To_dt").ToString.Trim) & "'"
                strSQL = strSQL & ",Disc_Remark='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Disc_Remark").ToString.Trim) & "'"


                strSQL = strSQL & " WHERE Code=" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Code").ToString.Trim) & ""
                Call ExecuteSQL_Current_Session_NEW(strSQL, strERROR_MESSAGE)

                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)

            End If

            If pAction = "DELETE" Then

                ' Any row in FI_Payment_SETTLED with this Payment_Code blocks the delete. TOP 1 is
                ' used because only existence matters.
                strSQL = "select  top 1 Payment_Code from FI_Payment_SETTLED where Payment_Code  = " & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Code").ToString.Trim)
                Dschk = GetDataSet_FROM_CURRENT_SESSION_NEW(strSQL, strERROR_MESSAGE, True)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)

                If Dschk.Tables(0).Rows.Count > 0 Then
                    ' strSQL is cleared so the caller sees only the refusal text, and the throw
                    ' leads to rollback.
                    strSQL = ""
                    strERROR_MESSAGE = "Sorry as record found at Payment Settled table....!"
                    Throw New Exception(strERROR_MESSAGE)
                End If


                ' A second guard does the same check against FI_Payment. The delete runs only when
                ' neither table references the code.
                strSQL = "select top 1 Payment_Code from FI_Payment where Payment_Code = " & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Code").ToString.Trim)
                Dschk = GetDataSet_FROM_CURRENT_SESSION_NEW(strSQL, strERROR_MESSAGE, True)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)

                If Dschk.Tables(0).Rows.Count > 0 Then
                    strSQL = ""
                    strERROR_MESSAGE = "Sorry as record found at Payment  table....!"
                    Throw New Exception(strERROR_MESSAGE)
                End If

                strSQL = "DELETE FROM FI_Payment_Method_Master" & _
                         " WHERE Code =" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Code").ToString.Trim) & ""
                Call ExecuteSQL_Current_Session_NEW(strSQL, strERROR_MESSAGE)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)

            End If

            If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)

        Catch ex As Exception
            ' The datasets are released first, then the transaction is rolled back and the shared
            ' connection closed.
            Ds.Dispose()
            Dschk.Dispose()
            If M_MS_Access_Database Then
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

            ' The message is followed by the last statement text, which is empty after a refused
            ' delete.
            X_Return_String = ex.Message & strSQL

            Return False
        End Try

        ' On success the datasets are released before the commit, since their rows are no longer
        ' needed.
        Ds.Dispose()
        Dschk.Dispose()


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

#End Region

#Region "FI_Staff_Master"

    ''' <summary>
    ''' Adds, modifies or deletes one FI_Staff_Master row. MODIFY and DELETE are limited to the
    ''' location passed in X_Loc_code, while ADD takes LOC_CODE from the XML row. A delete is
    ''' refused while FI_GIISHEAD still has rows for the staff code.
    ''' </summary>
    Public Function M_Proc_Save_FI_Staff_Master(ByVal pAction As String, ByVal X_Loc_code As String, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean

        Dim Ds As New DataSet
        Dim Dschk As New DataSet

        Dim strSQL As String = ""
        Dim strERROR_MESSAGE As String = ""
        Dim Code As Short = 0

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
            Ds = M_Proc_XML_TO_DataSet(pXML)
            pAction = pAction.Trim.ToUpper


            ' Only Staff_Name is validated, and this check also runs for DELETE, so a delete
            ' request still needs a non-empty Staff_Name in its XML.
            If Ds.Tables(0).Rows(0).Item("Staff_Name").ToString.Trim = "" Then
                X_Return_String = "Please enter Staff Name........!"
                Return False
            End If
 

        Catch ex As Exception
            X_Return_String = ex.Message
            Return False
        End Try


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


        Dim X_Date As Date = M_Proc_Get_Server_Date_Time_Current_Session()

        Try


            If pAction = "ADD" Then
                'Code 
                strSQL = "select max(Code) from FI_Staff_Master "
                ' The next Code is the maximum over the whole table plus one, not per location, so
                ' codes do not repeat across locations. An empty table gives 1.
                Dschk = GetDataSet_FROM_CURRENT_SESSION_NEW(strSQL, strERROR_MESSAGE, True)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)
                Code = Val(Dschk.Tables(0).Rows(0).Item(0).ToString.Trim)
                Code = Code + 1

                strSQL = "insert into FI_Staff_Master("

                strSQL = strSQL & " LOC_CODE"
                strSQL = strSQL & ",Code"
                strSQL = strSQL & ",Staff_Name"
                strSQL = strSQL & ",Mobile_No"
                strSQL = strSQL & ",Active_InActive"
                strSQL = strSQL & ",Auth_Code"
                strSQL = strSQL & ") values("

                ' The inserted location comes from the XML row, not from the X_Loc_code parameter.
                strSQL = strSQL & "'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim) & "'"
                strSQL = strSQL & "," & Code & ""
                ' On SQL Server the name is written as an N'...' literal so it is sent as Unicode
                ' text. The Access path uses a plain quoted literal. Only Staff_Name gets this
                ' treatment.
                If M_MS_Access_Database Then
                    strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Staff_Name").ToString.Trim) & "'"
                Else
                    strSQL = strSQL & ",N'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Staff_Name").ToString.Trim) & "'"
                End If
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Mobile_No").ToString.Trim) & "'"
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim) & "'"
                strSQL = strSQL & ",'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Auth_Code").ToString.Trim) & "'"

                strSQL = strSQL & ")"


                Call ExecuteSQL_Current_Session_NEW(strSQL, strERROR_MESSAGE)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)
            End If


            ' The update matches both Code and X_Loc_code, so a row with the same Code at another
            ' location is left unchanged.
            If (pAction = "MODIFY") Then

                strSQL = "UPDATE FI_Staff_Master " & _
                        " SET  "
                If M_MS_Access_Database Then
                    strSQL = strSQL & " Staff_Name='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Staff_Name").ToString.Trim) & "'"
                Else
                    strSQL = strSQL & " Staff_Name=N'" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Staff_Name").ToString.Trim) & "'"
                End If
                strSQL = strSQL & ",Mobile_No='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Mobile_No").ToString.Trim) & "'"
                strSQL = strSQL & ",Active_InActive='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim) & "'"
                strSQL = strSQL & ",Auth_Code='" & M_Proc_Sql_Text(Ds.Tables(0).Rows(0).Item("Auth_Code").ToString.Trim) & "'"
               
                strSQL = strSQL & " WHERE Code=" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Code").ToString.Trim) & ""
                strSQL = strSQL & " and   Loc_Code='" & M_Proc_Sql_Text(X_Loc_code.Trim) & "'"
                Call ExecuteSQL_Current_Session_NEW(strSQL, strERROR_MESSAGE)

                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)

            End If

            If pAction = "DELETE" Then

                ' Every FI_GIISHEAD row whose Driver_Id equals the staff code is fetched, with no
                ' location filter. Any row at all blocks the delete.
                strSQL = "select driver_id from FI_GIISHEAD where Driver_Id = " & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Code").ToString.Trim)
                Dschk = GetDataSet_FROM_CURRENT_SESSION_NEW(strSQL, strERROR_MESSAGE, True)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)

                If Dschk.Tables(0).Rows.Count > 0 Then
                    ' strSQL still holds the lookup query here, so the returned message ends with
                    ' that query's text.
                    strERROR_MESSAGE = "Sorry as Still invoice is pending for settlement for this Staff....!"
                    Throw New Exception(strERROR_MESSAGE)
                End If

                ' The delete is limited to the given location, like the update.
                strSQL = "DELETE FROM FI_Staff_Master" & _
                         " WHERE Code =" & M_Proc_Sql_Number(Ds.Tables(0).Rows(0).Item("Code").ToString.Trim) & ""
                strSQL = strSQL & " and loc_Code ='" & M_Proc_Sql_Text(X_Loc_code.Trim) & "'"
                Call ExecuteSQL_Current_Session_NEW(strSQL, strERROR_MESSAGE)
                If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)

            End If

            If strERROR_MESSAGE.Trim <> "" Then Throw New Exception(strERROR_MESSAGE)

        Catch ex As Exception
            ' The cleanup order matches the payment method save: datasets first, then rollback and
            ' closing of the shared connection.
            Ds.Dispose()
            Dschk.Dispose()
            If M_MS_Access_Database Then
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

            X_Return_String = ex.Message & strSQL

            Return False
        End Try

        ' On success the datasets are released, then the transaction is committed and the
        ' connection closed.
        Ds.Dispose()
        Dschk.Dispose()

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

#End Region

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal. For example, it's
    ''' becomes it''s, and nothing else in the text changes.
    ''' </summary>
    Private Shared Function M_Proc_Sql_Text(ByVal pValue As String) As String
        Return pValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Checks that a value is numeric before it is placed unquoted into SQL. Anything that does not
    ''' parse raises FormatException, which callers' transaction Try blocks turn into a rollback.
    ''' </summary>
    Private Shared Function M_Proc_Sql_Number(ByVal pValue As String) As String
        Dim X_Number As Decimal
        ' Float style with the invariant culture accepts a sign, a dot as the decimal point, an
        ' exponent and surrounding spaces. So "12.5", "-3" and "1e2" pass, while "", "1,200" and
        ' "12,5" fail.
        If Not Decimal.TryParse(pValue, Globalization.NumberStyles.Float, InvariantCulture, X_Number) Then
            Throw New FormatException("Invalid numeric value: " & pValue)
        End If
        ' The original text is returned, not the parsed Decimal, so the number appears in SQL
        ' exactly as written, for example "007".
        Return pValue
    End Function

#End Region

End Class
