' Moves invoice lines from one invoice to another inside a single database transaction, on either
' an Access (OleDb) or a SQL Server connection. M_Proc_Save_Combine_INVOICE opens the shared
' connection, command and transaction fields, then checks that both invoices exist and share a
' Mode_Code_Link. It copies the chosen source lines into the target with GIISFTR_Query,
' recalculates tax, logs each moved line, and deletes the lines from the source. The source header
' is then either removed or re-taxed, and a summary row is written. Get_Record_No_List cleans the
' optional record list before it is placed in SQL, and every path commits or rolls back and closes
' the connection before returning.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports PrisaTro.PrisaTro_General_Functions
Imports PrisaTro.PrisaTro_General_Variables
Imports DormeFenLib001.DormeFenLIB001_Functions
Imports DormeFenLib001.DormeFenLIB001_Variables
Imports VelriTia.VelriTia_Functions
Imports VelriTia.VelriTia_Variables
Imports System.Data.SqlClient
Partial Public Class PrisaTroTrans


    ''' <summary>
    ''' Combines invoice pInvoiceFrom into pInvoiceTo, moving either every line or only the record
    ''' numbers listed in XInvoice_From_RecordNo. It returns True with a success text in
    ''' X_Return_String, or False with the error text after rolling back.
    ''' </summary>
    Public Function M_Proc_Save_Combine_INVOICE(ByVal TableNo As String, ByVal pInvoiceFrom As Long _
, ByVal pInvoiceTo As Long, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String _
, ByVal X_Station_ID As Int16, ByVal X_Station_Name As String, ByVal X_User_ID As Int16, ByVal X_User_Name As String, ByVal XInvoice_From_RecordNo As String, ByRef X_Return_String As String) As Boolean
        Dim DS As New DataSet
        Dim DS_Get_Last_Record As New DataSet
        Dim SQLStr As String = ""
        Dim XMessage As String = ""
        Dim pLastReordNo As Integer = 0
        Dim pMode_Code_Link_From As Int16 = 0
        Dim pMode_Code_Link_To As Int16 = 0
        Dim XServer_Date As String = ""
        Dim XInvoiceDate As String = ""
        ' The connection, transaction and command fields are bound together here, before any query
        ' runs, so that every read and write below belongs to one transaction that is committed or
        ' rolled back at the end.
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

        ' The server time is read once, so all log rows written by this combine carry the same
        ' Event timestamp, in 12-hour format with AM/PM.
        XServer_Date = Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt")

        Try
            ' The list is normalised before it is placed in the SQL IN clauses below. For example,
            ' " 3, 7" becomes "3,7", and a non-numeric entry throws, which lands in the Catch and
            ' rolls back.
            XInvoice_From_RecordNo = Get_Record_No_List(XInvoice_From_RecordNo)
            'get invoice detail
            SQLStr = "select ref_no,Mode_Code_Link,ref_date from FI_giishead where ref_no = " & pInvoiceFrom
            DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, XMessage, True)
            If Not XMessage.Trim = "" Then
                Throw New Exception(XMessage)
            End If
            If DS.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Invoice No : " & pInvoiceFrom & " not Exist......!")
            Else
                ' Val on the text of the column turns a missing or empty value into 0, so a null
                ' link compares as 0.
                pMode_Code_Link_From = Val(DS.Tables(0).Rows(0)("Mode_Code_Link").ToString)
                ' The source invoice date is kept so that it can be stored as Invoice_Date in the
                ' FI_Combine_Invoice summary row after the source header may already be deleted.
                XInvoiceDate = Format(DS.Tables(0).Rows(0)("Ref_date"), "dd-MMM-yyyy hh:mm tt")

            End If
            'get invoice detail
            SQLStr = "select ref_no,Mode_Code_Link from FI_giishead where ref_no = " & pInvoiceTo
            DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, XMessage, True)
            If Not XMessage.Trim = "" Then
                Throw New Exception(XMessage)
            End If
            If DS.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Invoice No : " & pInvoiceTo & " not Exist......!")
            Else
                pMode_Code_Link_To = Val(DS.Tables(0).Rows(0)("Mode_Code_Link").ToString)
            End If
            'check mode link equal or not
            If IsDBNull(pMode_Code_Link_From) Then pMode_Code_Link_From = 0
            If IsDBNull(pMode_Code_Link_To) Then pMode_Code_Link_To = 0
            ' Both invoices must carry the same mode link. For example, 2 and 2 proceed, while 2
            ' and 0 throw and roll back.
            If pMode_Code_Link_From <> pMode_Code_Link_To Then
                Throw New Exception("Sorry Mode Link Error................!")
            End If

            SQLStr = "select max(record_no) from FI_giisftr where ref_no=" & pInvoiceTo
            DS_Get_Last_Record = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, XMessage, True)
            If Not XMessage.Trim = "" Then
                Throw New Exception(XMessage)
            End If
            ' New lines are numbered after the target's highest record number. If the target has
            ' lines up to 5, the copied lines get 6, 7 and so on. If it has none, MAX yields null,
            ' Val("") gives 0, and numbering starts at 1.
            pLastReordNo = Val(DS_Get_Last_Record.Tables(0).Rows(0).Item(0).ToString.Trim) + 1

            ' An empty record list selects every line of the source invoice, while a non-empty
            ' list restricts the selection to those record numbers. The same filter is repeated
            ' for the log query and for the delete, so all three act on the same rows.
            SQLStr = "select * from  FI_giisftr Where ref_no = " & pInvoiceFrom
            If Not XInvoice_From_RecordNo = "" Then
                SQLStr = SQLStr & " and record_no in (" & XInvoice_From_RecordNo & ")"
            End If
            DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, XMessage, True)
            ' GIISFTR_Query looks the rows up by this table name, so the rename must happen before
            ' the loop.
            DS.Tables(0).TableName = "GIISFTR"
            'UPDAE GIISFTR DATA
            For qq As Integer = 0 To DS.Tables(0).Rows.Count - 1
                ' Each copied row keeps its own KOTNO and receives the next free record number.
                ' The "Combine" action makes its Unique_ID carry that new record number as a
                ' suffix.
                SQLStr = GIISFTR_Query(DS, qq, pInvoiceTo, pLastReordNo, DS.Tables(0).Rows(qq)("KOTNO"), "Combine")
                ExecuteSQL_Current_Session_NEW(SQLStr, XMessage)
                If Not XMessage.Trim = "" Then
                    Throw New Exception(XMessage)
                End If
                pLastReordNo = pLastReordNo + 1
            Next
            'update tax

            XMessage = ""
            ' Tax is recalculated on the target only after all copied lines are inserted, so the
            ' new lines are included. Either tax call failing aborts the whole transaction.
            If Not Update_Tax_Module(pInvoiceTo, XMessage, "", False) Then
                Throw New Exception(XMessage)
            End If
            If Update_Tax_Module_Invoice_Value(pInvoiceTo, XMessage) = False Then
                Throw New Exception(XMessage)
            End If

            'inserto to fi_combine_Invoice_detail
            SQLStr = "select "
            ' The moved source rows are read again with the same filter, to log them before the
            ' delete below removes them.
            SQLStr = SQLStr & " ref_no"
            SQLStr = SQLStr & ",itemID"
            SQLStr = SQLStr & ",item_desc"
            SQLStr = SQLStr & ",Qty"
            SQLStr = SQLStr & ",Rate "
            SQLStr = SQLStr & ",KOTNO "
            SQLStr = SQLStr & ",loc_code "
            SQLStr = SQLStr & " from fi_giisftr "
            SQLStr = SQLStr & " where ref_no = " & pInvoiceFrom
            If Not XInvoice_From_RecordNo = "" Then
                SQLStr = SQLStr & " and record_no in (" & XInvoice_From_RecordNo & ")"
            End If
            DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, XMessage, True)
            If Not XMessage.Trim = "" Then
                Throw New Exception(XMessage)
            End If
            For x1 As Int16 = 0 To DS.Tables(0).Rows.Count - 1

                SQLStr = "insert into FI_Combine_Invoice_Detail("
                SQLStr = SQLStr & " Old_Ref_No"
                SQLStr = SQLStr & ",New_Ref_No"
                SQLStr = SQLStr & ",ItemID"
                SQLStr = SQLStr & ",Item_Desc"
                SQLStr = SQLStr & ",Qty"
                SQLStr = SQLStr & ",Rate"
                SQLStr = SQLStr & ",KOTNO"
                SQLStr = SQLStr & ",Event_Date_Time"
                SQLStr = SQLStr & ",loc_code"
                SQLStr = SQLStr & ",unique_guid"
                SQLStr = SQLStr & ",User_ID"
                SQLStr = SQLStr & ",User_Name"


                SQLStr = SQLStr & ") values ("
                ' Old_Ref_No comes from the row itself, which always equals pInvoiceFrom because
                ' of the WHERE clause.
                SQLStr = SQLStr & Val(DS.Tables(0).Rows(x1)("ref_no"))
                SQLStr = SQLStr & "," & pInvoiceTo
                SQLStr = SQLStr & "," & DS.Tables(0).Rows(x1)("ItemID").ToString.Trim
                SQLStr = SQLStr & ",'" & DS.Tables(0).Rows(x1)("Item_Desc").ToString.Trim.Replace("'", "''") & "'"
                SQLStr = SQLStr & "," & DS.Tables(0).Rows(x1)("Qty").ToString.Trim
                SQLStr = SQLStr & "," & DS.Tables(0).Rows(x1)("Rate").ToString.Trim
                SQLStr = SQLStr & "," & DS.Tables(0).Rows(x1)("KOTNO").ToString.Trim


                ' Event_Date_Time uses the single server time captured before the Try. The
                ' location code comes from M_Company_Data rather than from the row.
                SQLStr = SQLStr & ",'" & XServer_Date & "'"
                SQLStr = SQLStr & ",'" & M_Company_Data.LOC_CODE & "'"
                ' Each log row gets its own GUID in "N" format, which is 32 hex digits without
                ' hyphens.
                SQLStr = SQLStr & ",'" & Guid.NewGuid.ToString("N") & "'"
                SQLStr = SQLStr & "," & X_User_ID
                SQLStr = SQLStr & ",'" & Replace(X_User_Name, "'", "''") & "'"
                SQLStr = SQLStr & ")"

                ExecuteSQL_Current_Session_NEW(SQLStr, XMessage)
                If Not XMessage.Trim = "" Then
                    Throw New Exception(XMessage)
                End If
            Next
            ' The same filter removes exactly the rows that were copied and logged above.
            SQLStr = "delete from  FI_giisftr Where ref_no = " & pInvoiceFrom
            If Not XInvoice_From_RecordNo = "" Then
                SQLStr = SQLStr & " and record_no in (" & XInvoice_From_RecordNo & ")"
            End If
            ExecuteSQL_Current_Session_NEW(SQLStr, XMessage)
            If Not XMessage.Trim = "" Then
                Throw New Exception(XMessage)
            End If
            ' With no record list, every line has moved, so the source header is deleted too.
            If XInvoice_From_RecordNo = "" Then
                SQLStr = "delete from  FI_giishead Where ref_no = " & pInvoiceFrom
                ExecuteSQL_Current_Session_NEW(SQLStr, XMessage)
                If Not XMessage.Trim = "" Then
                    Throw New Exception(XMessage)
                End If
            Else
                XMessage = ""
                ' With a partial move, the code checks whether any lines are left on the source
                ' invoice. If some remain, the source is re-taxed for its smaller set of lines; if
                ' none remain, its header is deleted just as in a full move.
                SQLStr = "select ref_no from fi_giisftr where ref_no=" & pInvoiceFrom
                DS_Get_Last_Record = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, XMessage, True)
                If Not XMessage.Trim = "" Then
                    Throw New Exception(XMessage)
                End If
                If DS_Get_Last_Record.Tables(0).Rows.Count > 0 Then
                    If Not Update_Tax_Module(pInvoiceFrom, XMessage, "", False) Then
                        Throw New Exception(XMessage)
                    End If
                    If Update_Tax_Module_Invoice_Value(pInvoiceFrom, XMessage) = False Then
                        Throw New Exception(XMessage)
                    End If
                Else
                    SQLStr = "delete from  FI_giishead Where ref_no = " & pInvoiceFrom
                    ExecuteSQL_Current_Session_NEW(SQLStr, XMessage)
                    If Not XMessage.Trim = "" Then
                        Throw New Exception(XMessage)
                    End If
                End If
            End If
            ' One summary row per combine records who did it, from which station and MAC address,
            ' and when, plus the source invoice date.
            SQLStr = "insert into FI_Combine_Invoice("
            SQLStr = SQLStr & " Old_Ref_No"
            SQLStr = SQLStr & ",New_Ref_No"
            SQLStr = SQLStr & ",User_ID"
            SQLStr = SQLStr & ",User_Name"
            SQLStr = SQLStr & ",Station_ID"
            SQLStr = SQLStr & ",Station_Name"
            SQLStr = SQLStr & ",MAC_ID"
            SQLStr = SQLStr & ",Event_DateTime"
            SQLStr = SQLStr & ",Invoice_Date"
            SQLStr = SQLStr & ",loc_code"
            SQLStr = SQLStr & ",unique_guid"
            SQLStr = SQLStr & ") values ("
            SQLStr = SQLStr & pInvoiceFrom
            SQLStr = SQLStr & "," & pInvoiceTo
            SQLStr = SQLStr & "," & X_User_ID
            SQLStr = SQLStr & ",'" & Replace(X_User_Name, "'", "''") & "'"
            SQLStr = SQLStr & "," & X_Station_ID
            SQLStr = SQLStr & ",'" & Replace(X_Station_Name, "'", "''") & "'"
            SQLStr = SQLStr & ",'" & Replace(X_MAC_ADDRESS, "'", "''") & "'"
            SQLStr = SQLStr & ",'" & XServer_Date & "'"
            SQLStr = SQLStr & ",'" & XInvoiceDate & "'"
            SQLStr = SQLStr & ",'" & M_Company_Data.LOC_CODE & "'"
            SQLStr = SQLStr & ",'" & Guid.NewGuid.ToString("N") & "'"
            SQLStr = SQLStr & ")"
            ExecuteSQL_Current_Session_NEW(SQLStr, XMessage)
            If Not XMessage.Trim = "" Then
                Throw New Exception(XMessage)
            End If

        Catch ex As Exception
            ' Any failure, including an invalid record list or a lookup error, rolls back every
            ' insert and delete made so far. It then closes the connection and returns False. On
            ' SQL Server the last SQL text is appended to the returned message.
            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                DS.Dispose()
                X_Return_String = ex.Message
            Else
                mSqlBeginTrans.Rollback()
                DS.Dispose()
                DS_Get_Last_Record.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
                X_Return_String = ex.Message & SQLStr
            End If
            Return False
        End Try
        ' The commit is reached only when the Try finished without an exception.
        If M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            DS.Dispose()
            DS_Get_Last_Record.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            DS.Dispose()
            DS_Get_Last_Record.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        X_Return_String = "Successfully Combine Invoice............!"
        Return True
    End Function


    ''' <summary>
    ''' Validates and rebuilds a comma-separated list of record numbers. An empty string returns "",
    ''' and "4, 9 ,12" returns "4,9,12". Any blank or non-numeric entry, such as in "4,,9", throws
    ''' with that entry in the message. The invariant culture keeps digits free of group separators.
    ''' </summary>
    Private Function Get_Record_No_List(ByVal pRecordNoList As String) As String
        If pRecordNoList = "" Then Return ""
        Dim pParts As New System.Collections.Generic.List(Of String)
        For Each pItem As String In pRecordNoList.Split(","c)
            Dim pRecordNo As Long
            If Not Long.TryParse(pItem.Trim, pRecordNo) Then
                Throw New Exception("Invalid Record No : " & pItem)
            End If
            pParts.Add(pRecordNo.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", pParts)
    End Function

    ''' <summary>
    ''' Builds, but does not execute, an INSERT into FI_GIISFTR for row T of the "GIISFTR" table in
    ''' X_Ds. The row is placed under invoice pInvoiceNo with record number pLastReordNo and KOT
    ''' pLastKOTNo. Tax and commission values come from current master tables rather than from the
    ''' source row. A lookup error returns the error text instead of the statement.
    ''' </summary>
    Private Function GIISFTR_Query(ByVal X_Ds As DataSet, ByVal T As Integer, ByVal pInvoiceNo As Integer, ByVal pLastReordNo As Integer, ByVal pLastKOTNo As Integer, ByVal X_Mode_Action As String)
        Dim pTAX1 As Double = 0
        Dim pTAX2 As Double = 0
        Dim pTAX_Price_Mode As String = ""
        Dim W_DS As New DataSet
        Dim pMComm_Per As Double = 0
        Dim pSComm_Per As Double = 0
        Dim pCommPer As Double = 0
        Dim SqlStr = ""
        Dim XMessage As String = ""
        Dim SqlStr_Select As String = ""

        'Get itmast tax
        W_DS = GetDataSet_FROM_CURRENT_SESSION_NEW("select TAX1,TAX2,TAX_Price_Mode,MC_PER,SC_PER from fi_itmmast where ItemID = " & X_Ds.Tables("GIISFTR").Rows(T).Item("ItemID"), XMessage, True)
        If Not XMessage.Trim = "" Then
            Return XMessage
        End If
        If W_DS.Tables(0).Rows.Count > 0 Then
            pTAX1 = W_DS.Tables(0).Rows(0).Item("TAX1").ToString.Trim
            pTAX2 = W_DS.Tables(0).Rows(0).Item("TAX2").ToString.Trim
            pTAX_Price_Mode = W_DS.Tables(0).Rows(0).Item("TAX_Price_Mode").ToString.Trim
            pMComm_Per = W_DS.Tables(0).Rows(0).Item("MC_PER").ToString.Trim
            pSComm_Per = W_DS.Tables(0).Rows(0).Item("SC_PER").ToString.Trim
        End If
        'End Get itmast tax
        If Val(X_Ds.Tables("GIISFTR").Rows(T).Item("SERVICE_PROVIDER_ID").ToString.Trim) > 0 Then
            SqlStr_Select = "SELECT Comm_Per FROM FI_ServiceP_ItemS WHERE Service_Provider_ID=" & Val(X_Ds.Tables("GIISFTR").Rows(T).Item("SERVICE_PROVIDER_ID").ToString.Trim) & " and itemID=" & X_Ds.Tables("GIISFTR").Rows(T).Item("ItemID").ToString.Trim
            'Get Common Percentage
            W_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SqlStr_Select, XMessage, True)
            If Not XMessage.Trim = "" Then
                Return XMessage
            End If
            If W_DS.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(W_DS.Tables(0).Rows(0).Item(0)) Then
                    pCommPer = W_DS.Tables(0).Rows(0).Item(0).ToString.Trim
                End If
            End If
            If pCommPer = 0 Then
                SqlStr_Select = "SELECT Comm_Per FROM FI_Service_Provider WHERE Service_Provider_ID=" & Val(X_Ds.Tables("GIISFTR").Rows(T).Item("SERVICE_PROVIDER_ID").ToString.Trim)
                'Get Common Percentage
                W_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SqlStr_Select, XMessage, True)
                If Not XMessage.Trim = "" Then
                    Return XMessage
                End If
                If W_DS.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(W_DS.Tables(0).Rows(0).Item(0)) Then
                        pCommPer = W_DS.Tables(0).Rows(0).Item(0).ToString.Trim
                    End If
                End If
            End If
        End If

        SqlStr = "INSERT INTO FI_GIISFTR("
        SqlStr = SqlStr & " REF_NO"
        SqlStr = SqlStr & ",ITEM_CD"
        SqlStr = SqlStr & ",ITEM_desc"
        SqlStr = SqlStr & ",Record_No"
        SqlStr = SqlStr & ",FTR_REF_DATE"
        SqlStr = SqlStr & ",KOTNO"
        SqlStr = SqlStr & ",QTY"
        SqlStr = SqlStr & ",Rate"
        SqlStr = SqlStr & ",org_Rate"
        SqlStr = SqlStr & ",userID"
        SqlStr = SqlStr & ",userNAME"
        SqlStr = SqlStr & ",StationID"
        SqlStr = SqlStr & ",StationName"
        SqlStr = SqlStr & ",SERVICE_PROVIDER_ID"
        SqlStr = SqlStr & ",ItemID"
        SqlStr = SqlStr & ",Print_Seq_Number "
        SqlStr = SqlStr & ",ComboID"
        SqlStr = SqlStr & ",IMEI1"
        SqlStr = SqlStr & ",IMEI2"
        SqlStr = SqlStr & ",loc_code"
        SqlStr = SqlStr & ",Item_Return_Remark"
        SqlStr = SqlStr & ",Unique_ID"
        SqlStr = SqlStr & ",TAX1"
        SqlStr = SqlStr & ",TAX2"
        SqlStr = SqlStr & ",TAX_Price_Mode"
        SqlStr = SqlStr & ",MC_PER"
        SqlStr = SqlStr & ",SC_PER"
        SqlStr = SqlStr & ",Comm_Per"
        SqlStr = SqlStr & ",Name_Display"
        SqlStr = SqlStr & ",Package_ID"
        SqlStr = SqlStr & ") values("
        SqlStr = SqlStr & pInvoiceNo ' ref no
        SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'" 'Item_cd
        ' On SQL Server, text literals get the N prefix so Unicode descriptions are kept; the
        ' Access branch uses plain quotes. Single quotes are doubled in both branches.
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'"
        Else
            SqlStr = SqlStr & ",N'" & X_Ds.Tables("GIISFTR").Rows(T).Item("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'" 'Item_desc
        End If

        ' The record number comes from the caller, which increments it for each row.
        SqlStr = SqlStr & "," & pLastReordNo 'Record_No 
        SqlStr = SqlStr & ",'" & Format(CDate(X_Ds.Tables("GIISFTR").Rows(T).Item("FTR_REF_DATE")), "dd-MMM-yyyy hh:mm:ss tt") & "'" 'FTR_REF_DATE
        SqlStr = SqlStr & "," & pLastKOTNo 'KOTNO
        ' QTY and Rate are written as quoted text, and org_Rate is set to the same value as Rate.
        SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("QTY").ToString.Trim & "'" 'QTY 
        SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("RATE").ToString.Trim & "'" 'Rate 
        SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("RATE").ToString.Trim & "'" 'org_Rate
        SqlStr = SqlStr & "," & X_Ds.Tables("GIISFTR").Rows(T).Item("USERID").ToString.Trim 'userID
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("USERNAME").ToString.Trim.Replace("'", "''") & "'" 'userNAME
        Else
            SqlStr = SqlStr & ",N'" & X_Ds.Tables("GIISFTR").Rows(T).Item("USERNAME").ToString.Trim.Replace("'", "''") & "'" 'userNAME
        End If

        SqlStr = SqlStr & "," & X_Ds.Tables("GIISFTR").Rows(T).Item("STATIONID").ToString.Trim 'StationID
        SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("STATIONNAME").ToString.Trim.Replace("'", "''") & "'" 'StationName
        SqlStr = SqlStr & "," & X_Ds.Tables("GIISFTR").Rows(T).Item("SERVICE_PROVIDER_ID") 'SERVICE_PROVIDER_ID
        SqlStr = SqlStr & "," & X_Ds.Tables("GIISFTR").Rows(T).Item("ItemID") 'ItemID   
        ' Print_Seq_Number is reset to 0 for the copied line.
        SqlStr = SqlStr & ",0"  'Print_Seq_Number 
        SqlStr = SqlStr & "," & X_Ds.Tables("GIISFTR").Rows(T).Item("ComboID")  'ComboID 
        ' An empty IMEI is stored as a single space rather than an empty string.
        If X_Ds.Tables("GIISFTR").Rows(T).Item("IMEI1").ToString.Trim = "" Then
            SqlStr = SqlStr & ",' '"
        Else
            SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("IMEI1").ToString.Trim.Replace("'", "''") & "'" 'IMEI1 
        End If
        If X_Ds.Tables("GIISFTR").Rows(T).Item("IMEI2").ToString.Trim = "" Then
            SqlStr = SqlStr & ",' '"
        Else
            SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("IMEI2").ToString.Trim.Replace("'", "''") & "'" 'IMEI2
        End If
        ' The location code comes from the first row of a GIISHEAD table when the DataSet has one,
        ' otherwise from the first GIISFTR row, so every line built from the same DataSet gets the
        ' same code.
        If X_Ds.Tables.IndexOf("GIISHEAD") < 0 Then
            SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(0).Item("LOC_CODE").ToString.Trim & "'" 'LOC_CODE 
        Else
            SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISHEAD").Rows(0).Item("LOC_CODE").ToString.Trim & "'" 'LOC_CODE 
        End If

        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("Item_Return_Remark").ToString.Trim.Replace("'", "''") & "'" 'Item_Return_Remark
        Else
            SqlStr = SqlStr & ",N'" & X_Ds.Tables("GIISFTR").Rows(T).Item("Item_Return_Remark").ToString.Trim.Replace("'", "''") & "'" 'Item_Return_Remark
        End If
        ' For Split and Combine, the new record number is appended to Unique_ID, so "U1" with
        ' record 6 becomes "U1.6". Other actions copy Unique_ID unchanged.
        If X_Mode_Action.Trim = "Split" Or X_Mode_Action.Trim = "Combine" Then
            SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("Unique_ID").ToString.Trim & "." & pLastReordNo.ToString.Trim & "'" 'Unique_ID
        Else
            SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("Unique_ID").ToString.Trim & "'" 'Unique_ID
        End If

        ' These values are the ones looked up above from the item master and commission tables,
        ' not the values stored on the source line.
        SqlStr = SqlStr & "," & pTAX1
        SqlStr = SqlStr & "," & pTAX2
        SqlStr = SqlStr & ",'" & pTAX_Price_Mode & "'"
        SqlStr = SqlStr & "," & pMComm_Per
        SqlStr = SqlStr & "," & pSComm_Per
        SqlStr = SqlStr & "," & pCommPer
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & ",'" & X_Ds.Tables("GIISFTR").Rows(T).Item("Name_Display").ToString.Trim.Replace("'", "''") & "'"
        Else
            SqlStr = SqlStr & ",N'" & X_Ds.Tables("GIISFTR").Rows(T).Item("Name_Display").ToString.Trim.Replace("'", "''") & "'"
        End If
        ' Package_ID is copied from a PackageID column when that index test passes; otherwise 0 is
        ' written.
        If X_Ds.Tables("GIISFTR").Columns.IndexOf("PackageID") > 0 Then
            SqlStr = SqlStr & "," & X_Ds.Tables("GIISFTR").Rows(T).Item("PackageID") 'Package_ID 
        Else
            SqlStr = SqlStr & "," & "0" 'Package_ID 
        End If
        SqlStr = SqlStr & ")"

        Return SqlStr
    End Function
End Class
