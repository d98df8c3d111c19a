' Saves loyalty or access card records and item price links for a mode from XML input, and writes
' log events to a file and a database table. Both save functions follow the same path: parse the
' XML into a DataSet, open the class's shared OLE DB or SQL connection fields with a transaction,
' run checks and statements, then commit on success or roll back on any thrown exception. Every
' failure inside the work is raised as an exception, so one catch block handles rollback, cleanup
' and the error text returned through X_Return_String. The
' PrisaTro_General_Variables.M_MS_Access_Database flag picks which connection, command and
' transaction fields are used.
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Data.OleDb

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Adds, modifies or deletes one FI_Card_Master row, described by the first row of the XML's
    ''' first table, and writes a matching FI_Card_Master_HS history row. It also keeps
    ''' fi_caller_master.Access_Card_No in step on Modify and Delete. pAction must be exactly "Add",
    ''' "Modify" or "Delete", since the string comparison is case-sensitive. Returns True after
    ''' commit and False after rollback, with the outcome text in X_Return_String.
    ''' </summary>
    Public Function M_Proc_Save_FI_Card_Master(ByVal pAction As String, ByVal pCard_ID As Long, X_Loc_code As String, pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean
        Dim DS As New DataSet
        Dim DS1 As New DataSet
        Dim W_Sql_Quary As String = ""
        Dim W_Return_String As String = ""
        Dim W_Return_String_Msg As String = ""
        Dim W_Company_TAG As String
        Dim W_Server_Date_Time As DateTime = M_Proc_Get_Server_Date_Time()

        W_Company_TAG = M_Proc_Get_Company_Tag()

        ' Blank XML is rejected before any connection is opened, so this exit has no transaction
        ' to roll back.
        If pXML.Trim() = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If
        DS = PrisaTro_General_Variables.M_Proc_XML_TO_DataSet(pXML)

        ' The connection is opened and the transaction started before the Try. A failure to open
        ' or begin therefore reaches the caller as an exception rather than as a False return.
        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = Me.BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = Me.BuildSQLConnectionString_NEW
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn

            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)

        End If
        Try
            ' Every non-null cell has each single quote doubled, so a value such as O'Neil becomes
            ' O''Neil and stays inside the quoted SQL literals built below.
            For Each W_Row As DataRow In DS.Tables(0).Rows
                For Each W_Col As DataColumn In DS.Tables(0).Columns
                    If Not IsDBNull(W_Row(W_Col)) AndAlso W_Row(W_Col).ToString().Contains("'") Then W_Row(W_Col) = W_Row(W_Col).ToString().Replace("'", "''")
                Next
            Next
            ' Only the first row is checked, and only the first row is used below. Blank values
            ' pass this check and are then concatenated as they are into numeric positions of the
            ' SQL.
            For Each W_Num_Col As String In New String() {"Card_ID", "Card_Type_No", "Member_Code", "Status_0_1"}
                If DS.Tables(0).Columns.Contains(W_Num_Col) AndAlso DS.Tables(0).Rows.Count > 0 AndAlso DS.Tables(0).Rows(0).Item(W_Num_Col).ToString().Trim() <> "" AndAlso Not IsNumeric(DS.Tables(0).Rows(0).Item(W_Num_Col).ToString().Trim()) Then
                    Throw New System.Exception("Sorry invalid " & W_Num_Col & "...........!")
                End If
            Next

            ' The branch is chosen by pCard_ID, not by pAction. Zero means a new card: it checks
            ' that no caller already holds the card number and then allocates an ID. Any other
            ' value requires that the card exists and that no other card uses the same number.
            If pCard_ID = 0 Then
                W_Sql_Quary = "select Access_Card_No,Fname,Lname from fi_caller_master where Access_Card_No='" & DS.Tables(0).Rows(0).Item("Card_No").ToString().Trim() & "'"
                DS1 = GetDataSet_FROM_CURRENT_SESSION_NEW(W_Sql_Quary, W_Return_String, True)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If
                If DS1.Tables(0).Rows.Count > 0 Then
                    W_Return_String = "Sorry Access Card No : " & DS.Tables(0).Rows(0).Item("Card_No").ToString().Trim() & " already issed to : " & DS1.Tables(0).Rows(0).Item("Fname").ToString() & " " & DS1.Tables(0).Rows(0).Item("Lname").ToString()
                    ' The SQL-branch catch appends W_Sql_Quary to the message, so clearing it
                    ' leaves just the "already issued" text for the user.
                    W_Sql_Quary = ""
                    Throw New System.Exception(W_Return_String)
                End If
                ' The new ID is the current maximum plus one, for example a maximum of 41 gives
                ' 42. An empty table yields a single NULL row, which gives 1.
                W_Sql_Quary = "select max(Card_ID) from FI_Card_Master"
                DS1 = GetDataSet_FROM_CURRENT_SESSION_NEW(W_Sql_Quary, W_Return_String, True)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If
                If IsDBNull(DS1.Tables(0).Rows(0).Item(0)) Then
                    pCard_ID = 1
                Else
                    pCard_ID = Val(DS1.Tables(0).Rows(0).Item(0)) + 1
                End If
            Else
                ' The lookup uses the Card_ID column from the XML, not the pCard_ID argument.
                W_Sql_Quary = "select Card_ID from FI_Card_Master where Card_id=" & DS.Tables(0).Rows(0).Item("Card_ID").ToString().Trim()
                DS1 = GetDataSet_FROM_CURRENT_SESSION_NEW(W_Sql_Quary, W_Return_String, True)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If
                If DS1.Tables(0).Rows.Count = 0 Then
                    Throw New System.Exception("Sorry record not found.......!")
                End If

                ' Excluding the card's own ID lets a record keep its existing card number, while
                ' any other row with that number blocks the save.
                W_Sql_Quary = "select Card_no from FI_Card_Master where Card_no='" & DS.Tables(0).Rows(0).Item("Card_No").ToString().Trim() & "' and Card_ID <> " & DS.Tables(0).Rows(0).Item("Card_ID").ToString().Trim()
                DS1 = GetDataSet_FROM_CURRENT_SESSION_NEW(W_Sql_Quary, W_Return_String, True)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If
                If DS1.Tables(0).Rows.Count > 0 Then
                    Throw New System.Exception("Sorry Access Card Number already given to other client.........!")
                End If
            End If
            ' The five zeros initialise Loyalty_Point_Per_Curr, Opening_Points, IN_Points,
            ' Out_Points and Balance_Debit_Card_Amt. Member_Code is written both to Member_Code
            ' and to Cust_ID.
            If pAction = "Add" Then
                W_Sql_Quary = "insert into FI_Card_Master( "
                W_Sql_Quary = W_Sql_Quary & " Card_ID"
                W_Sql_Quary = W_Sql_Quary & ",Card_No"
                W_Sql_Quary = W_Sql_Quary & ",Card_Type_No"
                W_Sql_Quary = W_Sql_Quary & ",Loyalty_Point_Per_Curr"
                W_Sql_Quary = W_Sql_Quary & ",Opening_Points"
                W_Sql_Quary = W_Sql_Quary & ",IN_Points"
                W_Sql_Quary = W_Sql_Quary & ",Out_Points"
                W_Sql_Quary = W_Sql_Quary & ",Balance_Debit_Card_Amt"
                W_Sql_Quary = W_Sql_Quary & ",Reg_date"
                W_Sql_Quary = W_Sql_Quary & ",Exp_date"
                W_Sql_Quary = W_Sql_Quary & ",Member_Code"
                W_Sql_Quary = W_Sql_Quary & ",Status_0_1"
                W_Sql_Quary = W_Sql_Quary & ",Entry_date"
                W_Sql_Quary = W_Sql_Quary & ",Cust_ID"
                W_Sql_Quary = W_Sql_Quary & ") values ("
                W_Sql_Quary = W_Sql_Quary & pCard_ID
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Card_No").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Card_Type_No").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Reg_Date").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Exp_Date").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Member_Code").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Status_0_1").ToString().Trim()
                ' The format gives the day, an abbreviated month name, a four-digit year and
                ' 24-hour time. Each timestamp comes from its own server call, so Entry_date and
                ' Action_date in one row can differ slightly.
                W_Sql_Quary = W_Sql_Quary & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm:ss") & "'"
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Member_Code").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & ")"
                ExecuteSQL_Current_Session_NEW(W_Sql_Quary, W_Return_String)

                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If

                ' The history copy repeats the master values and adds Action_date and Action_Name.
                ' Action_Name holds pAction, so the trail records which operation produced the
                ' row.
                W_Sql_Quary = "insert into FI_Card_Master_HS( "
                W_Sql_Quary = W_Sql_Quary & " Card_ID"
                W_Sql_Quary = W_Sql_Quary & ",Card_No"
                W_Sql_Quary = W_Sql_Quary & ",Card_Type_No"
                W_Sql_Quary = W_Sql_Quary & ",Loyalty_Point_Per_Curr"
                W_Sql_Quary = W_Sql_Quary & ",Opening_Points"
                W_Sql_Quary = W_Sql_Quary & ",IN_Points"
                W_Sql_Quary = W_Sql_Quary & ",Out_Points"
                W_Sql_Quary = W_Sql_Quary & ",Balance_Debit_Card_Amt"
                W_Sql_Quary = W_Sql_Quary & ",Reg_date"
                W_Sql_Quary = W_Sql_Quary & ",Exp_date"
                W_Sql_Quary = W_Sql_Quary & ",Member_Code"
                W_Sql_Quary = W_Sql_Quary & ",Status_0_1"
                W_Sql_Quary = W_Sql_Quary & ",Entry_date"
                W_Sql_Quary = W_Sql_Quary & ",Cust_ID"
                W_Sql_Quary = W_Sql_Quary & ",Action_date"
                W_Sql_Quary = W_Sql_Quary & ",Action_Name"
                W_Sql_Quary = W_Sql_Quary & ") values ("
                W_Sql_Quary = W_Sql_Quary & pCard_ID
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Card_No").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Card_Type_No").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Reg_Date").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Exp_Date").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Member_Code").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Status_0_1").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm:ss") & "'"
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Member_Code").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm:ss") & "'"
                W_Sql_Quary = W_Sql_Quary & ",'" & pAction & "'"
                W_Sql_Quary = W_Sql_Quary & ")"
                ExecuteSQL_Current_Session_NEW(W_Sql_Quary, W_Return_String)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If
                X_Return_String = "SuccessFully Added"
            End If
            ' The history row is written before the update, and it is built from the incoming XML
            ' values rather than from the row as stored. Unlike the Add history row, it has no
            ' Cust_ID column.
            If pAction = "Modify" Then
                W_Sql_Quary = "insert into FI_Card_Master_HS( "
                W_Sql_Quary = W_Sql_Quary & " Card_ID"
                W_Sql_Quary = W_Sql_Quary & ",Card_No"
                W_Sql_Quary = W_Sql_Quary & ",Card_Type_No"
                W_Sql_Quary = W_Sql_Quary & ",Loyalty_Point_Per_Curr"
                W_Sql_Quary = W_Sql_Quary & ",Opening_Points"
                W_Sql_Quary = W_Sql_Quary & ",IN_Points"
                W_Sql_Quary = W_Sql_Quary & ",Out_Points"
                W_Sql_Quary = W_Sql_Quary & ",Balance_Debit_Card_Amt"
                W_Sql_Quary = W_Sql_Quary & ",Reg_date"
                W_Sql_Quary = W_Sql_Quary & ",Exp_date"
                W_Sql_Quary = W_Sql_Quary & ",Member_Code"
                W_Sql_Quary = W_Sql_Quary & ",Status_0_1"
                W_Sql_Quary = W_Sql_Quary & ",Entry_date"
                W_Sql_Quary = W_Sql_Quary & ",Action_date"
                W_Sql_Quary = W_Sql_Quary & ",Action_Name"
                W_Sql_Quary = W_Sql_Quary & ") values ("
                W_Sql_Quary = W_Sql_Quary & pCard_ID
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Card_No").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Card_Type_No").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Reg_Date").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Exp_Date").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Member_Code").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Status_0_1").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm:ss") & "'"
                W_Sql_Quary = W_Sql_Quary & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm:ss") & "'"
                W_Sql_Quary = W_Sql_Quary & ",'" & pAction & "'"
                W_Sql_Quary = W_Sql_Quary & ")"
                ExecuteSQL_Current_Session_NEW(W_Sql_Quary, W_Return_String)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If

                ' Only Card_No, Card_Type_No, Exp_date and Status_0_1 change. Reg_date,
                ' Member_Code and the point and balance columns keep their stored values.
                W_Sql_Quary = "update FI_Card_Master set "
                W_Sql_Quary = W_Sql_Quary & " Card_No = '" & DS.Tables(0).Rows(0).Item("Card_No").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & ",Card_Type_No =" & DS.Tables(0).Rows(0).Item("Card_Type_No").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & ",Exp_date = '" & DS.Tables(0).Rows(0).Item("Exp_date").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & ",Status_0_1 = " & DS.Tables(0).Rows(0).Item("Status_0_1").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & " where Card_ID =" & DS.Tables(0).Rows(0).Item("Card_ID").ToString().Trim()
                ExecuteSQL_Current_Session_NEW(W_Sql_Quary, W_Return_String)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If
                ' Points the member's caller record at the possibly changed card number.
                ' Member_Code is matched against CallerIDNumber.
                W_Sql_Quary = "update fi_caller_master set Access_Card_No ='" & DS.Tables(0).Rows(0).Item("Card_No").ToString().Trim() & "' where CallerIDNumber=" & DS.Tables(0).Rows(0).Item("Member_Code").ToString().Trim()
                ExecuteSQL_Current_Session_NEW(W_Sql_Quary, W_Return_String)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If
                X_Return_String = "SuccessFully Modified"
            End If

            ' The history row is inserted first and the card is then deleted, so the audit copy
            ' exists inside the same transaction. Finally the member's Access_Card_No is blanked.
            If pAction = "Delete" Then
                W_Sql_Quary = "insert into FI_Card_Master_HS( "
                W_Sql_Quary = W_Sql_Quary & " Card_ID"
                W_Sql_Quary = W_Sql_Quary & ",Card_No"
                W_Sql_Quary = W_Sql_Quary & ",Card_Type_No"
                W_Sql_Quary = W_Sql_Quary & ",Loyalty_Point_Per_Curr"
                W_Sql_Quary = W_Sql_Quary & ",Opening_Points"
                W_Sql_Quary = W_Sql_Quary & ",IN_Points"
                W_Sql_Quary = W_Sql_Quary & ",Out_Points"
                W_Sql_Quary = W_Sql_Quary & ",Balance_Debit_Card_Amt"
                W_Sql_Quary = W_Sql_Quary & ",Reg_date"
                W_Sql_Quary = W_Sql_Quary & ",Exp_date"
                W_Sql_Quary = W_Sql_Quary & ",Member_Code"
                W_Sql_Quary = W_Sql_Quary & ",Status_0_1"
                W_Sql_Quary = W_Sql_Quary & ",Entry_date"
                W_Sql_Quary = W_Sql_Quary & ",Action_date"
                W_Sql_Quary = W_Sql_Quary & ",Action_Name"
                W_Sql_Quary = W_Sql_Quary & ") values ("
                W_Sql_Quary = W_Sql_Quary & pCard_ID
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Card_No").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Card_Type_No").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & "," & "0"
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Reg_Date").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & ",'" & DS.Tables(0).Rows(0).Item("Exp_Date").ToString().Trim() & "'"
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Member_Code").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & "," & DS.Tables(0).Rows(0).Item("Status_0_1").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm:ss") & "'"
                W_Sql_Quary = W_Sql_Quary & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm:ss") & "'"
                W_Sql_Quary = W_Sql_Quary & ",'" & pAction & "'"
                W_Sql_Quary = W_Sql_Quary & ")"
                ExecuteSQL_Current_Session_NEW(W_Sql_Quary, W_Return_String)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If

                W_Sql_Quary = "delete from fi_card_master where Card_ID=" & DS.Tables(0).Rows(0).Item("Card_Id").ToString().Trim()
                ExecuteSQL_Current_Session_NEW(W_Sql_Quary, W_Return_String)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If
                W_Sql_Quary = "update fi_caller_master set Access_Card_No ='' where CallerIDNumber=" & DS.Tables(0).Rows(0).Item("Member_Code").ToString().Trim()
                ExecuteSQL_Current_Session_NEW(W_Sql_Quary, W_Return_String)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If
                X_Return_String = "SuccessFully Deleted"
            End If
        Catch ex As Exception
            ' Any exception from validation, a lookup or a statement lands here. The transaction
            ' is rolled back and the shared connection and command are closed and disposed, so no
            ' part of the action remains.
            If PrisaTro_General_Variables.M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                DS.Dispose()

                X_Return_String = ex.Message
            Else
                mSqlBeginTrans.Rollback()

                DS.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()

                ' On SQL Server the failing statement text is appended to the message, which is
                ' why the duplicate-card path clears W_Sql_Quary first.
                X_Return_String = ex.Message + W_Sql_Quary
            End If

            Return False
        End Try
        ' This is reached only when the Try finished without an exception. Commit happens before
        ' the objects are disposed.
        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            DS.Dispose()
            DS1.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            DS.Dispose()
            DS1.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        ' A pAction that matches none of the three branches still commits, with only lookups run,
        ' and returns True. In that case the caller gets this default text, unless X_Return_String
        ' already held a value passed in by reference.
        If X_Return_String = "" Then X_Return_String = "Successfully done............!"
        Return True
    End Function
    ''' <summary>
    ''' Appends an event to a log file beside the executable, then copies it into the Error_Logevent
    ''' table, creating that table on first use. Any failure is written to the Windows Application
    ''' event log instead of being raised.
    ''' </summary>
    Public Sub Logevent(pEvent As String)
        Try
            Dim W_Sql_Quary As String = ""
            Dim W_Return_String As String = ""
            ' The file is named after the assembly with a .log extension and is opened in append
            ' mode. Each line is the local time, a tab, then the event text.
            Dim fileWriter As StreamWriter = New StreamWriter(My.Application.Info.DirectoryPath + "\" + My.Application.Info.AssemblyName + ".log", True)
            fileWriter.WriteLine(Now.ToString & Chr(9) & pEvent)
            fileWriter.Close()
            ' The probe query only tests whether the table exists. A non-empty error string is
            ' taken to mean it is missing, and the create statement uses text for SQL Server and
            ' memo otherwise.
            W_Sql_Quary = "select top 1 Error_Datetime from Error_Logevent"
            ExecuteSQL(W_Sql_Quary, W_Return_String)
            If W_Return_String.Trim <> "" Then
                If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                    W_Sql_Quary = "create table Error_Logevent(Error_Datetime datetime,Error_text text)"
                Else
                    W_Sql_Quary = "create table Error_Logevent(Error_Datetime datetime,Error_text memo)"
                End If

                ExecuteSQL(W_Sql_Quary, W_Return_String)

            End If
            ' Apostrophes are removed rather than doubled, so the stored text can differ from the
            ' file line.
            pEvent = pEvent.Replace("'", "")
            ' The server time is turned into text by concatenation, so its format follows the
            ' current culture's date settings.
            W_Sql_Quary = "insert into Error_Logevent(Error_Datetime,Error_text) values('" & M_Proc_Get_Server_Date_Time() & "','" & pEvent.Trim() & "')"
            ExecuteSQL(W_Sql_Quary, W_Return_String)

        Catch ex As Exception
            ' The message is written under the assembly name as the source. The oEventLog instance
            ' is only closed and disposed.
            Dim oEventLog As New EventLog("Application")
            EventLog.WriteEntry(My.Application.Info.AssemblyName, "Logevent:" + ex.Message, EventLogEntryType.Error)
            oEventLog.Close()
            oEventLog.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the MODE_Code_Link_fi_itmmast rows for each item in the XML under the mode pair
    ''' found in Mode_Master_Link, all inside one transaction. Returns True with a success message
    ''' after commit, or False with the error text after rollback.
    ''' </summary>
    Public Function M_Proc_Mode_Master_Link_Save(ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String _
                                                , ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean
        Dim W_Sql_Quary As String = ""
        Dim DS_XML As New DataSet
        Dim DS As New DataSet
        Dim W_Return_String As String = ""
        Dim W_Return_String_Msg As String = ""
        Dim W_Company_TAG As String
        Dim W_Server_Date_Time As DateTime = M_Proc_Get_Server_Date_Time()
        Dim W_Mode_Code_Prev As Short = 0
        Dim W_Mode_Code_Link_Prev As Short = 0

        W_Company_TAG = M_Proc_Get_Company_Tag()

        If pXML.Trim() = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If
        DS_XML = PrisaTro_General_Variables.M_Proc_XML_TO_DataSet(pXML)
        ' The null, no-table and no-row checks run before the connection opens, so these exits
        ' need no rollback.
        If DS_XML Is Nothing Then
            X_Return_String = "Sorry data not created...........!"
            Return False
        End If
        If DS_XML.Tables.Count = 0 Then
            X_Return_String = "Sorry data table not found...........!"
            Return False
        End If
        If DS_XML.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Sorry data not found...........!"
            Return False
        End If

        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = Me.BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = Me.BuildSQLConnectionString_NEW
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn

            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)

        End If
        Try
            For Each W_Row As DataRow In DS_XML.Tables(0).Rows
                ' Unlike the card save, every row is checked here, not only the first. Blank
                ' values still pass.
                For Each W_Num_Col As String In New String() {"ItemID", "Mode_Master_Link_Record_Id", "Mode_Link_Sale_Price"}
                    If DS_XML.Tables(0).Columns.Contains(W_Num_Col) AndAlso W_Row(W_Num_Col).ToString().Trim() <> "" AndAlso Not IsNumeric(W_Row(W_Num_Col).ToString().Trim()) Then
                        Throw New System.Exception("Sorry invalid " & W_Num_Col & "...........!")
                    End If
                Next
            Next

            ' The mode codes are read once, using the record ID from the first XML row. Every row
            ' is then saved under that pair, while each row's own Mode_Master_Link_Record_Id goes
            ' into its statements.
            W_Sql_Quary = "select Mode_Code_Master,Mode_Code_Link from Mode_Master_Link where " & " Record_ID = " & DS_XML.Tables(0).Rows(0).Item("Mode_Master_Link_Record_Id").ToString().Trim()
            DS = GetDataSet_FROM_CURRENT_SESSION_NEW(W_Sql_Quary, W_Return_String, True)
            If W_Return_String.Trim <> "" Then
                Throw New System.Exception(W_Return_String)
            End If
            If DS.Tables(0).Rows.Count = 0 Then
                Throw New System.Exception("Sorry wrong paramter...........!")
            End If
            ' The text is converted implicitly to Short. A non-numeric value or one outside the
            ' Short range throws here, and the catch rolls back the transaction.
            W_Mode_Code_Prev = DS.Tables(0).Rows(0).Item("Mode_Code_Master").ToString().Trim()
            W_Mode_Code_Link_Prev = DS.Tables(0).Rows(0).Item("Mode_Code_Link").ToString().Trim()

            ' Deleting the matching row before inserting makes each save replace an item's price
            ' rather than add a duplicate. For example, saving item 7 twice leaves one row with
            ' the latest Mode_Link_Sale_Price.
            For I As Integer = 0 To DS_XML.Tables(0).Rows.Count - 1

                W_Sql_Quary = "delete from MODE_Code_Link_fi_itmmast"
                W_Sql_Quary = W_Sql_Quary & " where ItemID = " & DS_XML.Tables(0).Rows(I).Item("ItemID").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & " and Mode_Master_Link_Record_Id = " & DS_XML.Tables(0).Rows(I).Item("Mode_Master_Link_Record_Id").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & " and Mode_Code = " & W_Mode_Code_Prev
                W_Sql_Quary = W_Sql_Quary & " and Mode_Code_Link = " & W_Mode_Code_Link_Prev

                ExecuteSQL_Current_Session_NEW(W_Sql_Quary, W_Return_String)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If

                W_Sql_Quary = "insert into MODE_Code_Link_fi_itmmast("
                W_Sql_Quary = W_Sql_Quary & " Mode_Code"
                W_Sql_Quary = W_Sql_Quary & ",Mode_Code_Link"
                W_Sql_Quary = W_Sql_Quary & ",ItemId"
                W_Sql_Quary = W_Sql_Quary & ",Mode_Master_Link_Record_Id"
                W_Sql_Quary = W_Sql_Quary & ",Mode_Link_Sale_Price"
                W_Sql_Quary = W_Sql_Quary & ") values ( "
                W_Sql_Quary = W_Sql_Quary & W_Mode_Code_Prev
                W_Sql_Quary = W_Sql_Quary & "," & W_Mode_Code_Link_Prev
                W_Sql_Quary = W_Sql_Quary & "," & DS_XML.Tables(0).Rows(I).Item("ItemID").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & "," & DS_XML.Tables(0).Rows(I).Item("Mode_Master_Link_Record_Id").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & "," & DS_XML.Tables(0).Rows(I).Item("Mode_Link_Sale_Price").ToString().Trim()
                W_Sql_Quary = W_Sql_Quary & ")"

                ExecuteSQL_Current_Session_NEW(W_Sql_Quary, W_Return_String)
                If W_Return_String.Trim <> "" Then
                    Throw New System.Exception(W_Return_String)
                End If
            Next I

        Catch ex As Exception
            ' On the Access branch only DS_XML is disposed here. The message carries no SQL text,
            ' whereas the SQL Server branch appends the failing statement.
            If PrisaTro_General_Variables.M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                DS_XML.Dispose()

                X_Return_String = ex.Message
            Else
                mSqlBeginTrans.Rollback()

                DS_XML.Dispose()
                DS.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()

                X_Return_String = ex.Message + W_Sql_Quary
            End If

            Return False
        End Try

        ' Reached only after every row's delete and insert succeeded, so either all items are
        ' saved or none are.
        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            DS_XML.Dispose()
            DS.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            DS_XML.Dispose()
            DS.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        X_Return_String = "Successfully Save ............!"
        Return True
    End Function
End Class
