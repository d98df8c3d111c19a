' Reopens a settled invoice, logs items removed before an order is saved, and records user
' check-in and check-out, each as one database transaction. Every function points the shared
' class-level connection at BuildSQLConnectionString, opens it, starts a transaction and binds the
' shared command to it. It then runs its statements through the current-session helpers and raises
' the first error string as an exception. Success commits, and any failure rolls back and returns
' the message through X_Return_String with a False result. Because the connection, command and
' transaction are class fields, one call must finish before another starts on the same instance.
' Check-out depends on check-in: it needs an open User_Check_IN row for the user and stamps the
' newest one with its own number.
Imports DormeFenLic001.DormeFen_Licence
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Moves a settled invoice back into the open invoice tables. First it finds the cashier log
    ''' row linked to the settled header and rejects the invoice if that cashier's counter is
    ''' already closed. It then copies the header with IS_ReOpen set to 1 and copies the line items,
    ''' and deletes the settled lines, header and payments. Last, it confirms the header now exists
    ''' in FI_giishead. All of this runs in one transaction, so the invoice is either fully moved or
    ''' left settled.
    ''' </summary>
    Function M_Proc_ReOpen_Settled_INVOICE(ByVal pInvoiceNo As Long, ByVal X_Loc_code As String _
                                           , ByVal X_ComputerName As String _
                                           , ByVal X_Computer_IP As String _
                                           , ByVal X_MAC_ADDRESS As String _
                                           , ByVal X_Computer_User_Name As String _
                                           , ByVal X_Reason_For_ReOpen As String _
                                           , ByRef X_Return_String As String) As Boolean


        Dim x_Data_Set As DataSet = New DataSet
        Dim x_Data_Set1 As DataSet = New DataSet
        Dim X_Sql_Command As String = ""
        Dim xErrorString As String = ""
        Dim xRecord_ID_FI_Cashier_IN_OUT_Log As Integer = 0

        ' The connection opens before the Try, so a failure to connect or to begin the transaction
        ' reaches the caller as an exception rather than as a False return.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn


        Try

            ' Only the first returned row is used, so if several settled headers share this
            ' REF_NO, the cashier log id comes from whichever row the database returns first.
            X_Sql_Command = "SELECT Record_ID_FI_Cashier_IN_OUT_Log FROM FI_GIISHEAD_SETTLED WHERE REF_NO = " & pInvoiceNo
            x_Data_Set1 = GetDataSet_FROM_CURRENT_SESSION(X_Sql_Command, xErrorString)

            If xErrorString.Trim <> "" Then
                Throw New Exception(xErrorString)
            End If

            If x_Data_Set1.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Sorry no settled invoice found for : " & pInvoiceNo)
            End If

            xRecord_ID_FI_Cashier_IN_OUT_Log = x_Data_Set1.Tables(0).Rows(0).Item(0).ToString.Trim


            X_Sql_Command = "select Cashier_OUT_Datetime from FI_Cashier_IN_OUT_Log where Record_ID=" & xRecord_ID_FI_Cashier_IN_OUT_Log
            x_Data_Set1 = GetDataSet_FROM_CURRENT_SESSION(X_Sql_Command, xErrorString)
            If xErrorString.Trim <> "" Then
                Throw New Exception(xErrorString)
            End If

            If x_Data_Set1.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Sorry No any record found in Cashier Table for invoice : " & pInvoiceNo)
            End If

            ' The counter counts as still open when Cashier_OUT_Datetime is null or blank. Any
            ' other value means the cashier has closed out, so reopening is refused and nothing
            ' has been written yet.
            If Not IsDBNull(x_Data_Set1.Tables(0).Rows(0).Item(0)) Then

                If x_Data_Set1.Tables(0).Rows(0).Item(0).ToString.Trim <> "" Then
                    Throw New Exception("Sorry cashier is already close the counter for invoice : " & pInvoiceNo)
                End If

            End If

            ' A zero or negative invoice number skips every copy and delete. If a settled header
            ' with such a number passed the checks above, the function still commits and reports
            ' success with nothing moved.
            If pInvoiceNo > 0 Then

                ' The insert and select column lists are paired by position, not by name, so a
                ' column added to one list must go in the same place in the other.
                X_Sql_Command = "insert into FI_giishead("
                X_Sql_Command += " REF_NO"
                X_Sql_Command += ",D_C_P_REF_NO"
                X_Sql_Command += ",OrderType"
                X_Sql_Command += ",REF_DATE"
                X_Sql_Command += ",PARTY_CD"
                X_Sql_Command += ",Discount_Amount"
                X_Sql_Command += ",PARTY_DETAIL_PARTY_CD"
                X_Sql_Command += ",PAX"
                X_Sql_Command += ",USERID"
                X_Sql_Command += ",USERNAME"
                X_Sql_Command += ",STATIONID"
                X_Sql_Command += ",STATIONNAME"
                X_Sql_Command += ",LOC_CODE"
                X_Sql_Command += ",Driver_Id"
                X_Sql_Command += ",Driver_Name"
                X_Sql_Command += ",CustomerID"
                X_Sql_Command += ",bill_note"
                X_Sql_Command += ",Print_Seq_Number_Bill"
                X_Sql_Command += ",Gross_Amount"
                X_Sql_Command += ",Net_Amount"
                X_Sql_Command += ",IXBEVO_REF_NO_SI_NO"
                X_Sql_Command += ",INV_Amount_WO_TAX"
                X_Sql_Command += ",INV_Amount_WT_TAX"
                X_Sql_Command += ",TAX1_AMOUNT"
                X_Sql_Command += ",TAX2_AMOUNT"
                X_Sql_Command += ",Tax_Amount"
                X_Sql_Command += ",ref_no_with_ps"
                X_Sql_Command += ",disc_remark_h"
                X_Sql_Command += ",IS_ReOpen"
                X_Sql_Command += ",TRN"
                X_Sql_Command += ",Mode_Code_Link"
                X_Sql_Command += ")"

                X_Sql_Command += " SELECT "
                X_Sql_Command += " REF_NO"
                X_Sql_Command += ",D_C_P_REF_NO"
                X_Sql_Command += ",OrderType"
                X_Sql_Command += ",REF_DATE"
                X_Sql_Command += ",PARTY_CD"
                X_Sql_Command += ",Discount_Amount"
                X_Sql_Command += ",PARTY_DETAIL_PARTY_CD"
                X_Sql_Command += ",PAX"
                X_Sql_Command += ",USERID"
                X_Sql_Command += ",USERNAME"
                X_Sql_Command += ",STATIONID"
                X_Sql_Command += ",STATIONNAME"
                X_Sql_Command += ",LOC_CODE"
                X_Sql_Command += ",Driver_Id"
                X_Sql_Command += ",Driver_Name"
                X_Sql_Command += ",CustomerID"
                X_Sql_Command += ",bill_note"
                X_Sql_Command += ",Print_Seq_Number_Bill"
                X_Sql_Command += ",Gross_Amount"
                X_Sql_Command += ",Net_Amount"
                X_Sql_Command += ",IXBEVO_REF_NO_SI_NO"
                X_Sql_Command += ",INV_Amount_WO_TAX"
                X_Sql_Command += ",INV_Amount_WT_TAX"
                X_Sql_Command += ",TAX1_AMOUNT"
                X_Sql_Command += ",TAX2_AMOUNT"
                X_Sql_Command += ",Tax_Amount"
                X_Sql_Command += ",ref_no_with_ps"
                X_Sql_Command += ",disc_remark_h"
                ' This literal sits in the IS_ReOpen position and marks the copied header as a
                ' reopened invoice.
                X_Sql_Command += ",1"
                X_Sql_Command += ",TRN"
                X_Sql_Command += ",Mode_Code_Link"
                X_Sql_Command += " FROM FI_GIISHEAD_SETTLED"
                X_Sql_Command += " WHERE REF_NO = " & pInvoiceNo

                ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)

                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString)
                End If

                ' The line items are copied with the same positional pairing as the header. All
                ' lines for the invoice are copied, and a settled invoice with no lines still
                ' reopens with an empty body.
                X_Sql_Command = "INSERT INTO FI_GIISFTR("
                X_Sql_Command += " REF_NO"
                X_Sql_Command += ",ITEM_CD"
                X_Sql_Command += ",ITEM_desc"
                X_Sql_Command += ",Record_No"
                X_Sql_Command += ",FTR_REF_DATE"
                X_Sql_Command += ",KOTNO"
                X_Sql_Command += ",QTY"
                X_Sql_Command += ",Rate"
                X_Sql_Command += ",Org_Rate"
                X_Sql_Command += ",StationID"
                X_Sql_Command += ",userNAME"
                X_Sql_Command += ",userID"
                X_Sql_Command += ",StationName"
                X_Sql_Command += ",SERVICE_PROVIDER_ID"
                X_Sql_Command += ",ItemID"
                X_Sql_Command += ",Print_Seq_Number "
                X_Sql_Command += ",ComboID"
                X_Sql_Command += ",Unique_ID"
                X_Sql_Command += ",TAX1"
                X_Sql_Command += ",TAX2"
                X_Sql_Command += ",TAX_Price_Mode"
                X_Sql_Command += ",Rate_WOT"
                X_Sql_Command += ",TAX1_RAmt"
                X_Sql_Command += ",TAX2_RAmt"
                X_Sql_Command += ",Rate_WTT"
                X_Sql_Command += ",MC_PER"
                X_Sql_Command += ",SC_PER"
                X_Sql_Command += ",MC_AMT"
                X_Sql_Command += ",SC_AMT"
                X_Sql_Command += ",comm_per"
                X_Sql_Command += ",item_return_remark"
                X_Sql_Command += ",IMEI1"
                X_Sql_Command += ",IMEI2"
                X_Sql_Command += ",LOC_CODE"
                X_Sql_Command += ")"

                X_Sql_Command += " select "
                X_Sql_Command += " REF_NO"
                X_Sql_Command += ",ITEM_CD"
                X_Sql_Command += ",ITEM_desc"
                X_Sql_Command += ",Record_No"
                X_Sql_Command += ",FTR_REF_DATE"
                X_Sql_Command += ",KOTNO"
                X_Sql_Command += ",QTY"
                X_Sql_Command += ",Rate"
                X_Sql_Command += ",Org_Rate"
                X_Sql_Command += ",StationID"
                X_Sql_Command += ",userNAME"
                X_Sql_Command += ",userID"
                X_Sql_Command += ",StationName"
                X_Sql_Command += ",SERVICE_PROVIDER_ID"
                X_Sql_Command += ",ItemID"
                X_Sql_Command += ",Print_Seq_Number "
                X_Sql_Command += ",ComboID"
                X_Sql_Command += ",Unique_ID"
                X_Sql_Command += ",TAX1"
                X_Sql_Command += ",TAX2"
                X_Sql_Command += ",TAX_Price_Mode"
                X_Sql_Command += ",Rate_WOT"
                X_Sql_Command += ",TAX1_RAmt"
                X_Sql_Command += ",TAX2_RAmt"
                X_Sql_Command += ",Rate_WTT"
                X_Sql_Command += ",MC_PER"
                X_Sql_Command += ",SC_PER"
                X_Sql_Command += ",MC_AMT"
                X_Sql_Command += ",SC_AMT"
                X_Sql_Command += ",comm_per"
                X_Sql_Command += ",item_return_remark"
                X_Sql_Command += ",IMEI1"
                X_Sql_Command += ",IMEI2"
                X_Sql_Command += ",LOC_CODE"
                X_Sql_Command += " FROM FI_GIISFTR_SETTLED"
                X_Sql_Command += " WHERE REF_NO = " & pInvoiceNo

                ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)

                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString)
                End If

                ' The deletes come after both copies so the settled rows are read before they are
                ' removed. Lines are deleted before the header. The transaction lets a failure at
                ' any step restore the settled rows.
                X_Sql_Command = "delete from FI_GIISFTR_SETTLED where ref_no =" & pInvoiceNo

                ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)

                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString)
                End If


                X_Sql_Command = "delete from FI_GIISHEAD_SETTLED where ref_no =" & pInvoiceNo

                ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)

                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString)
                End If

                ' Payments are keyed by Invoice_ID rather than REF_NO. They are removed rather
                ' than copied, so the reopened invoice carries no payments.
                X_Sql_Command = "delete from FI_Payment_SETTLED where Invoice_ID =" & pInvoiceNo

                ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)

                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString)
                End If


                ' This read goes through the same transaction, so it sees the uncommitted insert.
                ' No row here means the header copy inserted nothing, and the whole reopen is
                ' undone.
                X_Sql_Command = "select ref_no from fi_giishead where ref_no = " & pInvoiceNo
                x_Data_Set1 = GetDataSet_FROM_CURRENT_SESSION(X_Sql_Command, xErrorString)

                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString)
                End If

                If x_Data_Set1.Tables(0).Rows.Count = 0 Then
                    Throw New Exception("Error generated while re-opening Invoice.....!")
                End If


            End If

        Catch ex As Exception
            ' The rollback undoes every copy and delete made so far, leaving the invoice settled
            ' as before.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()

            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            M_Proc_ReOpen_Settled_INVOICE = False
            Exit Function
        End Try

        ' Commit is reached only when the Try finishes without an exception, because the Catch
        ' always exits the function.
        mOleDBTransaction.Commit()
        x_Data_Set.Dispose()

        mOleDBCommand.Dispose()

        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        X_Return_String = "Successfully Save Invoice............!"
        M_Proc_ReOpen_Settled_INVOICE = True


    End Function

    ''' <summary>
    ''' Records the items removed from an order before it was saved. The XML is turned into a
    ''' DataSet, and one FI_DELETED_ITEM_BF_SAVE row is inserted for each row of its first table,
    ''' with the caller's machine details and a fresh GUID added to each. All rows go in one
    ''' transaction, so a single bad row discards the whole batch.
    ''' </summary>
    Function M_Proc_Save_FI_DELETED_ITEM_BF_SAVE(ByVal pXML As String _
                                             , ByVal X_ComputerName As String _
                                             , ByVal X_Computer_IP As String _
                                             , ByVal X_MAC_ADDRESS As String _
                                             , ByRef X_Return_String As String) As Boolean

        Dim x_Data_Set As DataSet = New DataSet
        Dim x_Data_Set1 As DataSet = New DataSet
        Dim Command_String As String = ""
        Dim xErrorString As String = ""

        ' Blank or whitespace-only XML returns False before any connection is opened.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            M_Proc_Save_FI_DELETED_ITEM_BF_SAVE = False
            Exit Function
        Else
            ' The loop below reads Tables(0) by column name, so the XML must produce a first table
            ' with LOC_CODE, ITEMID, ITEM_DESC, QTY, RATE, USER_ID, USER_NAME, Punch_DT,
            ' Station_ID, Station_Name and Button_Pressed. A missing column throws inside the Try
            ' and rolls the batch back.
            x_Data_Set = M_Proc_XML_TO_DataSet(pXML)
        End If

        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn


        Try

            ' A first table with zero rows runs no inserts, commits an empty transaction and still
            ' returns True.
            For i As Integer = 0 To x_Data_Set.Tables(0).Rows.Count - 1

                Command_String = "insert into FI_DELETED_ITEM_BF_SAVE("
                Command_String += " LOC_CODE"
                Command_String += ",ITEMID"
                Command_String += ",ITEM_DESC"
                Command_String += ",QTY"
                Command_String += ",RATE"
                Command_String += ",USER_ID"
                Command_String += ",USER_NAME"
                Command_String += ",Punch_DT"
                Command_String += ",Station_ID"
                Command_String += ",Station_Name"
                Command_String += ",Button_Pressed"
                Command_String += ",ComputerName"
                Command_String += ",ComputerIP"
                Command_String += ",MAC_ADDRESS "
                Command_String += ",unique_guid"
                Command_String += ") values("
                ' Text values are trimmed and have each single quote doubled before they are
                ' placed inside quotes. For example, Chef's Special becomes 'Chef''s Special'.
                Command_String += "'" & x_Data_Set.Tables(0).Rows(i).Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                Command_String += "," & M_Proc_SQL_Number(x_Data_Set.Tables(0).Rows(i).Item("ITEMID"))
                ' M_MS_Access_Database chooses the literal style. The N prefix gives SQL Server a
                ' Unicode string literal, and the Access branch uses a plain quoted string.
                If M_MS_Access_Database = True Then
                    Command_String += ",'" & x_Data_Set.Tables(0).Rows(i).Item("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'"
                Else
                    Command_String += ",N'" & x_Data_Set.Tables(0).Rows(i).Item("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'"
                End If

                Command_String += "," & M_Proc_SQL_Number(x_Data_Set.Tables(0).Rows(i).Item("QTY"))
                Command_String += "," & M_Proc_SQL_Number(x_Data_Set.Tables(0).Rows(i).Item("RATE"))
                Command_String += "," & M_Proc_SQL_Number(x_Data_Set.Tables(0).Rows(i).Item("USER_ID"))
                If M_MS_Access_Database = True Then
                    Command_String += ",'" & x_Data_Set.Tables(0).Rows(i).Item("USER_NAME").ToString.Trim.Replace("'", "''") & "'"
                Else
                    Command_String += ",N'" & x_Data_Set.Tables(0).Rows(i).Item("USER_NAME").ToString.Trim.Replace("'", "''") & "'"
                End If

                ' Punch_DT is parsed by CDate under the current culture and written with a
                ' three-letter month, a four-digit year and a 12-hour clock with seconds and
                ' AM/PM. Text that CDate cannot parse throws and rolls back every row.
                Command_String += ",'" & Format(CDate(x_Data_Set.Tables(0).Rows(i).Item("Punch_DT").ToString.Trim), "dd-MMM-yyyy hh:mm:ss tt") & "'"
                Command_String += "," & M_Proc_SQL_Number(x_Data_Set.Tables(0).Rows(i).Item("Station_ID"))
                If M_MS_Access_Database = True Then
                    Command_String += ",'" & x_Data_Set.Tables(0).Rows(i).Item("Station_Name").ToString.Trim.Replace("'", "''") & "'"
                Else
                    Command_String += ",N'" & x_Data_Set.Tables(0).Rows(i).Item("Station_Name").ToString.Trim.Replace("'", "''") & "'"
                End If

                If M_MS_Access_Database = True Then
                    Command_String += ",'" & x_Data_Set.Tables(0).Rows(i).Item("Button_Pressed").ToString.Trim.Replace("'", "''") & "'"
                Else
                    Command_String += ",N'" & x_Data_Set.Tables(0).Rows(i).Item("Button_Pressed").ToString.Trim.Replace("'", "''") & "'"
                End If

                If M_MS_Access_Database = True Then
                    Command_String += ",'" & X_ComputerName.Trim.Replace("'", "''") & "'"
                Else
                    Command_String += ",N'" & X_ComputerName.Trim.Replace("'", "''") & "'"
                End If

                ' The IP and MAC address use plain quotes under both database types, so only the
                ' name-like columns get the Unicode prefix.
                Command_String += ",'" & X_Computer_IP.Trim.Replace("'", "''") & "'"
                Command_String += ",'" & X_MAC_ADDRESS.Trim.Replace("'", "''") & "'"
                ' Format "N" gives 32 hexadecimal digits with no hyphens. A new GUID is made for
                ' each row, so rows with identical item data still get distinct unique_guid
                ' values.
                Command_String += ",'" & System.Guid.NewGuid.ToString("N") & "'"

                Command_String += ")"

                ExecuteSQL_Current_Session(Command_String, xErrorString)

                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString)
                End If

            Next


        Catch ex As Exception
            ' One failing row rolls back the rows already inserted in this call, so the batch is
            ' saved all or nothing.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()

            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            M_Proc_Save_FI_DELETED_ITEM_BF_SAVE = False
            Exit Function
        End Try

        mOleDBTransaction.Commit()
        x_Data_Set.Dispose()
        x_Data_Set1.Dispose()

        mOleDBCommand.Dispose()

        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        X_Return_String = "Successfully Save Data............!"
        M_Proc_Save_FI_DELETED_ITEM_BF_SAVE = True


    End Function


    ''' <summary>
    ''' Checks a user in at a station. After checking the station arguments, it requires the user to
    ''' exist and be Active and to have no open check-in. It takes the next number from
    ''' FI_LAST_REF_NO_CHECK_IN and inserts a User_Check_IN row stamped with the server time. An
    ''' open check-in is one whose TransID_Check_OUT is null or 0, which M_Proc_Save_Check_OUT_User
    ''' later fills in.
    ''' </summary>
    Function M_Proc_Save_Check_IN_User(ByVal X_Loc_code As String _
                                   , ByRef x_User_Id As Integer _
                                   , ByVal XStationID As Short _
                                   , ByVal XStationName As String _
                                   , ByVal X_ComputerName As String _
                                   , ByVal X_Computer_IP As String _
                                   , ByVal X_MAC_ADDRESS As String _
                                   , ByVal X_Computer_User_Name As String _
                                   , ByRef X_Return_String As String) As Boolean


        Dim x_Data_Set As DataSet = New DataSet
        Dim x_Data_Set1 As DataSet = New DataSet
        Dim X_Sql_Command As String = ""
        Dim xErrorString As String = ""
        Dim xLast_Transaction_ID As Integer = 0
        Dim xUser_Name As String = ""

        ' Only zero is rejected here. Val of "-3" is -3, so a negative station id passes.
        If Val(XStationID.ToString.Trim) = 0 Then
            X_Return_String = "Please Provide Station ID"
            M_Proc_Save_Check_IN_User = False
            Exit Function
        End If

        If XStationName.Trim = "" Then
            X_Return_String = "Please Provide Station Name"
            M_Proc_Save_Check_IN_User = False
            Exit Function
        End If


        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn


        Try

            X_Sql_Command = "select  User_ID"
            X_Sql_Command += ",First_name"
            X_Sql_Command += ",Middle_name"
            X_Sql_Command += ",Active_InActive "
            X_Sql_Command += " from fi_usermast "
            X_Sql_Command += " where user_id = " & x_User_Id

            x_Data_Set1 = GetDataSet_FROM_CURRENT_SESSION(X_Sql_Command, xErrorString)

            If xErrorString.Trim <> "" Then
                Throw New Exception(xErrorString)
            End If

            If x_Data_Set1.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Sorry User Not Exists.......!")
            End If

            ' The stored user_name comes from First_name alone.
            xUser_Name = x_Data_Set1.Tables(0).Rows(0).Item("First_name").ToString().Trim()

            ' Anything other than the trimmed text Active, including a null status that reads as
            ' empty, refuses the check-in.
            If x_Data_Set1.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim <> "Active" Then
                Throw New Exception("Sorry User InActive.......!")
            End If


            ' This query's error string is not tested. If the query fails, the code relies on the
            ' returned dataset's first table when counting rows.
            X_Sql_Command = "SELECT top 1 TransID from User_Check_IN "
            X_Sql_Command += " where user_id=" & x_User_Id
            X_Sql_Command += " and (TransID_Check_OUT is null or TransID_Check_OUT=0)"

            x_Data_Set1 = GetDataSet_FROM_CURRENT_SESSION(X_Sql_Command, xErrorString)

            If x_Data_Set1.Tables(0).Rows.Count > 0 Then
                x_Data_Set1.Dispose()
                x_Data_Set1 = Nothing

                Throw New Exception("Sorry User already Check-IN.......!")


            End If
            x_Data_Set1.Dispose()
            x_Data_Set1 = Nothing


            ' The counter is read, incremented and written back inside this transaction. For
            ' example, a stored 41 gives this check-in TransID 42 and leaves 42 stored. A blank
            ' value reads as 0 through Val, so the next number is 1. The first update locks the
            ' counter rows until commit, so another check-in waits before reading them.
            X_Sql_Command = "update FI_LAST_REF_NO_CHECK_IN set LAST_REF_NO = LAST_REF_NO"
            ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)
            If xErrorString.Trim <> "" Then
                Throw New Exception(xErrorString.Trim)
            End If

            X_Sql_Command = "select LAST_REF_NO from FI_LAST_REF_NO_CHECK_IN"
            x_Data_Set1 = GetDataSet_FROM_CURRENT_SESSION(X_Sql_Command, xErrorString)

            If xErrorString.Trim <> "" Then
                Throw New Exception(xErrorString)
            End If

            ' With no counter row, the table is seeded with 1 and this check-in uses 1. Either
            ' way, the stored counter ends equal to the TransID just used. If several counter rows
            ' exist, the update changes all of them, and the value read comes from the first
            ' returned row.
            If x_Data_Set1.Tables(0).Rows.Count > 0 Then

                xLast_Transaction_ID = Val(x_Data_Set1.Tables(0).Rows(0).Item(0).ToString.Trim) + 1
                X_Sql_Command = "update FI_LAST_REF_NO_CHECK_IN set LAST_REF_NO= " & xLast_Transaction_ID

                ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)
                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString.Trim)
                End If
            Else

                X_Sql_Command = "insert into FI_LAST_REF_NO_CHECK_IN(LAST_REF_NO) values(1)"
                ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)

                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString.Trim)
                End If

                xLast_Transaction_ID = 1

            End If

            ' TransID_Check_OUT is not in this insert, so the new row starts open under the null
            ' test used above.
            X_Sql_Command = "INSERT INTO User_Check_IN("
            X_Sql_Command += " loc_code"
            X_Sql_Command += ",TransID"
            X_Sql_Command += ",user_id"
            X_Sql_Command += ",user_name"
            X_Sql_Command += ",StationID"
            X_Sql_Command += ",StationName"
            X_Sql_Command += ",Check_IN_DT"
            X_Sql_Command += ",Computer_Name"
            X_Sql_Command += ",MAC_ADDRESS"
            X_Sql_Command += ",unique_guid"
            X_Sql_Command += ") values ("
            X_Sql_Command += "'" & X_Loc_code.Trim.Replace("'", "''") & "'"
            X_Sql_Command += "," & xLast_Transaction_ID
            X_Sql_Command += "," & x_User_Id

            If M_MS_Access_Database = True Then
                X_Sql_Command += ",'" & xUser_Name.Replace("'", "''") & "'"
            Else
                X_Sql_Command += ",N'" & xUser_Name.Replace("'", "''") & "'"
            End If
            X_Sql_Command += "," & XStationID
            X_Sql_Command += ",'" & XStationName.Trim.Replace("'", "''") & "'"
            ' The check-in time comes from M_Proc_Get_Server_Date_Time rather than the client
            ' clock. It is written to the minute with a 12-hour clock, and seconds are dropped.
            X_Sql_Command += ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt") & "'"

            ' Computer name and MAC address are not trimmed here, unlike the location code and
            ' station name.
            X_Sql_Command += ",'" & X_ComputerName.Replace("'", "''") & "'"
            X_Sql_Command += ",'" & X_MAC_ADDRESS.Replace("'", "''") & "'"
            X_Sql_Command += ",'" & System.Guid.NewGuid.ToString("N") & "'"
            X_Sql_Command += ") "

            ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)

            If xErrorString.Trim <> "" Then
                Throw New Exception(xErrorString)
            End If


        Catch ex As Exception
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()

            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            M_Proc_Save_Check_IN_User = False
            Exit Function
        End Try

        ' On the success path x_Data_Set1 holds the counter query result, so disposing it here is
        ' valid.
        mOleDBTransaction.Commit()
        x_Data_Set.Dispose()
        x_Data_Set1.Dispose()

        mOleDBCommand.Dispose()

        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        ' The text ends with a colon and no user name, so a caller that wants the name must add
        ' it.
        X_Return_String = "Successfully Check IN User : "
        M_Proc_Save_Check_IN_User = True


    End Function

    ''' <summary>
    ''' Checks a user out. It repeats the station and user checks from check-in and requires an open
    ''' check-in. It takes the next number from FI_LAST_REF_NO_CHECK_OUT and inserts a
    ''' User_Check_OUT row. Then it writes that number and the server time onto the newest open
    ''' User_Check_IN row, which closes that check-in.
    ''' </summary>
    Function M_Proc_Save_Check_OUT_User(ByVal X_Loc_code As String _
                                   , ByRef x_User_Id As Integer _
                                   , ByVal XStationID As Short _
                                   , ByVal XStationName As String _
                                   , ByVal X_ComputerName As String _
                                   , ByVal X_Computer_IP As String _
                                   , ByVal X_MAC_ADDRESS As String _
                                   , ByVal X_Computer_User_Name As String _
                                   , ByRef X_Return_String As String) As Boolean


        Dim x_Data_Set As DataSet = New DataSet
        Dim x_Data_Set1 As DataSet = New DataSet
        Dim X_Sql_Command As String = ""
        Dim xErrorString As String = ""
        Dim xLast_Transaction_ID As Integer = 0
        Dim xUser_Name As String = ""

        If Val(XStationID.ToString.Trim) = 0 Then
            X_Return_String = "Please Provide Station ID"
            M_Proc_Save_Check_OUT_User = False
            Exit Function
        End If

        If XStationName.Trim = "" Then
            X_Return_String = "Please Provide Station Name"
            M_Proc_Save_Check_OUT_User = False
            Exit Function
        End If

        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn


        Try

            X_Sql_Command = "select  User_ID"
            X_Sql_Command += ",First_name"
            X_Sql_Command += ",Middle_name"
            X_Sql_Command += ",Active_InActive "
            X_Sql_Command += " from fi_usermast "
            X_Sql_Command += " where user_id = " & x_User_Id

            x_Data_Set1 = GetDataSet_FROM_CURRENT_SESSION(X_Sql_Command, xErrorString)

            If xErrorString.Trim <> "" Then
                Throw New Exception(xErrorString)
            End If

            If x_Data_Set1.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Sorry User Not Exists.......!")
            End If

            xUser_Name = x_Data_Set1.Tables(0).Rows(0).Item("First_name").ToString().Trim()

            If x_Data_Set1.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim <> "Active" Then
                Throw New Exception("Sorry User InActive.......!")
            End If


            X_Sql_Command = "SELECT top 1 TransID from User_Check_IN "
            X_Sql_Command += " where user_id=" & x_User_Id
            X_Sql_Command += " and (TransID_Check_OUT is null or TransID_Check_OUT=0)"

            x_Data_Set1 = GetDataSet_FROM_CURRENT_SESSION(X_Sql_Command, xErrorString)
            ' The empty Then branch means a found open check-in simply lets the code continue.
            ' Only the missing case raises an error.
            If x_Data_Set1.Tables(0).Rows.Count > 0 Then
            Else
                xErrorString = "Sorry Please Check-IN First...........!"
                x_Data_Set1.Dispose()
                x_Data_Set1 = Nothing

                Throw New Exception(xErrorString)
            End If

            x_Data_Set1.Dispose()
            x_Data_Set1 = Nothing


            ' This is the same counter pattern as check-in, but on the separate check-out counter,
            ' so check-in and check-out numbers run independently. The first update locks the
            ' counter before the read, which keeps two check-outs from taking the same number.
            X_Sql_Command = "update FI_LAST_REF_NO_CHECK_OUT set LAST_REF_NO = LAST_REF_NO"
            ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)
            If xErrorString.Trim <> "" Then
                Throw New Exception(xErrorString.Trim)
            End If

            X_Sql_Command = "select LAST_REF_NO from FI_LAST_REF_NO_CHECK_OUT"
            x_Data_Set1 = GetDataSet_FROM_CURRENT_SESSION(X_Sql_Command, xErrorString)

            If xErrorString.Trim <> "" Then
                Throw New Exception(xErrorString)
            End If

            ' With a stored 15, this check-out gets 16 and leaves 16 stored. An empty table is
            ' seeded with 1.
            If x_Data_Set1.Tables(0).Rows.Count > 0 Then

                xLast_Transaction_ID = Val(x_Data_Set1.Tables(0).Rows(0).Item(0).ToString.Trim) + 1
                X_Sql_Command = "update FI_LAST_REF_NO_CHECK_OUT set LAST_REF_NO= " & xLast_Transaction_ID

                ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)
                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString.Trim)
                End If
            Else

                X_Sql_Command = "insert into FI_LAST_REF_NO_CHECK_OUT(LAST_REF_NO) values(1)"
                ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)

                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString.Trim)
                End If

                xLast_Transaction_ID = 1

            End If

            ' The check-out row is written before the check-in row is updated, but both sit in the
            ' same transaction and commit or roll back together.
            X_Sql_Command = "INSERT INTO User_Check_OUT("
            X_Sql_Command += " loc_code"
            X_Sql_Command += ",TransID"
            X_Sql_Command += ",user_id"
            X_Sql_Command += ",user_name"
            X_Sql_Command += ",StationID"
            X_Sql_Command += ",StationName"
            X_Sql_Command += ",Check_OUT_DT"
            X_Sql_Command += ",Computer_Name"
            X_Sql_Command += ",MAC_ADDRESS"
            X_Sql_Command += ",unique_guid"
            X_Sql_Command += ") values ("
            X_Sql_Command += "'" & X_Loc_code.Trim.Replace("'", "''") & "'"
            X_Sql_Command += "," & xLast_Transaction_ID
            X_Sql_Command += "," & x_User_Id

            If M_MS_Access_Database = True Then
                X_Sql_Command += ",'" & xUser_Name.Replace("'", "''") & "'"
            Else
                X_Sql_Command += ",N'" & xUser_Name.Replace("'", "''") & "'"
            End If
            X_Sql_Command += "," & XStationID
            X_Sql_Command += ",'" & XStationName.Trim.Replace("'", "''") & "'"
            X_Sql_Command += ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt") & "'"

            X_Sql_Command += ",'" & X_ComputerName.Replace("'", "''") & "'"
            X_Sql_Command += ",'" & X_MAC_ADDRESS.Replace("'", "''") & "'"
            X_Sql_Command += ",'" & System.Guid.NewGuid.ToString("N") & "'"
            X_Sql_Command += ") "

            ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)

            If xErrorString.Trim <> "" Then
                Throw New Exception(xErrorString)
            End If


            X_Sql_Command = "SELECT top 1 TransID from User_Check_IN "
            X_Sql_Command += " where user_id=" & x_User_Id
            X_Sql_Command += " and (TransID_Check_OUT is null or TransID_Check_OUT=0)"
            X_Sql_Command += " order by TransID Desc"


            x_Data_Set1 = GetDataSet_FROM_CURRENT_SESSION(X_Sql_Command, xErrorString)

            If x_Data_Set1.Tables(0).Rows.Count > 0 Then

                X_Sql_Command = "update User_Check_IN "
                X_Sql_Command += " set "
                X_Sql_Command += " TransID_Check_OUT =" & xLast_Transaction_ID & ""
                ' The server time is fetched again here, apart from the User_Check_OUT insert. The
                ' two stamps come from separate calls and can differ when a minute boundary falls
                ' between them.
                X_Sql_Command += ",Check_OUT_DT ='" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt") & "'"

                ' The TransID value is joined into the SQL as it stands, so it must be numeric to
                ' form a valid WHERE clause.
                X_Sql_Command += " where TransID =" & x_Data_Set1.Tables(0).Rows(0).Item(0)

                ExecuteSQL_Current_Session(X_Sql_Command, xErrorString)

                If xErrorString.Trim <> "" Then
                    Throw New Exception(xErrorString)
                End If

            End If

        Catch ex As Exception
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()

            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            M_Proc_Save_Check_OUT_User = False
            Exit Function
        End Try

        ' Committing makes the User_Check_OUT row, the counter change and the closing of the
        ' check-in visible together.
        mOleDBTransaction.Commit()
        x_Data_Set.Dispose()
        x_Data_Set1.Dispose()

        mOleDBCommand.Dispose()

        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        X_Return_String = "Successfully Check OUT User : "
        M_Proc_Save_Check_OUT_User = True


    End Function


End Class
