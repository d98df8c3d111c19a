' Adds, modifies or deletes one driver record per call, using the first row of an XML payload. It
' also creates the caller ID settings, customer and call log tables. The driver save checks the
' action and the XML before it opens the shared class-level connection, transaction and command.
' It then runs one branch of SQL through ExecuteSQL_Current_Session, turning any error text into
' an exception. After that it either rolls back or commits, and closes the connection on every
' path past that point. The table update runs each statement in turn, ignoring failures.
Imports System.Drawing.Printing
Imports ThinkSoftLib001
Imports VelriTia
Imports Newtonsoft
Imports System.Data.OleDb
Partial Public Class PrisaTroTrans


    ''' <summary>
    ''' Returns True with a success message, or False with the error text in X_Return_String. Only
    ''' row 0 of the first table in pXML is read. The computer and user arguments are not used by
    ''' this code.
    ''' </summary>
    Public Function M_Proc_Save_FI_Driver_Master(ByVal pAction As String, ByVal X_Loc_code As String, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean
        Dim MyTbl As New DataSet
        Dim X_Table As New DataSet
        Dim pSQLQuery As String = ""
        Dim ErrorMsg As String = ""
        Dim mCode As Short = 0


        'Continue : ADD/Modify/DELETE
        If pAction.Trim.ToUpper = "ADD" Or pAction.Trim.ToUpper = "MODIFY" Or pAction.Trim.ToUpper = "DELETE" Then
        Else
            ' Any other action, including an empty one, is rejected before any database work. The
            ' action is compared trimmed and case-insensitively, so " add " is accepted.
            X_Return_String = "Action tag is wrong........!"
            Return False
        End If
        ' Normalised once, so the later branch tests can compare exactly against the uppercase
        ' names.
        pAction = pAction.Trim.ToUpper

        'Continue : CheckXML Datasett
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        Else
            Try
                MyTbl = M_Proc_XML_TO_DataSet(pXML)
                ' A name of only spaces counts as empty. An XML with no table, no rows or no
                ' Driver_Name column throws here, and the Catch returns that message.
                If MyTbl.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim = "" Then
                    X_Return_String = "Please enter Driver Name........!"
                    Return False
                End If
            Catch EX As Exception
                X_Return_String = EX.Message
                Return False
            End Try
        End If


        ' The connection opens only after validation, so the early returns above leave nothing
        ' open to close.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            'Continue : ADD
            If pAction = "ADD" Then
                ' Codes are numbered per location as max+1. For example, if the existing codes for
                ' the location are 3 and 7, the new code is 8. With no rows, MAX yields NULL,
                ' ToString gives "", Val gives 0 and the code becomes 1.
                pSQLQuery = "select max(Code) " & _
                              "from FI_Driver_Master where loc_code='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                X_Table = GetDataSet_FROM_CURRENT_SESSION(pSQLQuery, ErrorMsg)
                If ErrorMsg.Trim <> "" Then Throw New Exception(ErrorMsg)
                ' mCode is a Short. Once the maximum reaches 32767, the +1 below overflows and
                ' throws, and the Catch rolls back.
                mCode = CShort(Val(X_Table.Tables(0).Rows(0).Item(0).ToString.Trim))
                mCode = mCode + 1


                pSQLQuery = "insert into FI_Driver_Master("
                pSQLQuery = pSQLQuery & " LOC_CODE"
                pSQLQuery = pSQLQuery & ",Code"
                pSQLQuery = pSQLQuery & ",Driver_Name"
                pSQLQuery = pSQLQuery & ",Mobile_No"
                pSQLQuery = pSQLQuery & ",Active_InActive"
                pSQLQuery = pSQLQuery & ",Auth_Code"
                pSQLQuery = pSQLQuery & ") values("

                pSQLQuery = pSQLQuery & "'" & X_Loc_code.Trim.Replace("'", "''") & "'"
                pSQLQuery = pSQLQuery & "," & mCode
                ' The N prefix makes SQL Server store the name as Unicode. The Access path omits
                ' it.
                If M_MS_Access_Database = True Then
                    pSQLQuery = pSQLQuery & ",'" & MyTbl.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim.Replace("'", "''") & "'"
                Else
                    pSQLQuery = pSQLQuery & ",N'" & MyTbl.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim.Replace("'", "''") & "'"
                End If
                ' Each text value has its single quotes doubled, so a value such as O'Neil stays
                ' inside its literal.
                pSQLQuery = pSQLQuery & ",'" & MyTbl.Tables(0).Rows(0).Item("Mobile_No").ToString.Trim.Replace("'", "''") & "'"
                pSQLQuery = pSQLQuery & ",'" & MyTbl.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim.Replace("'", "''") & "'"
                pSQLQuery = pSQLQuery & ",'" & MyTbl.Tables(0).Rows(0).Item("Auth_Code").ToString.Trim.Replace("'", "''") & "'"

                pSQLQuery = pSQLQuery & ")"
                ExecuteSQL_Current_Session(pSQLQuery, ErrorMsg)
                If ErrorMsg.Trim <> "" Then Throw New Exception(ErrorMsg)

            End If

            'Continue : MODIFY
            If pAction = "MODIFY" Then
                pSQLQuery = "UPDATE FI_Driver_Master  SET  "
                If M_MS_Access_Database = True Then
                    pSQLQuery = pSQLQuery & " Driver_Name='" & MyTbl.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim.Replace("'", "''") & "'"
                Else
                    pSQLQuery = pSQLQuery & " Driver_Name=N'" & MyTbl.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim.Replace("'", "''") & "'"
                End If
                pSQLQuery = pSQLQuery & ",Mobile_No='" & MyTbl.Tables(0).Rows(0).Item("Mobile_No").ToString.Trim.Replace("'", "''") & "'"
                pSQLQuery = pSQLQuery & ",Active_InActive='" & MyTbl.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim.Replace("'", "''") & "'"
                pSQLQuery = pSQLQuery & ",Auth_Code='" & MyTbl.Tables(0).Rows(0).Item("Auth_Code").ToString.Trim.Replace("'", "''") & "'"
                ' The row is located by the Code from the XML together with the location. Val
                ' turns a non-numeric Code into 0.
                pSQLQuery = pSQLQuery & " WHERE Code=" & Val(MyTbl.Tables(0).Rows(0).Item("Code").ToString.Trim)
                pSQLQuery = pSQLQuery & " and   Loc_Code='" & X_Loc_code.Trim.Replace("'", "''") & "'"

                ExecuteSQL_Current_Session(pSQLQuery, ErrorMsg)
                If ErrorMsg.Trim <> "" Then Throw New Exception(ErrorMsg)
            End If

            'Continue : DELETE
            If pAction = "DELETE" Then
                ' Any FI_GIISHEAD row whose Driver_Id equals this Code blocks the delete. This
                ' lookup does not filter by location.
                pSQLQuery = "select driver_id from FI_GIISHEAD " & _
                            "where Driver_Id = " & Val(MyTbl.Tables(0).Rows(0).Item("Code").ToString.Trim)
                X_Table = GetDataSet_FROM_CURRENT_SESSION(pSQLQuery, ErrorMsg)
                If ErrorMsg.Trim <> "" Then Throw New Exception(ErrorMsg)
                If X_Table.Tables(0).Rows.Count > 0 Then
                    ' The message is thrown so it reaches the Catch, which rolls back and returns
                    ' it to the caller.
                    ErrorMsg = "Sorry as Still invoice is pending for settlement for this Driver....!"
                    Throw New Exception(ErrorMsg)
                End If

                pSQLQuery = "DELETE FROM FI_Driver_Master" & _
                            " WHERE Code =" & Val(MyTbl.Tables(0).Rows(0).Item("Code").ToString.Trim) & " and loc_Code ='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session(pSQLQuery, ErrorMsg)
                If ErrorMsg.Trim <> "" Then Throw New Exception(ErrorMsg)
            End If

            If ErrorMsg.Trim <> "" Then Throw New Exception(ErrorMsg)
        Catch EX As Exception
            ' The rollback runs before the connection is closed, since the transaction belongs to
            ' that connection.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = EX.Message
            Return False
        End Try
        ' A failed commit returns False and closes the connection without calling Rollback.
        Try
            mOleDBTransaction.Commit()
        Catch EX As Exception
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = EX.Message
            Return False
        End Try
        MyTbl.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        ' Exactly one message applies, because pAction was already restricted to these three
        ' values.
        If pAction = "ADD" Then X_Return_String = "SuccessFully added data"
        If pAction = "MODIFY" Then X_Return_String = "SuccessFully modified data"
        If pAction = "DELETE" Then X_Return_String = "SuccessFully deleted data"
        Return True
    End Function


    ''' <summary>
    ''' The database update of the telephone (caller ID) module: its settings, customer and call log
    ''' tables.
    ''' </summary>
    Public Function M_Proc_Update_Database_001() As Boolean
        Dim pSQLQuery As String = ""
        Dim ErrorMsg As String = ""
        Dim MyTbl As New DataSet
        ' With On Error Resume Next and ErrorMsg never checked, every statement runs even when an
        ' earlier one fails. On a database that already has these tables, each CREATE fails
        ' quietly while the later ALTERs still apply. The function always returns True.
        On Error Resume Next
        pSQLQuery = "create table FI_CallerID_Settings("
        pSQLQuery = pSQLQuery & " StationID int not null"
        pSQLQuery = pSQLQuery & ",Com_Port_No varchar(10) not null"
        pSQLQuery = pSQLQuery & ",Com_Port_Setting varchar(40) not null"
        pSQLQuery = pSQLQuery & ",CallerID_Command varchar(40) not null"

        pSQLQuery = pSQLQuery & ",constraint PK_FI_CallerID_Settings primary key(StationID,Com_Port_No)"
        pSQLQuery = pSQLQuery & ")"
        ExecuteSQL(pSQLQuery, ErrorMsg)
        ' The ALTER runs after the CREATE so that LineID exists both on new tables and on tables
        ' created before this column was added.
        pSQLQuery = "alter table FI_CallerID_Settings add LineID int"
        ExecuteSQL(pSQLQuery, ErrorMsg)
        pSQLQuery = "CREATE TABLE FI_CUSTOMERS ("
        pSQLQuery = pSQLQuery & " CUST_ID INT"
        pSQLQuery = pSQLQuery & ",PH_NO VARCHAR(40) "
        pSQLQuery = pSQLQuery & ",Cust_Name VARCHAR(50) "
        pSQLQuery = pSQLQuery & ",Address1 VARCHAR(50) "
        pSQLQuery = pSQLQuery & ",Address2 VARCHAR(50) "
        pSQLQuery = pSQLQuery & ",Address3 VARCHAR(50) "
        pSQLQuery = pSQLQuery & ",Address4 VARCHAR(50) "
        pSQLQuery = pSQLQuery & ",Type VARCHAR(10) "

        pSQLQuery = pSQLQuery & ",Constraint FI_CUSTPK_CUST_ID Primary key(CUST_ID)"
        pSQLQuery = pSQLQuery & " )"
        ExecuteSQL(pSQLQuery, ErrorMsg)

        ' The unique index means inserting a second customer with the same PH_NO fails.
        pSQLQuery = "create unique index FI_CUSTOMER_PH_NO on FI_CUSTOMERS(PH_NO)"
        ExecuteSQL(pSQLQuery, ErrorMsg)


        pSQLQuery = "create Table FI_Caller_Billing_Request_log ("
        pSQLQuery = pSQLQuery & " StationID int"
        pSQLQuery = pSQLQuery & ",CallerIDNumber int"
        pSQLQuery = pSQLQuery & ",RequestDateTime date"
        pSQLQuery = pSQLQuery & " )"
        ExecuteSQL(pSQLQuery, ErrorMsg)

        ' Each CallerIDNumber can appear in the request log at most once, so inserting a repeat of
        ' a number fails.
        pSQLQuery = "create unique index FI_Caller_Billing_Request_log_CallerIDNumber on FI_Caller_Billing_Request_log(CallerIDNumber) "
        ExecuteSQL(pSQLQuery, ErrorMsg)

        ' Repeat_Ref_no is added after the table and index, so older log tables gain the column as
        ' well.
        pSQLQuery = "alter table FI_Caller_Billing_Request_log add Repeat_Ref_no int"
        ExecuteSQL(pSQLQuery, ErrorMsg)

        pSQLQuery = "create Table FI_Caller_Billing_Request_Attended_log ("
        pSQLQuery = pSQLQuery & " RecordID int"
        pSQLQuery = pSQLQuery & ",StationID int"
        pSQLQuery = pSQLQuery & ",CallerIDNumber int"
        pSQLQuery = pSQLQuery & ",RequestDateTime date"
        pSQLQuery = pSQLQuery & ",AttendDateTime date "
        pSQLQuery = pSQLQuery & ",AttendedUserID int"
        pSQLQuery = pSQLQuery & ",constraint PK_FI_Caller_Billing_Request_Attended_log primary key(RecordID)"
        pSQLQuery = pSQLQuery & " )"
        ExecuteSQL(pSQLQuery, ErrorMsg)
        Return True
    End Function


End Class
