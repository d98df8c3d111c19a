' Saves cashier payment and receipt records, assigns kitchen and printer numbers to items, and
' deletes items, each from an XML payload and each as one database transaction. Every public
' method turns the XML into a DataSet with M_Proc_XML_TO_DataSet and opens the shared connection
' mOleDBCnn. It then starts mOleDBTransaction and binds it to mOleDBCommand before any SQL runs
' through the current-session helpers. An exception anywhere in the Try rolls back, closes and
' disposes the shared connection and command, and returns False with the message. Success commits
' and returns True with a fixed message. Because the connection, transaction and command are class
' fields, each call relies on this open, begin and bind order being done before its queries.
Imports System.Data
Imports System.Data.SqlClient
Imports DormeFenLib001
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports Newtonsoft.Json

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Records one payment or receipt from the first row of the XML's first table, optionally adds
    ''' it to a monthly offer bill, and for caller type 1 customers also posts a ledger row. On
    ''' success the new FI_PAY_REC_OTHERS Record_ID is returned through X_Record_Id.
    ''' </summary>
    Public Function M_Proc_Save_FI_PAY_REC_OTHERS(ByVal pXML As String, _
        ByVal X_ComputerName As String, _
        ByVal X_Computer_IP As String, _
        ByVal X_MAC_ADDRESS As String, _
        ByVal X_Computer_User_Name As String, _
        ByRef X_Return_String As String, ByRef X_Record_Id As Long, ByVal X_Old_Bill_Ref_No As Long) As Boolean
        Dim X_DS As DataSet = New DataSet
        Dim X_DS1 As DataSet = New DataSet
        Dim tStrQry As String = ""
        Dim tErrorString As String = ""
        Dim tRecordID As Long = 0

        ' Blank XML is rejected before the connection is opened, so there is nothing to roll back.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If
        X_DS = M_Proc_XML_TO_DataSet(pXML)
        'Create Server Connection i.e Open Connection 
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        ' Opening the connection and beginning the transaction happen outside the Try, so a
        ' failure here reaches the caller as an exception instead of a False return.
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            ' A bill reference above zero makes this a receipt against FI_MONTHLY_OFFER_TRANS. For
            ' example, with Amount 500 and Rec_Amount 200 the pending amount is 300: a receipt of
            ' 350 throws, while a receipt of 300 passes and Rec_Amount becomes 500.
            If X_Old_Bill_Ref_No > 0 Then
                tStrQry = "select Amount-Rec_Amount as [Pamount] from FI_MONTHLY_OFFER_TRANS where RecordID=" & X_Old_Bill_Ref_No
                X_DS1 = GetDataSet_FROM_CURRENT_SESSION(tStrQry, tErrorString)
                If tErrorString.Trim <> "" Then
                    Throw New Exception(tErrorString)
                End If
                ' If the pending value comes back NULL, the limit check is skipped but the
                ' Rec_Amount update below still runs. If no row matches the reference, Rows(0)
                ' throws and the Catch rolls everything back.
                If Not IsDBNull(X_DS1.Tables(0).Rows(0).Item(0)) Then
                    Dim mPamount As Double = CDbl(Val(X_DS1.Tables(0).Rows(0).Item(0)))
                    ' Val reads only the leading numeric part of the text. The comparison uses
                    ' Amount as sent, before any sign change for payment mode.
                    If CDbl(Val(X_DS.Tables(0).Rows(0).Item("Amount"))) > CDbl(Val(mPamount)) Then
                        Throw New Exception("Receipt Amount : " & X_DS.Tables(0).Rows(0).Item("Amount").ToString.Trim & " Cannot Be Greater Than Pending Amount : " & mPamount.ToString.Trim & " .......!")
                    End If
                End If
                ' This increment shares the transaction, so it is undone if either insert that
                ' follows fails.
                tStrQry = "UPDATE FI_MONTHLY_OFFER_TRANS set Rec_Amount = Rec_Amount + " & CDbl(Val(X_DS.Tables(0).Rows(0).Item("Amount"))) & " where RecordID=" & X_Old_Bill_Ref_No
                ExecuteSQL_Current_Session(tStrQry, tErrorString)
                If tErrorString.Trim <> "" Then
                    Throw New Exception(tErrorString)
                End If
            End If

            'Find Max Record id 
            tStrQry = "select max(Record_Id) from FI_PAY_REC_OTHERS"
            ' The next Record_Id is the current maximum plus one, read inside the transaction. An
            ' empty table or a NULL maximum gives 1, and a maximum of 41 gives 42.
            X_DS1 = GetDataSet_FROM_CURRENT_SESSION(tStrQry, tErrorString)
            If tErrorString.Trim <> "" Then
                Throw New Exception(tErrorString)
            End If
            If X_DS1.Tables(0).Rows.Count = 0 Then
                tRecordID = 1
            Else
                If IsDBNull(X_DS1.Tables(0).Rows(0).Item(0)) Then
                    tRecordID = 1
                Else
                    tRecordID = Val(X_DS1.Tables(0).Rows(0).Item(0)) + 1
                End If
            End If

            tStrQry = "insert into FI_PAY_REC_OTHERS("
            tStrQry = tStrQry & " Record_ID"
            tStrQry = tStrQry & ",Cashier_ID"
            tStrQry = tStrQry & ",Record_ID_FI_Cashier_ID"
            tStrQry = tStrQry & ",Cashier_Name"
            tStrQry = tStrQry & ",Cashier_Process_date"
            tStrQry = tStrQry & ",Server_DateTime"
            tStrQry = tStrQry & ",Amount"

            tStrQry = tStrQry & ",Pay_To"
            tStrQry = tStrQry & ",Pay_Notes"
            tStrQry = tStrQry & ",Loc_Code"
            tStrQry = tStrQry & ",Station_ID"
            tStrQry = tStrQry & ",Station_Name"
            tStrQry = tStrQry & ",MONTHLY_OFFER_TRANS_Record_ID"
            tStrQry = tStrQry & ",CustomerID"
            tStrQry = tStrQry & ",Payment_Code"
            tStrQry = tStrQry & ",Ref_Code"
            tStrQry = tStrQry & ",Amount_WOVAT"
            tStrQry = tStrQry & ",VAT_Amount"
            tStrQry = tStrQry & ",TRN"
            tStrQry = tStrQry & ") values ("
            tStrQry = tStrQry & tRecordID
            tStrQry = tStrQry & "," & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("Cashier_ID"))
            tStrQry = tStrQry & "," & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("Record_ID_FI_Cashier_ID"))
            tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("Cashier_Name").ToString.Trim.Replace("'", "''") & "'"
            tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("Cashier_Process_date").ToString.Trim.Replace("'", "''") & "'"
            tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("Server_DateTime").ToString.Trim.Replace("'", "''") & "'"
            ' In PAYMENT mode the amount is stored negated; every other mode stores it as sent.
            ' For example, MODE "payment " trims and uppercases to a match, and Amount 150 is
            ' stored as -150. InvariantCulture keeps the decimal separator a period whatever the
            ' machine's locale.
            If X_DS.Tables(0).Rows(0).Item("MODE").ToString.Trim.ToUpper = "PAYMENT" Then
                tStrQry = tStrQry & "," & (Val(X_DS.Tables(0).Rows(0).Item("Amount").ToString.Trim) * -1).ToString(System.Globalization.CultureInfo.InvariantCulture)
            Else
                tStrQry = tStrQry & "," & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("Amount"))
            End If
            ' The M_MS_Access_Database flag chooses plain quoted text for Access. Otherwise Pay_To
            ' and Pay_Notes are written as N-prefixed Unicode literals.
            If M_MS_Access_Database = True Then
                tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("Pay_To").ToString.Trim.Replace("'", "''") & "'"
                tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("Pay_Notes").ToString.Trim.Replace("'", "''") & "'"
            Else
                tStrQry = tStrQry & ",N'" & X_DS.Tables(0).Rows(0).Item("Pay_To").ToString.Trim.Replace("'", "''") & "'"
                tStrQry = tStrQry & ",N'" & X_DS.Tables(0).Rows(0).Item("Pay_Notes").ToString.Trim.Replace("'", "''") & "'"
            End If
            tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("Loc_code").ToString.Trim.Replace("'", "''") & "'"
            tStrQry = tStrQry & "," & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("Station_ID"))
            tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("Station_Name").ToString.Trim.Replace("'", "''") & "'"
            tStrQry = tStrQry & "," & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("MONTHLY_OFFER_TRANS_Record_ID"))
            tStrQry = tStrQry & "," & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("CustomerID"))
            tStrQry = tStrQry & "," & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("Payment_Code"))
            tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("Ref_Code").ToString.Trim.Replace("'", "''") & "'"
            ' Amount_WOVAT and VAT_Amount follow the same sign rule as Amount, so the three stay
            ' consistent. For example, a payment of 105 made up of 100 plus 5 VAT is stored as
            ' -105, -100 and -5.
            If X_DS.Tables(0).Rows(0).Item("MODE").ToString.Trim.ToUpper = "PAYMENT" Then
                tStrQry = tStrQry & "," & (Val(X_DS.Tables(0).Rows(0).Item("Amount_WOVAT").ToString.Trim) * -1).ToString(System.Globalization.CultureInfo.InvariantCulture)
                tStrQry = tStrQry & "," & (Val(X_DS.Tables(0).Rows(0).Item("VAT_Amount").ToString.Trim) * -1).ToString(System.Globalization.CultureInfo.InvariantCulture)
            Else
                tStrQry = tStrQry & "," & Val(X_DS.Tables(0).Rows(0).Item("Amount_WOVAT").ToString.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
                tStrQry = tStrQry & "," & Val(X_DS.Tables(0).Rows(0).Item("VAT_Amount").ToString.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
            End If
            tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("TRN").ToString.Trim.Replace("'", "''") & "'"
            tStrQry = tStrQry & ")"

            ExecuteSQL_Current_Session(tStrQry, tErrorString)
            If tErrorString.Trim <> "" Then
                Throw New Exception(tErrorString)
            End If

            ' The customer's Caller_Type decides whether a ledger entry is posted. If no
            ' FI_Caller_Master row matches, no ledger row is written, but the FI_PAY_REC_OTHERS
            ' insert still commits.
            tStrQry = "select Caller_Type from FI_Caller_Master where CallerIDNumber= " & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("CustomerID"))
            X_DS1 = GetDataSet_FROM_CURRENT_SESSION(tStrQry, tErrorString)
            Dim tTransAccRecordID As Long = 0
            If X_DS1.Tables(0).Rows.Count > 0 Then
                Dim tCallerType As Int16 = 0
                tCallerType = X_DS1.Tables(0).Rows(0).Item("Caller_Type")
                ' Only caller type 1 gets an FI_Account_Transactions row; any other type commits
                ' with just the payment record.
                If X_DS1.Tables(0).Rows(0).Item("Caller_Type") = 1 Then
                    tStrQry = "select max(Record_Id) from FI_Account_Transactions"
                    X_DS1 = GetDataSet_FROM_CURRENT_SESSION(tStrQry, tErrorString)
                    If tErrorString.Trim <> "" Then
                        Throw New Exception(tErrorString)
                    End If
                    ' The ledger Record_Id uses the same max-plus-one rule, with 1 for an empty
                    ' table or a NULL maximum.
                    If X_DS1.Tables(0).Rows.Count = 0 Then
                        tTransAccRecordID = 1
                    Else
                        If IsDBNull(X_DS1.Tables(0).Rows(0).Item(0)) Then
                            tTransAccRecordID = 1
                        Else
                            tTransAccRecordID = Val(X_DS1.Tables(0).Rows(0).Item(0)) + 1
                        End If
                    End If
                    'insert main fi_Account_Transactions file
                    tStrQry = "insert into FI_Account_Transactions("
                    tStrQry = tStrQry & " Record_ID"
                    tStrQry = tStrQry & ",loc_code"
                    tStrQry = tStrQry & ",Ref_Date"
                    tStrQry = tStrQry & ",ServerEntry_Date"
                    tStrQry = tStrQry & ",Ref_Time_Current"
                    tStrQry = tStrQry & ",Org_Doc_Ref_No     "
                    tStrQry = tStrQry & ",Cashier_ID"
                    tStrQry = tStrQry & ",Customer_ID"
                    tStrQry = tStrQry & ",Record_ID_FI_Cashier_ID"
                    tStrQry = tStrQry & ",Cashier_Name"
                    tStrQry = tStrQry & ",Amount"
                    tStrQry = tStrQry & ",Debit_Credit"
                    tStrQry = tStrQry & ",Caller_Type"
                    tStrQry = tStrQry & ",Ttype_cd"
                    tStrQry = tStrQry & ",Type"
                    tStrQry = tStrQry & ",System_Remark"
                    tStrQry = tStrQry & ",User_Remark"

                    tStrQry = tStrQry & ") values("
                    tStrQry = tStrQry & tTransAccRecordID
                    tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("loc_code").ToString.Trim.Replace("'", "''") & "'"
                    tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("Cashier_Process_date").ToString.Trim.Replace("'", "''") & "'"
                    ' The server date is written as dd-MMM-yyyy and the time as hh:mm tt, a
                    ' 12-hour clock with AM/PM. They come from two separate calls to
                    ' M_Proc_Get_Server_Date_Time.
                    tStrQry = tStrQry & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy") & "'"
                    tStrQry = tStrQry & ",'" & Format(M_Proc_Get_Server_Date_Time(), "hh:mm tt") & "'"
                    ' Org_Doc_Ref_No links this ledger row to the FI_PAY_REC_OTHERS record
                    ' inserted above.
                    tStrQry = tStrQry & "," & tRecordID
                    tStrQry = tStrQry & "," & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("Cashier_ID"))
                    tStrQry = tStrQry & "," & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("CustomerID"))
                    tStrQry = tStrQry & "," & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("Record_ID_FI_Cashier_ID"))
                    tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("Cashier_Name").ToString.Trim.Replace("'", "''") & "'"
                    ' The ledger sign is the reverse of the payment record. A payment, stored
                    ' negative above, is posted here as a positive debit 'D' with codes PY1/PY. A
                    ' receipt is posted as a negative credit 'C' with codes RC1/RC. For example, a
                    ' receipt of 200 is 200 in FI_PAY_REC_OTHERS and -200 'C' here.
                    If X_DS.Tables(0).Rows(0).Item("MODE").ToString.Trim.ToUpper = "PAYMENT" Then
                        tStrQry = tStrQry & "," & M_Proc_SQL_Number(X_DS.Tables(0).Rows(0).Item("Amount"))
                        tStrQry = tStrQry & ",'D'"
                        tStrQry = tStrQry & "," & tCallerType
                        tStrQry = tStrQry & ",'PY1'"
                        tStrQry = tStrQry & ",'PY'"
                        tStrQry = tStrQry & ",'Payment From Cashier : " & X_DS.Tables(0).Rows(0).Item("Cashier_Name").ToString.Trim.Replace("'", "''") & " C.Process Date : " & X_DS.Tables(0).Rows(0).Item("Cashier_Process_date").ToString.Trim.Replace("'", "''") & "'"
                    Else
                        ' CDbl parses with the current culture and throws on text that is not a
                        ' number, which rolls back the whole save.
                        tStrQry = tStrQry & "," & CDbl(X_DS.Tables(0).Rows(0).Item("Amount").ToString.Trim) * -1
                        tStrQry = tStrQry & ",'C'"
                        tStrQry = tStrQry & "," & tCallerType
                        tStrQry = tStrQry & ",'RC1'"
                        tStrQry = tStrQry & ",'RC'"
                        tStrQry = tStrQry & ",'Receipt From Cashier : " & X_DS.Tables(0).Rows(0).Item("Cashier_Name").ToString.Trim.Replace("'", "''") & " C.Process Date : " & X_DS.Tables(0).Rows(0).Item("Cashier_Process_date").ToString.Trim.Replace("'", "''") & "'"
                    End If
                    ' Pay_Notes goes into User_Remark as a plain quoted literal on both database
                    ' types.
                    tStrQry = tStrQry & ",'" & X_DS.Tables(0).Rows(0).Item("Pay_Notes").ToString.Trim.Replace("'", "''") & "'"
                    tStrQry = tStrQry & ")"
                    ExecuteSQL_Current_Session(tStrQry, tErrorString)
                    If tErrorString.Trim <> "" Then
                        Throw New Exception(tErrorString)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Rolling back undoes the Rec_Amount update and both inserts together.
            mOleDBTransaction.Rollback()

            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try

        ' Commit is reached only after every step succeeded. X_Record_Id is set only after the
        ' commit, so a failed call does not change it.
        mOleDBTransaction.Commit()
        X_DS.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        X_Record_Id = tRecordID
        X_Return_String = "SuccessFully inserted data.........!"
        Return True


    End Function

    ''' <summary>
    ''' For each XML row, the KOT and P1 to P5 printer names are resolved to kitchen numbers through
    ''' Kitchen_Master. The numbers are written to that item's FI_ITMMAST row, with all rows sharing
    ''' one transaction.
    ''' </summary>
    Public Function M_Proc_Save_Kitchen_Printers(ByVal pXML As String, _
           ByVal X_ComputerName As String, _
           ByVal X_Computer_IP As String, _
           ByVal X_MAC_ADDRESS As String, _
           ByVal X_Computer_User_Name As String, _
           ByRef X_Return_String As String) As Boolean

        Dim X_DS As DataSet = New DataSet
        Dim X_DS1 As DataSet = New DataSet

        Dim tStrQry As String = ""
        Dim tErrorString As String = ""
        Dim tKOT_Return As Integer = 0
        Dim tP1_Return As Integer = 0
        Dim tP2_Return As Integer = 0
        Dim tP3_Return As Integer = 0
        Dim tP4_Return As Integer = 0
        Dim tP5_Return As Integer = 0

        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        X_DS = M_Proc_XML_TO_DataSet(pXML)

        'Create Server Connection i.e Open Connection 
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            For tRowNo As Integer = 0 To X_DS.Tables(0).Rows.Count - 1

                ' Each lookup returns 0 when no Kitchen_Master row has that exact name or its
                ' kitchen_no is NULL.
                tKOT_Return = Save_Kitchen_Printers_01(X_DS1, tRowNo, X_DS.Tables(0).Rows(tRowNo)("KOT").ToString.Trim)
                tP1_Return = Save_Kitchen_Printers_01(X_DS1, tRowNo, X_DS.Tables(0).Rows(tRowNo)("P1").ToString.Trim)
                tP2_Return = Save_Kitchen_Printers_01(X_DS1, tRowNo, X_DS.Tables(0).Rows(tRowNo)("P2").ToString.Trim)
                tP3_Return = Save_Kitchen_Printers_01(X_DS1, tRowNo, X_DS.Tables(0).Rows(tRowNo)("P3").ToString.Trim)
                tP4_Return = Save_Kitchen_Printers_01(X_DS1, tRowNo, X_DS.Tables(0).Rows(tRowNo)("P4").ToString.Trim)
                tP5_Return = Save_Kitchen_Printers_01(X_DS1, tRowNo, X_DS.Tables(0).Rows(tRowNo)("P5").ToString.Trim)


                ' KITCHEN_NO is updated only when the KOT name resolves, so an unknown KOT name
                ' leaves the item's current kitchen unchanged. P1 to P5 are written
                ' unconditionally, so an unresolved name sets that column to 0. For example, KOT
                ' "Grill" giving 3 and an unmatched P2 give KITCHEN_NO=3 and P2=0.
                If tKOT_Return <> 0 Then
                    tStrQry = "UPDATE FI_ITMMAST SET KITCHEN_NO=" & tKOT_Return & " WHERE ItemID =" & M_Proc_SQL_Number(X_DS.Tables(0).Rows(tRowNo)("ItemID"))
                    ExecuteSQL_Current_Session(tStrQry, tErrorString)
                    If tErrorString.Trim <> "" Then
                        Throw New Exception(tErrorString)
                    End If
                Else

                End If

                ' Each printer column is a separate UPDATE keyed by ItemID. A failure on any
                ' column of any row rolls back the updates already made for earlier rows.
                tStrQry = "UPDATE FI_ITMMAST SET P1=" & tP1_Return & " WHERE ItemID =" & M_Proc_SQL_Number(X_DS.Tables(0).Rows(tRowNo)("ItemID"))
                ExecuteSQL_Current_Session(tStrQry, tErrorString)
                If tErrorString.Trim <> "" Then
                    Throw New Exception(tErrorString)
                End If

                tStrQry = "UPDATE FI_ITMMAST SET P2=" & tP2_Return & " WHERE ItemID =" & M_Proc_SQL_Number(X_DS.Tables(0).Rows(tRowNo)("ItemID"))
                ExecuteSQL_Current_Session(tStrQry, tErrorString)
                If tErrorString.Trim <> "" Then
                    Throw New Exception(tErrorString)
                End If

                tStrQry = "UPDATE FI_ITMMAST SET P3=" & tP3_Return & " WHERE ItemID =" & M_Proc_SQL_Number(X_DS.Tables(0).Rows(tRowNo)("ItemID"))
                ExecuteSQL_Current_Session(tStrQry, tErrorString)
                If tErrorString.Trim <> "" Then
                    Throw New Exception(tErrorString)
                End If


                tStrQry = "UPDATE FI_ITMMAST SET P4=" & tP4_Return & " WHERE ItemID =" & M_Proc_SQL_Number(X_DS.Tables(0).Rows(tRowNo)("ItemID"))
                ExecuteSQL_Current_Session(tStrQry, tErrorString)
                If tErrorString.Trim <> "" Then
                    Throw New Exception(tErrorString)
                End If

                If tErrorString.Trim <> "" Then
                    Throw New Exception(tErrorString)
                End If

                ' P5 is the last of the five printer columns. After it, the loop moves to the next
                ' XML row.
                tStrQry = "UPDATE FI_ITMMAST SET P5=" & tP5_Return & " WHERE ItemID =" & M_Proc_SQL_Number(X_DS.Tables(0).Rows(tRowNo)("ItemID"))
                ExecuteSQL_Current_Session(tStrQry, tErrorString)
                If tErrorString.Trim <> "" Then
                    Throw New Exception(tErrorString)
                End If

                If tErrorString.Trim <> "" Then
                    Throw New Exception(tErrorString)
                End If
            Next

        Catch ex As Exception
            mOleDBTransaction.Rollback()

            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try
        ' Commit happens only after every row's updates succeeded.
        mOleDBTransaction.Commit()
        X_DS.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        X_Return_String = "Successfully Define Kitchen............!"
        Return True
    End Function

    ''' <summary>
    ''' Finds the kitchen number for an exact Kitchen_Name match, doubling single quotes inside the
    ''' literal. It returns the first row's kitchen_no, or 0 when there is no row or the value is
    ''' NULL. X_Temp_Ds is reassigned to the query result, so the caller's DataSet is not filled.
    ''' </summary>
    Private Function Save_Kitchen_Printers_01(ByVal X_Temp_Ds As DataSet, ByVal tRowNo As Integer, ByVal X_KOT_Printer_Name As String) As Integer
        Dim tStrQry As String = ""
        Dim tErrorString As String = ""

        Dim Kitchen_No As Integer = 0
        tStrQry = "select kitchen_no from Kitchen_Master where Kitchen_Name='" & X_KOT_Printer_Name.Trim.Replace("'", "''") & "'"
        X_Temp_Ds = GetDataSet_FROM_CURRENT_SESSION(tStrQry, tErrorString)

        If X_Temp_Ds.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(X_Temp_Ds.Tables(0).Rows(0).Item("kitchen_no")) Then
                Kitchen_No = CInt(X_Temp_Ds.Tables(0).Rows(0).Item("kitchen_no"))
            Else
                Kitchen_No = 0
            End If
        Else
            Kitchen_No = 0
        End If
        Return Kitchen_No
    End Function

    ''' <summary>
    ''' Deletes every item listed in the XML, together with its location rows. The whole batch stops
    ''' and rolls back as soon as one item has rows in fi_giisftr.
    ''' </summary>
    Public Function M_Proc_Delete_Multi_Items(ByVal pXML As String, _
                 ByVal X_ComputerName As String, _
                 ByVal X_Computer_IP As String, _
                 ByVal X_MAC_ADDRESS As String, _
                 ByVal X_Computer_User_Name As String, _
                 ByRef X_Return_String As String) As Boolean

        Dim X_DS As DataSet = New DataSet
        Dim X_DS1 As DataSet = New DataSet
        Dim tStrQry As String = ""
        Dim tErrorString As String = ""
        Dim tItem_cd As String = ""

        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        X_DS = M_Proc_XML_TO_DataSet(pXML)

        'Create Server Connection i.e Open Connection 
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            For tRowNo As Integer = 0 To X_DS.Tables(0).Rows.Count - 1

                ' A nonzero count in fi_giisftr throws. The rollback then also restores items
                ' already deleted for earlier rows in this batch.
                tStrQry = "select count(*) from fi_giisftr where ItemID=" & M_Proc_SQL_Number(X_DS.Tables(0).Rows(tRowNo)("ItemID"))
                X_DS1 = GetDataSet_FROM_CURRENT_SESSION(tStrQry, tErrorString)
                If X_DS1.Tables(0).Rows.Count > 0 Then
                    If Val(X_DS1.Tables(0).Rows(0).Item(0).ToString.Trim) > 0 Then
                        tErrorString = "Transaction found at item id : " & Val(X_DS1.Tables(0).Rows(0).Item(0).ToString.Trim)
                        Throw New Exception(tErrorString)
                    End If
                End If

                ' The item code is read first because FI_Itmmast_location is keyed by Item_CD
                ' rather than ItemID.
                tStrQry = "select item_cd from fi_itmmast where itemID = " + M_Proc_SQL_Number(X_DS.Tables(0).Rows(tRowNo)("ItemID"))
                X_DS1 = GetDataSet_FROM_CURRENT_SESSION(tStrQry, tErrorString)
                If tErrorString.Trim <> "" Then
                    Throw New Exception(tErrorString)
                End If

                ' If the ItemID does not exist, Rows(0) throws and the whole batch rolls back.
                tItem_cd = X_DS1.Tables(0).Rows(0).Item(0).ToString.Trim

                ' Location rows are removed before the master row. A failed delete here does not
                ' stop the item delete that follows.
                tStrQry = "delete from FI_Itmmast_location where Item_CD ='" + tItem_cd.Trim.Replace("'", "''") + "'"
                ExecuteSQL_Current_Session(tStrQry, tErrorString)
                If tErrorString.Trim <> "" Then
                    'Do Nothing
                End If

                tStrQry = "delete from fi_itmmast where ItemID =" + M_Proc_SQL_Number(X_DS.Tables(0).Rows(tRowNo)("ItemID"))
                ExecuteSQL_Current_Session(tStrQry, tErrorString)
                If tErrorString.Trim <> "" Then
                    Throw New Exception(tErrorString)
                End If
            Next

        Catch ex As Exception
            mOleDBTransaction.Rollback()

            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try
        ' Commit runs only after every listed item has been checked and deleted.
        mOleDBTransaction.Commit()
        X_DS.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        X_Return_String = "Successfully deleted selected item/s............!"
        Return True
    End Function

End Class
