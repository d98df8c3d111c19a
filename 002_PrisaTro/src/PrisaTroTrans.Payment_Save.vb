' Records one tender against an open invoice inside a single database transaction and, once the
' tenders cover the bill, moves the invoice, its items and its payments into the settled tables.
' M_Proc_Save_FI_Payment parses the XML into a DataSet and opens either an OleDb or a SqlClient
' connection held in class fields. It runs each statement through the session helpers, which
' report failures through an error string that the method turns into an exception. Any exception
' inside the Try rolls back and returns False; reaching EndTrans commits and returns True.
' SqlNumericLiteral turns each numeric value taken from the XML or from a row into invariant
' decimal text before it is spliced into SQL.
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Globalization
Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Xaction "DELETE" removes one payment; "ADD" also checks that the cashier session is still
    ''' open; any other value goes straight to numbering, insert and settlement. Every input field
    ''' is read from row 0 of table 0 of the parsed XML. X_Return_String receives the success text
    ''' or the exception message. X_Return_Payment_ID is set only on the settlement path: the new
    ''' payment id while the bill still has a balance, and 1 once the bill has been moved to the
    ''' settled tables. On DELETE it is left as the caller passed it.
    ''' </summary>
    Public Function M_Proc_Save_FI_Payment(ByRef Xaction As String, ByVal X_Loc_code As String, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String, ByRef X_Return_Payment_ID As Integer) As Boolean
        Dim XDT_From_XML As New DataSet
        Dim xds As New DataSet
        Dim xdsgiisfTR As New DataSet
        Dim Xsql As String = ""
        Dim Xerror As String = ""
        Dim X_Payment_ID As Integer
        Dim xDateDoc As Date = Nothing
        Dim X_Amount_Paid As Double = 0
        Dim X_Default_Curr_Conv As Double = 0
        Dim XBC_AmountPaid As Double = 0
        ' The server time is read once, so Entry_Date on the new payment and Settle_DT on the
        ' settled header carry the same value.
        Dim X_Server_Date_Time As Date = M_Proc_Get_Server_Date_Time()
        ' XTotal_Amount_Paid keeps the full amount due, including any card tip. The reconciliation
        ' check compares it with the sum of BC_AmountPaid.
        Dim XTotal_Amount_Paid As Double = 0 '' this is the flow amount paid from many denomination..
        Dim XTotal_BC_Tendered As Double = 0 'this is the flow amount paid from onely one denomination...
        ' Starts at 2 but is always overwritten from Rate_Decimal before any amount is rounded
        ' with it.
        Dim X_Curr_Decimal As Short = 2
        Dim X_Card_Tip As Double = 0
        ' Blank or whitespace-only XML is rejected before any connection or transaction is opened,
        ' so nothing needs to be rolled back.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If
        XDT_From_XML = PrisaTro_General_Variables.M_Proc_XML_TO_DataSet(pXML)

        ' The flag chooses OleDb or SqlClient. The connection, command and transaction are class
        ' fields shared with the session helpers. They are opened before the Try, so an error
        ' while opening goes to the caller as an exception instead of a False return.
        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = CStr(BuildSQLConnectionString())
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = CStr(BuildSQLConnectionString_NEW())
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        Try

        '' get the current curr_decimal from FI_Company_MASTER 
        Xsql = "Select Rate_Decimal from FI_Company_MASTER"
        ' Only the first row's Rate_Decimal is used. For example, a value of 3 rounds a Net_Amount
        ' of 12.34567 to 12.346 further down.
        xds = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
        If Xerror.Trim <> "" Then Throw New Exception(Xerror)
        If xds.Tables(0).Rows.Count = 0 Then Throw New Exception("Sorry Record Not found at Company_MASTER")

        X_Curr_Decimal = CShort(xds.Tables(0).Rows(0).Item(0).ToString.Trim)
            If Xaction = "ADD" Then
                ' For ADD, the cashier log row must still have a null Cashier_OUT_Datetime. If the
                ' cashier has logged out anywhere, the save fails and is rolled back.
                Xsql = "Select Record_ID from FI_Cashier_IN_OUT_Log where Cashier_OUT_Datetime Is null And Record_ID=" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Record_ID_FI_Cashier_IN_OUT_Log"))
                xds = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
                If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                If xds.Tables(0).Rows.Count = 0 Then Throw New Exception("Sorry Already Cashier Logout from Different Location.....!")
            End If

            If Xaction = "DELETE" Then
                ' DELETE removes the single payment named in the XML and jumps to EndTrans to
                ' commit. It does not touch LAST_NO, rerun the reconciliation or settle anything.
                Xsql = "DELETE FROM FI_PAYMENT WHERE PAYMENT_ID=" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("PAYMENT_ID"))
                ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                GoTo EndTrans
            End If

            ' The next id is LAST_NO + 1, or 1 when the table is empty. Example: LAST_NO 41 gives
            ' 42. LAST_NO is written back below in the same transaction.
            ' Touching the row first holds its lock until commit, so concurrent saves read LAST_NO in turn.
            Xsql = "update FI_PAYMENT_LAST_NO set LAST_NO=LAST_NO"
            ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
            If Xerror.Trim <> "" Then Throw New Exception(Xerror)
            Xsql = "Select LAST_NO from FI_PAYMENT_LAST_NO"
            xds = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
            If Xerror.Trim <> "" Then Throw New Exception(Xerror)
            If xds.Tables(0).Rows.Count > 0 Then
                ' Val yields 0 for non-numeric text, so such a LAST_NO also produces id 1.
                X_Payment_ID = CInt(Val(xds.Tables(0).Rows(0).Item(0).ToString.Trim) + 1)
            Else
                X_Payment_ID = 1
            End If


            ' Values are appended below in the same order as this column list. Adding or moving a
            ' column means changing both lists together.
            Xsql = "insert into FI_Payment("
            Xsql = Xsql & " LOC_CODE"
            Xsql = Xsql & ",Payment_ID"
            Xsql = Xsql & ",Payment_Date"
            Xsql = Xsql & ",Cashier_log_ID"
            Xsql = Xsql & ",Invoice_ID"
            Xsql = Xsql & ",Payment_Code"
            Xsql = Xsql & ",FC_Amount_Tendered"
            Xsql = Xsql & ",Currency_Conversion"
            Xsql = Xsql & ",BC_Amount_Tendered"
            Xsql = Xsql & ",BC_AmountPaid"
            Xsql = Xsql & ",Entry_Date"
            Xsql = Xsql & ",Record_ID_FI_Cashier_IN_OUT_Log"
            Xsql = Xsql & ",Last_4Digit_Card_No"
            Xsql = Xsql & ",Approval_Code"
            Xsql = Xsql & ") values("

            ' Text values are trimmed and their single quotes doubled before being placed inside
            ' quotes. Numeric values go through SqlNumericLiteral, which throws on anything that
            ' is not a number and so triggers the rollback.
            Xsql = Xsql & "'" & XDT_From_XML.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
            Xsql = Xsql & "," & X_Payment_ID

            ' Converting the payment date to a general-date string and back keeps its date and
            ' time to the second. The result is also reused later as Cashier_Settled_Date.
            xDateDoc = CDate(FormatDateTime(CDate(XDT_From_XML.Tables(0).Rows(0).Item("Payment_Date")), DateFormat.GeneralDate))

            ' Dates are written as text with a two-digit day, an abbreviated month name, a
            ' four-digit year and a 12-hour time with AM/PM.
            Xsql = Xsql & ",'" & Format(xDateDoc, "dd-MMM-yyyy hh:mm:ss tt") & "'"

            Xsql = Xsql & "," & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Cashier_log_ID"))
            Xsql = Xsql & "," & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
            Xsql = Xsql & "," & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Payment_Code"))
            Xsql = Xsql & "," & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("FC_Amount_Tendered"))
            Xsql = Xsql & "," & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Currency_Conversion"))
            Xsql = Xsql & "," & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("BC_Amount_Tendered"))
            Xsql = Xsql & "," & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("BC_AmountPaid"))

            Xsql = Xsql & ",'" & Format(X_Server_Date_Time, "dd-MMM-yyyy hh:mm:ss tt") & "'"

            Xsql = Xsql & "," & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Record_ID_FI_Cashier_IN_OUT_Log"))
            Xsql = Xsql & ",'" & XDT_From_XML.Tables(0).Rows(0).Item("Last_4Digit_Card_No").ToString.Trim.Replace("'", "''") & "'"
            Xsql = Xsql & ",'" & XDT_From_XML.Tables(0).Rows(0).Item("Approval_Code").ToString.Trim.Replace("'", "''") & "'"

            Xsql = Xsql & ")"
            ExecuteSQL_Current_Session_NEW(Xsql, Xerror)

            If Xerror.Trim <> "" Then Throw New Exception(Xerror)
            ' LAST_NO is advanced only after the insert succeeded. Any later failure rolls this
            ' back together with the insert, so no number is used up.
            Xsql = "update FI_PAYMENT_LAST_NO set LAST_NO=" & CStr(X_Payment_ID)
            ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
            If Xerror.Trim <> "" Then Throw New Exception(Xerror)

            Xsql = " select Net_Amount,Card_Tip from FI_giishead where ref_no = " & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
            xds = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
            ' The amount due is Net_Amount rounded to Rate_Decimal plus Card_Tip when that column
            ' is not null. For example, Net_Amount 100 and Card_Tip 5 give 105 to be covered by
            ' the payments.
            If xds.Tables(0).Rows.Count = 0 Then Throw New Exception("Sorry Invoice : " & XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID").ToString.Trim & " Not found....")
            X_Amount_Paid = Math.Round(xds.Tables(0).Rows(0).Item("Net_Amount"), X_Curr_Decimal)
            If Not IsDBNull(xds.Tables(0).Rows(0).Item("card_tip")) Then
                X_Card_Tip = Val(xds.Tables(0).Rows(0).Item("card_tip").ToString.Trim)
                X_Amount_Paid += Val(xds.Tables(0).Rows(0).Item("card_tip").ToString.Trim)
            End If

            '' if payment debit or credit card then this invoice bill move to giishead_settled and payment will move to payment_settled......
            Xsql = "select * from FI_Payment where invoice_id=" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID")) & " order by Payment_ID"
            ' All payments for the invoice are read in Payment_ID order. Because the new id is
            ' LAST_NO + 1, the payment just inserted comes last. Each save walks the whole list
            ' again from the full amount due.
            xds = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
            If Xerror.Trim <> "" Then Throw New Exception(Xerror)

            If xds.Tables(0).Rows.Count > 0 Then

                X_Return_Payment_ID = Nothing '0 meand transaction is still open and last payment has not commited yet..
                XTotal_Amount_Paid = X_Amount_Paid

                ' The upper bound is fixed when the loop starts. xds is reused inside the else
                ' branch, which is possible only because that branch always ends with Exit For or
                ' an exception.
                For X1 As Short = 0 To CShort(xds.Tables(0).Rows.Count - 1)
                    ' The base-currency value of a payment is BC_Amount_Tendered (the tendered
                    ' foreign amount already converted), rounded to 4 places. The 4-place rounding
                    ' is kept all through the reconciliation so the totals check at the end
                    ' compares like with like.
                    XBC_AmountPaid = Math.Round(xds.Tables(0).Rows(X1).Item("BC_Amount_Tendered"), 4)

                    ' Magnitudes are compared, so a negative amount is handled by its size. While
                    ' the balance is larger than this tender, the tender is fully applied.
                    ' Example: 105 due and a first tender of 60 leave 45, and BC_AmountPaid stays
                    ' 60.
                    If Math.Abs(Val(X_Amount_Paid)) > Math.Abs(Val(XBC_AmountPaid)) Then '' Normal Condition When amount tendered is small
                        X_Amount_Paid = Math.Round(Math.Round(X_Amount_Paid, 4) - Math.Round(XBC_AmountPaid, 4), 4)
                        Xsql = "update FI_Payment set BC_AmountPaid=" & SqlNumericLiteral(XBC_AmountPaid) & " where Payment_ID=" & xds.Tables(0).Rows(X1).Item("Payment_ID").ToString.Trim
                        ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                        X_Return_Payment_ID = CInt(X_Payment_ID)
                    Else
                        ' This branch is reached by the tender that covers the remaining balance.
                        ' It settles the invoice.
                        Dim x_loc_seq As Integer = 0

                        ' Only OrderType 1 looks up a table group, using the table number stored
                        ' in D_C_P_REF_NO. A missing table leaves 0. The value becomes
                        ' Table_Grp_cd of the settled header.
                        Xsql = "SELECT OrderType,D_C_P_REF_NO FROM FI_GIISHEAD WHERE REF_NO =" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                        xdsgiisfTR = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)

                        If Val(xdsgiisfTR.Tables(0).Rows(0).Item("OrderType").ToString.Trim) = 1 Then  ''Dine-In
                            Xsql = "select Table_Grp_cd  from FI_Table_Master where table_no ='" & xdsgiisfTR.Tables(0).Rows(0).Item("D_C_P_REF_NO").ToString.Trim.Replace("'", "''") & "'"
                            xdsgiisfTR = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
                            If xdsgiisfTR.Tables(0).Rows.Count > 0 Then x_loc_seq = CInt(xdsgiisfTR.Tables(0).Rows(0).Item(0).ToString.Trim)
                        Else  '' for all homedelivery,picapp,takeaway,onlineapp
                            x_loc_seq = 0
                        End If

                        ' An exact match is accepted for any payment method. When the tender
                        ' exceeds the balance, for example 50 against 45 leaving 5 as change, only
                        ' Payment_Code 1 is accepted; any other code aborts the save.
                        If Val(XBC_AmountPaid) = Val(X_Amount_Paid) Then
                        Else
                            If CDbl(xds.Tables(0).Rows(X1).Item("Payment_Code").ToString.Trim) <> 1 Then
                                Xerror = "Sorry Return Amount should be Default Currency"
                                Throw New Exception(Xerror)
                            End If
                        End If
                        '' replacing above new conversion rate amot to old tendered amount
                        Xsql = "update FI_Payment set BC_AmountPaid=" & SqlNumericLiteral(X_Amount_Paid) & " where Payment_ID=" & xds.Tables(0).Rows(X1).Item("Payment_ID").ToString.Trim
                        ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                        ' The closing tender's BC_AmountPaid was just capped at the remaining
                        ' balance, so the sum over all payments must equal the full amount due to
                        ' 4 places. In the example, 60 + 45 = 105 passes. Any mismatch aborts with
                        ' both figures in the message.
                        Xsql = "select sum(BC_AmountPaid) from fi_payment where invoice_id=" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                        xds = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
                        XTotal_BC_Tendered = Val(xds.Tables(0).Rows(0).Item(0))

                        ''more than 1 denomination are used by user so the difference calc is..
                        If Math.Round(XTotal_Amount_Paid, 4) <> Math.Round(XTotal_BC_Tendered, 4) Then
                            Xerror = "Difference Bill Amt : " & CStr(XTotal_Amount_Paid) & vbNewLine & "Paid Amt : " & XTotal_BC_Tendered
                            Throw New Exception(Xerror)
                        End If

                        ' An empty or null party code is set to a single space before the header
                        ' is copied to the settled table.
                        Xsql = "update FI_giishead set party_cd=' ' where (party_cd ='' or party_cd is null) and ref_no =" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                        ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)

                        Dim x_user_id As Short = 0
                        Dim x_Cashier_Name As String = ""

                        '' below change for cashier report...and zreport.. user name......
                        Xsql = "select user_id from FI_Cashier_IN_OUT_Log where Record_ID = " & SqlNumericLiteral(XDT_From_XML.Tables(0)(0).Item("Record_ID_FI_Cashier_IN_OUT_Log"))

                        ' The cashier is resolved from the log record to a user id, then to
                        ' First_Name. These are written as Cashier_ID and Cashier_Name on the
                        ' settled header. Either lookup returning no row aborts the save, and a
                        ' user id above the Short range throws in CShort.
                        xds = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                        If xds.Tables(0).Rows.Count = 0 Then Throw New Exception("Sorry Cashier ID not found.....!")
                        x_user_id = CShort(xds.Tables(0).Rows(0).Item("user_id").ToString.Trim)
                        Xsql = "select First_Name from FI_USERMAST where user_ID=" & x_user_id
                        xds = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                        If xds.Tables(0).Rows.Count = 0 Then Throw New Exception("Sorry Cashier Name not found.....!")
                        x_Cashier_Name = xds.Tables(0).Rows(0).Item("First_Name").ToString.Trim


                        ' Null tips are set to 0 so that the settled header copied next carries
                        ' numbers instead of nulls.
                        Xsql = "update fi_giishead set Card_Tip=0 where Card_Tip is null and ref_no =" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                        ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                        Xsql = "update fi_giishead set Cash_Tip=0 where Cash_Tip is null and ref_no =" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                        ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)


                        ' INSERT ... SELECT pairs columns by position, so the target list and the
                        ' select list must stay aligned one to one. Most values are copied from
                        ' the open header. The exceptions are the two dates, the cashier log id,
                        ' the table group and the cashier fields.
                        Xsql = "insert into FI_giishead_SETTLED( "
                        Xsql = Xsql & " REF_NO"
                        Xsql = Xsql & ",REF_DATE"
                        Xsql = Xsql & ",PARTY_CD"
                        Xsql = Xsql & ",Discount_Amount"
                        Xsql = Xsql & ",Disc_Per"
                        Xsql = Xsql & ",TOTAL_VALUE"
                        Xsql = Xsql & ",CLEARED_AMOUNT"
                        Xsql = Xsql & ",Type"
                        Xsql = Xsql & ",Sale_Person"
                        Xsql = Xsql & ",USER_NAME"
                        Xsql = Xsql & ",PAY_TYPE"
                        Xsql = Xsql & ",BuyerPo_Date"
                        Xsql = Xsql & ",Default_Entered_Date"
                        Xsql = Xsql & ",Item_Enter_Y_N"
                        Xsql = Xsql & ",Shift_no"
                        Xsql = Xsql & ",Ref_Time"
                        Xsql = Xsql & ",Ser_Tax_Per"
                        Xsql = Xsql & ",Ser_Tax_Amt"
                        Xsql = Xsql & ",BILL_PAD_NO"
                        Xsql = Xsql & ",Print_Invoice"
                        Xsql = Xsql & ",Print_Seq_No"
                        Xsql = Xsql & ",Party_Detail_Party_cd"
                        Xsql = Xsql & ",StationID"
                        Xsql = Xsql & ",StationName"
                        Xsql = Xsql & ",userID"
                        Xsql = Xsql & ",userName"
                        Xsql = Xsql & ",PAX"
                        Xsql = Xsql & ",D_C_P_REF_NO"
                        Xsql = Xsql & ",D_C_P_MODE"
                        Xsql = Xsql & ",LOC_CODE"
                        Xsql = Xsql & ",Gross_Amount"
                        Xsql = Xsql & ",Tax_Amount"
                        Xsql = Xsql & ",Net_Amount"
                        Xsql = Xsql & ",OrderType"
                        Xsql = Xsql & ",CustomerID"
                        Xsql = Xsql & ",Bill_Note"
                        Xsql = Xsql & ",Settle_DT"
                        Xsql = Xsql & ",Cashier_Settled_Date"
                        Xsql = Xsql & ",Record_ID_FI_Cashier_IN_OUT_Log"
                        Xsql = Xsql & ",driver_id"
                        Xsql = Xsql & ",driver_name"
                        Xsql = Xsql & ",Print_Seq_Number_Bill"
                        Xsql = Xsql & ",Table_Grp_cd "
                        Xsql = Xsql & ",IXBEVO_REF_NO_SI_NO"
                        Xsql = Xsql & ",INV_Amount_WO_TAX"
                        Xsql = Xsql & ",INV_Amount_WT_TAX"
                        Xsql = Xsql & ",TAX1_Amount"
                        Xsql = Xsql & ",TAX2_Amount"
                        Xsql = Xsql & ",TRN"
                        Xsql = Xsql & ",ref_no_with_ps"
                        Xsql = Xsql & ",disc_remark_h"
                        Xsql = Xsql & ",Mode_Code_Link"
                        Xsql = Xsql & ",Cashier_ID"
                        Xsql = Xsql & ",Cashier_Name"
                        Xsql = Xsql & ",card_Tip"
                        Xsql = Xsql & ",Cash_Tip"
                        Xsql = Xsql & ")"

                        Xsql = Xsql & " Select "
                        Xsql = Xsql & " REF_NO"
                        Xsql = Xsql & ",REF_DATE"
                        Xsql = Xsql & ",PARTY_CD"
                        Xsql = Xsql & ",Discount_Amount"
                        Xsql = Xsql & ",Disc_Per"
                        Xsql = Xsql & ",TOTAL_VALUE"
                        Xsql = Xsql & ",CLEARED_AMOUNT"
                        Xsql = Xsql & ",Type"
                        Xsql = Xsql & ",Sale_Person"
                        Xsql = Xsql & ",USER_NAME"
                        Xsql = Xsql & ",PAY_TYPE"
                        Xsql = Xsql & ",BuyerPo_Date"
                        Xsql = Xsql & ",Default_Entered_Date"
                        Xsql = Xsql & ",Item_Enter_Y_N"
                        Xsql = Xsql & ",Shift_no"
                        Xsql = Xsql & ",Ref_Time"
                        Xsql = Xsql & ",Ser_Tax_Per"
                        Xsql = Xsql & ",Ser_Tax_Amt"
                        Xsql = Xsql & ",BILL_PAD_NO"
                        Xsql = Xsql & ",Print_Invoice"
                        Xsql = Xsql & ",Print_Seq_No"
                        Xsql = Xsql & ",Party_Detail_Party_cd"
                        Xsql = Xsql & ",StationID"
                        Xsql = Xsql & ",StationName"
                        Xsql = Xsql & ",userID"
                        Xsql = Xsql & ",userName"
                        Xsql = Xsql & ",PAX"
                        Xsql = Xsql & ",D_C_P_REF_NO"
                        Xsql = Xsql & ",D_C_P_MODE"
                        Xsql = Xsql & ",LOC_CODE"
                        Xsql = Xsql & ",Gross_Amount"
                        Xsql = Xsql & ",Tax_Amount"
                        Xsql = Xsql & ",Net_Amount"
                        Xsql = Xsql & ",OrderType"
                        Xsql = Xsql & ",CustomerID"
                        Xsql = Xsql & ",Bill_Note"
                        ' Settle_DT gets the server time read at the start. Cashier_Settled_Date
                        ' gets the payment date from the XML.
                        Xsql = Xsql & ",'" & Format(X_Server_Date_Time, "dd-MMM-yyyy hh:mm:ss tt") & "'" '' setteld_dt
                        Xsql = Xsql & ",'" & Format(xDateDoc, "dd-MMM-yyyy hh:mm:ss tt") & "'" '' casheir settled date it is not receipt dated..this separate
                        Xsql = Xsql & "," & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Record_ID_FI_Cashier_IN_OUT_Log"))
                        Xsql = Xsql & ",driver_id"
                        Xsql = Xsql & ",driver_name"
                        Xsql = Xsql & ",Print_Seq_Number_Bill"
                        ' This is the table group found above, or 0 for order types other than 1.
                        Xsql = Xsql & "," & x_loc_seq
                        Xsql = Xsql & ",IXBEVO_REF_NO_SI_NO"
                        Xsql = Xsql & ",INV_Amount_WO_TAX"
                        Xsql = Xsql & ",INV_Amount_WT_TAX"
                        Xsql = Xsql & ",TAX1_Amount"
                        Xsql = Xsql & ",TAX2_Amount"
                        Xsql = Xsql & ",TRN"
                        Xsql = Xsql & ",ref_no_with_ps"
                        Xsql = Xsql & ",disc_remark_h"
                        Xsql = Xsql & ",Mode_Code_Link"
                        Xsql = Xsql & "," & x_user_id
                        Xsql = Xsql & ",'" & x_Cashier_Name.Replace("'", "''") & "'"
                        Xsql = Xsql & ",card_Tip"
                        Xsql = Xsql & ",Cash_Tip"

                        Xsql = Xsql & " from FI_giishead where ref_no = " & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))

                        ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)

                        ' Item lines are copied by position as well. LOC_CODE comes from the
                        ' X_Loc_code parameter and the cashier log id comes from the XML; neither
                        ' is taken from the item rows.
                        Xsql = "insert into FI_giisftr_SETTLED("
                        Xsql = Xsql & " REF_NO"
                        Xsql = Xsql & ",ITEM_CD"
                        Xsql = Xsql & ",Record_No"
                        Xsql = Xsql & ",FTR_REF_DATE"
                        Xsql = Xsql & ",FTR_REF_TIME"
                        Xsql = Xsql & ",QTY"
                        Xsql = Xsql & ",UNIT"
                        Xsql = Xsql & ",Rate"
                        Xsql = Xsql & ",org_Rate"
                        Xsql = Xsql & ",LOCATION"
                        Xsql = Xsql & ",Type"
                        Xsql = Xsql & ",item_desc"
                        Xsql = Xsql & ",PARTY_CD"
                        Xsql = Xsql & ",Printed_Y_N"
                        Xsql = Xsql & ",Default_Entered_Date"
                        Xsql = Xsql & ",Shift_no"
                        Xsql = Xsql & ",KOT_Print_Seq_No"
                        Xsql = Xsql & ",Tax01_Per"
                        Xsql = Xsql & ",Tax02_Per"
                        Xsql = Xsql & ",Order_Priority"
                        Xsql = Xsql & ",Gender"
                        Xsql = Xsql & ",Chair"
                        Xsql = Xsql & ",Print_Seq_Number"
                        Xsql = Xsql & ",KOTNO"
                        Xsql = Xsql & ",StationID"
                        Xsql = Xsql & ",StationName"
                        Xsql = Xsql & ",userID"
                        Xsql = Xsql & ",userName"
                        Xsql = Xsql & ",Service_Provider_ID"
                        Xsql = Xsql & ",ItemID"
                        Xsql = Xsql & ",ComboID"
                        Xsql = Xsql & ",LOC_CODE"
                        Xsql = Xsql & ",Record_ID_FI_Cashier_IN_OUT_Log"
                        Xsql = Xsql & ",IMEI1"
                        Xsql = Xsql & ",IMEI2"
                        Xsql = Xsql & ",IXBEVO_REF_NO"
                        Xsql = Xsql & ",Item_Return_Remark"
                        Xsql = Xsql & ",Unique_ID"
                        Xsql = Xsql & ",TAX1"
                        Xsql = Xsql & ",TAX2"
                        Xsql = Xsql & ",TAX_Price_Mode"
                        Xsql = Xsql & ",Rate_WOT"
                        Xsql = Xsql & ",TAX1_RAmt"
                        Xsql = Xsql & ",TAX2_RAmt"
                        Xsql = Xsql & ",Rate_WTT"
                        Xsql = Xsql & ",MC_PER"
                        Xsql = Xsql & ",MC_AMT"
                        Xsql = Xsql & ",SC_PER"
                        Xsql = Xsql & ",SC_AMT"
                        Xsql = Xsql & ",Comm_per"  ''04-05-2022
                        Xsql = Xsql & ",Name_Display"  ''04-05-2022
                        Xsql = Xsql & ",Package_ID"  ''04-08-2022
                        Xsql = Xsql & ")"

                        Xsql = Xsql & " select "
                        Xsql = Xsql & " REF_NO"
                        Xsql = Xsql & ",ITEM_CD"
                        Xsql = Xsql & ",Record_No"
                        Xsql = Xsql & ",FTR_REF_DATE"
                        Xsql = Xsql & ",FTR_REF_TIME"
                        Xsql = Xsql & ",QTY"
                        Xsql = Xsql & ",UNIT"
                        Xsql = Xsql & ",Rate"
                        Xsql = Xsql & ",org_Rate"
                        Xsql = Xsql & ",LOCATION"
                        Xsql = Xsql & ",Type"
                        Xsql = Xsql & ",item_desc"
                        Xsql = Xsql & ",PARTY_CD"
                        Xsql = Xsql & ",Printed_Y_N"
                        Xsql = Xsql & ",Default_Entered_Date"
                        Xsql = Xsql & ",Shift_no"
                        Xsql = Xsql & ",KOT_Print_Seq_No"
                        Xsql = Xsql & ",Tax01_Per"
                        Xsql = Xsql & ",Tax02_Per"
                        Xsql = Xsql & ",Order_Priority"
                        Xsql = Xsql & ",Gender"
                        Xsql = Xsql & ",Chair"
                        Xsql = Xsql & ",Print_Seq_Number"
                        Xsql = Xsql & ",KOTNO"
                        Xsql = Xsql & ",StationID"
                        Xsql = Xsql & ",StationName"
                        Xsql = Xsql & ",userID"
                        Xsql = Xsql & ",userName"
                        Xsql = Xsql & ",Service_Provider_ID"
                        Xsql = Xsql & ",ItemID"
                        Xsql = Xsql & ",ComboID"
                        ' The parameter value is trimmed and its quotes doubled, just like the
                        ' text fields of the payment insert.
                        Xsql = Xsql & ",'" & X_Loc_code.Trim.Replace("'", "''") & "'" ''LOC_CODE
                        Xsql = Xsql & "," & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Record_ID_FI_Cashier_IN_OUT_Log")) '' Record_ID_FI_Cashier_IN_OUT_Log
                        Xsql = Xsql & ",IMEI1"
                        Xsql = Xsql & ",IMEI2"
                        Xsql = Xsql & ",IXBEVO_REF_NO"
                        Xsql = Xsql & ",Item_Return_Remark"
                        Xsql = Xsql & ",Unique_ID"
                        Xsql = Xsql & ",TAX1"
                        Xsql = Xsql & ",TAX2"
                        Xsql = Xsql & ",TAX_Price_Mode"
                        Xsql = Xsql & ",Rate_WOT"
                        Xsql = Xsql & ",TAX1_RAmt"
                        Xsql = Xsql & ",TAX2_RAmt"
                        Xsql = Xsql & ",Rate_WTT"
                        Xsql = Xsql & ",MC_PER"
                        Xsql = Xsql & ",MC_AMT"
                        Xsql = Xsql & ",SC_PER"
                        Xsql = Xsql & ",SC_AMT"
                        Xsql = Xsql & ",Comm_per"  ''04-05-2022
                        Xsql = Xsql & ",Name_Display"  ''04-05-2022
                        Xsql = Xsql & ",Package_ID"  ''04-08-2022

                        Xsql = Xsql & " from FI_giisftr where ref_no =" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))

                        ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)

                        ' All payments of the invoice are copied, including the new one, with the
                        ' BC_AmountPaid values rewritten by the loop above.
                        Xsql = "insert into fi_payment_SETTLED("
                        Xsql = Xsql & " LOC_CODE"
                        Xsql = Xsql & ",Payment_ID"
                        Xsql = Xsql & ",Payment_Date"
                        Xsql = Xsql & ",Cashier_log_ID"
                        Xsql = Xsql & ",Invoice_ID"
                        Xsql = Xsql & ",Payment_Code"
                        Xsql = Xsql & ",FC_Amount_Tendered"
                        Xsql = Xsql & ",Currency_Conversion"
                        Xsql = Xsql & ",BC_Amount_Tendered"
                        Xsql = Xsql & ",BC_AmountPaid"
                        Xsql = Xsql & ",Entry_Date"
                        Xsql = Xsql & ",Record_ID_FI_Cashier_IN_OUT_Log"
                        Xsql = Xsql & ",Last_4Digit_Card_No"
                        Xsql = Xsql & ",Approval_Code"
                        Xsql = Xsql & ")"

                        Xsql = Xsql & " select "
                        Xsql = Xsql & " LOC_CODE"
                        Xsql = Xsql & ",Payment_ID"
                        Xsql = Xsql & ",Payment_Date"
                        Xsql = Xsql & ",Cashier_log_ID"
                        Xsql = Xsql & ",Invoice_ID"
                        Xsql = Xsql & ",Payment_Code"
                        Xsql = Xsql & ",FC_Amount_Tendered"
                        Xsql = Xsql & ",Currency_Conversion"
                        Xsql = Xsql & ",BC_Amount_Tendered"
                        Xsql = Xsql & ",BC_AmountPaid"
                        Xsql = Xsql & ",Entry_Date"
                        Xsql = Xsql & ",Record_ID_FI_Cashier_IN_OUT_Log"
                        Xsql = Xsql & ",Last_4Digit_Card_No"
                        Xsql = Xsql & ",Approval_Code"
                        Xsql = Xsql & " from fi_payment "
                        Xsql = Xsql & " where invoice_id=" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))

                        ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)

                        '2.55 to 2.54 converting errors while pay occured in two currency
                        Xsql = "select Currency_Conversion,Payment_ID from fi_payment_SETTLED where  invoice_id=" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                        xds = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                        If xds.Tables(0).Rows.Count > 0 Then
                            Dim xpayconv As Double
                            For X2 As Short = 0 To CShort(xds.Tables(0).Rows.Count - 1)
                                xpayconv = CDbl(xds.Tables(0).Rows(X2).Item("Currency_Conversion").ToString.Trim)
                                Xsql = "update fi_payment_settled set Currency_Conversion =" & xpayconv & " where Payment_ID = " & xds.Tables(0).Rows(X2).Item("Payment_ID").ToString.Trim
                                ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                                If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                            Next
                        End If

                        ' Item lines are deleted before the header. Both deletes come after their
                        ' rows were copied, so a failure at any point rolls back copy and delete
                        ' together.
                        Xsql = "delete from FI_giisftr where ref_no =" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                        ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                        Xsql = "delete from FI_giishead where ref_no =" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                        ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)

                        '' checking Total card Paid value with giishead card_tip amount...

                        If X_Card_Tip > 0 Then
                            ' The card total is read from FI_Payment, so this check has to run
                            ' before the open payments are deleted below. It joins on payment
                            ' methods whose type is 'Card'.
                            Xsql = "select sum(BC_Amount_Tendered) "
                            Xsql = Xsql & " from FI_Payment a "
                            Xsql = Xsql & ",fi_payment_method_master b "
                            Xsql = Xsql & " where a.Payment_Code=b.code "
                            Xsql = Xsql & " and b.type='Card' "
                            Xsql = Xsql & " and invoice_id=" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                            xdsgiisfTR = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
                            ' The check is skipped if the query reports an error or the sum is
                            ' null, which happens when no card payment exists. Example: tip 5 with
                            ' card payments of 3 aborts the save; card payments of 5 or more pass.
                            If Xerror.Trim = "" Then
                                If Not xdsgiisfTR Is Nothing Then
                                    If Not IsDBNull(xdsgiisfTR.Tables(0).Rows(0).Item(0)) Then
                                        If X_Card_Tip > Val(xdsgiisfTR.Tables(0).Rows(0).Item(0).ToString.Trim) Then
                                            Xerror = "Card Amount : " & CStr(X_Card_Tip) & " Total Card Payment : " & FormatNumber(xdsgiisfTR.Tables(0).Rows(0).Item(0).ToString.Trim, 2, TriState.True)
                                            Throw New Exception(Xerror)
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' The open payments are removed only after they were copied to
                        ' fi_payment_SETTLED and used by the card check.
                        Xsql = "delete from fi_payment where Invoice_id =" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                        ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)

                        '' set End_Delivery_DT on Fi_Delivery_Management when it is still empty..
                        Xsql = "select End_Delivery_DT from FI_Delivery_Management where InvoiceID=" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                        ' The delivery end time is stamped only when a delivery row exists and its
                        ' End_Delivery_DT is still null. A fresh server time is used, and
                        ' End_Delivery_DeviceID is set to the marker 'FromReceipt'.
                        xds = GetDataSet_FROM_CURRENT_SESSION_NEW(Xsql, Xerror, True)
                        If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                        If xds.Tables(0).Rows.Count > 0 Then
                            If IsDBNull(xds.Tables(0).Rows(0).Item(0)) Then
                                Xsql = "update FI_Delivery_Management set End_Delivery_DT='" & M_Proc_Get_Server_Date_Time() & "',End_Delivery_DeviceID='FromReceipt' where InvoiceID =" & SqlNumericLiteral(XDT_From_XML.Tables(0).Rows(0).Item("Invoice_ID"))
                                ExecuteSQL_Current_Session_NEW(Xsql, Xerror)
                                If Xerror.Trim <> "" Then Throw New Exception(Xerror)
                            End If
                        End If

                        ''This payment is last transaction so giish bill moved to giish bill settled
                        '' and payment all records...
                        X_Return_Payment_ID = 1
                        ' After settlement the loop stops, so no later payment row is processed.
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ' The failure path releases the datasets, rolls back every statement issued since
            ' BeginTransaction, closes the connection and returns False with the exception text.
            XDT_From_XML.Dispose()
            xds.Dispose()
            xdsgiisfTR.Dispose()
            If PrisaTro_General_Variables.M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlBeginTrans.Rollback()
                xds.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            ' Messages thrown above, such as the reconciliation or card-tip text, reach the caller
            ' unchanged here.
            X_Return_String = ex.Message
            Return False
        End Try
' Reached when the Try block ends normally and from the DELETE branch through GoTo. Committing
' here makes the insert, the LAST_NO update and any settlement permanent together.
EndTrans:
        XDT_From_XML.Dispose()
        xds.Dispose()
        xdsgiisfTR.Dispose()
        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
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
        X_Return_String = "Successfully Save Payment............!"
        Return True
    End Function

    ''' <summary>
    ''' Builds the numeric text spliced into SQL. The value is turned into an invariant string and
    ''' parsed as a Decimal with the Float style, which allows a sign, a decimal point, an exponent
    ''' and surrounding spaces but no thousands separators. It is then written back in invariant
    ''' form; for example "1.5E2" becomes "150". A DBNull or empty value, non-numeric text or a
    ''' number outside the Decimal range throws, and inside the save method that leads to the
    ''' rollback.
    ''' </summary>
    Private Shared Function SqlNumericLiteral(ByVal pValue As Object) As String
        Dim xText As String = Convert.ToString(pValue, CultureInfo.InvariantCulture).Trim
        ' Producing invariant text makes the decimal separator a point whatever the thread culture
        ' is, so the SQL never receives a culture-specific comma.
        Return Decimal.Parse(xText, NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function
End Class
