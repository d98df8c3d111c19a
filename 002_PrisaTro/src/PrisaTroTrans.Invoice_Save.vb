' Saves a point-of-sale invoice from an XML payload inside one database transaction, on either an
' Access (OleDb) or a SQL Server connection held in class-level fields. M_Proc_Save_INVOICE turns
' the XML into a DataSet. It validates the header against the database, then either creates a
' header under the next number from FI_LAST_REF_NO or updates the existing one. It appends the
' item lines from GIISFTR under one new KOT number, consumes or sells service packages, reruns the
' tax routines and, for some customers, posts an account debit. Every step after the transaction
' begins reports failure by throwing. The catch block rolls back, closes the connection and
' returns False with a message, and only a run that reaches the end commits and returns True.
Partial Public Class PrisaTroTrans
    ''' <summary>
    ''' Saves invoice data including header, footer, packages, etc.
    ''' </summary>
    ''' <param name="pInvoiceNo">Invoice number, 0 for new</param>
    ''' <param name="X_Loc_code">Location code</param>
    ''' <param name="pXML">XML data</param>
    ''' <param name="X_ComputerName">Computer name</param>
    ''' <param name="X_Computer_IP">Computer IP</param>
    ''' <param name="X_MAC_ADDRESS">MAC address</param>
    ''' <param name="X_Computer_User_Name">User name</param>
    ''' <param name="X_Return_String">Return message</param>
    ''' <param name="X_Invoice_no">Invoice number output</param>
    Function M_Proc_Save_INVOICE(ByVal pInvoiceNo As Long,
                             X_Loc_code As String,
                             ByVal pXML As String,
                              ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String,
                             ByRef X_Return_String As String,
                               ByRef X_Invoice_no As Long) As Boolean
        'Here Step one Checking XML Table Empty Or Not
        Dim r_ds As New DataSet
        ' mds is reused as the result holder for every lookup below, so each read overwrites the
        ' previous one and only the latest result can be inspected.
        Dim mds As New DataSet


        ' strsql holds the statement being built. The SQL Server branch of the catch appends it to
        ' the error message, which is why several validation throws blank it first.
        Dim strsql As String = ""
        ' strsql_3 is the error slot passed by reference to the query helpers. After each call a
        ' non-empty value is turned into an exception, so the catch block rolls everything back.
        Dim strsql_3 As String = ""
        ' pKOT_NO is one number shared by every item line saved in this call. It is read once from
        ' FI_LAST_KOT_NO before the loop and written back after it.
        Dim pKOT_NO As Long

        ' pMainRecordNo is the line counter: 1 for a new invoice, or max(record_no)+1 of the
        ' stored lines for an existing one. It is advanced once per saved footer row and used to
        ' address the org_Rate update.
        Dim pMainRecordNo As Long

        ' The company tag only changes which clock is used for the old-invoice date check further
        ' down.
        Dim A_COMPANY_TAG As String

        ' pRecord_ID is only given a real value when an account transaction is posted for a
        ' customer whose Caller_Type is 1.
        Dim pRecord_ID As Long = 0

        ' pRefNo is the display form of the invoice number produced by
        ' Convert_Ref_No_to_Ref_No_PS. It is stored in ref_no_with_ps on both the insert and the
        ' update path.
        Dim pRefNo As String = ""

        ' The server time is fetched once here for the old-invoice check. Later timestamps call
        ' M_Proc_Get_Server_Date_Time again, so they can differ slightly from this value.
        Dim X_Server_DateTime As DateTime

        ' Both lookups run before any connection is opened by this method, so they do not take
        ' part in the save transaction.
        X_Server_DateTime = M_Proc_Get_Server_Date_Time()

        ' The empty-payload check comes before the connection is opened, so returning here needs
        ' no rollback or cleanup. Whitespace-only XML is rejected the same way.
        A_COMPANY_TAG = M_Proc_Get_Company_Tag()
        ' pXML.Trim = "" catches both an empty string and one made only of spaces.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            M_Proc_Save_INVOICE = False
            Exit Function
        End If
        'Checking XML Data Invalid
        r_ds = M_Proc_XML_TO_DataSet(pXML)

        'Taking Connection
        If M_MS_Access_Database = True Then
            ' Access path: the OleDb command is tied to the transaction and the connection. Every
            ' statement below runs through the same class-level objects until the commit or the
            ' rollback.
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            ' SQL Server path: the transaction is begun at ReadCommitted. The query and execute
            ' helpers are only called after this block, and the whole unit is committed or rolled
            ' back at the end of the method.
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If

        'Step Two Doing Work Insert Update....
        Try

            '----------------------------------------

            '**************************************

            strsql = "select InvoiceID from FI_KOT_AND_Delivery_Management where InvoiceID = " & Val(r_ds.Tables(0).Rows(0)("ref_no").ToString.Trim)
            ' Looks up the incoming header's ref_no in FI_KOT_AND_Delivery_Management. Val turns a
            ' blank or non-numeric ref_no into 0, so the query still has a valid numeric literal.
            mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
            ' A lookup failure is rethrown right away rather than treated as "no pending record".
            If strsql_3.Trim <> "" Then
                Throw New Exception(strsql_3)

            End If

            ' A pending KOT/delivery entry for this invoice blocks only saves that carry new item
            ' lines. A header-only save with no GIISFTR rows still passes.
            If mds.Tables(0).Rows.Count > 0 Then
                If Not r_ds.Tables("GIISFTR") Is Nothing Then
                    If r_ds.Tables("GIISFTR").Rows.Count > 0 Then
                        ' strsql is cleared so the SQL Server catch branch shows only the message
                        ' and not the last query text.
                        strsql = ""
                        Throw New Exception("Sorry you can not make another KOT as KOT and Delivery is on pending list.........!")
                    End If
                End If

            End If

            ' OrderType 4 requires a non-zero CustomerID before anything else is checked.
            If r_ds.Tables(0).Rows(0)("OrderType") = 4 Then
                If r_ds.Tables(0).Rows(0)("CustomerID") = 0 Then
                    Throw New Exception("Please provide the customer name.........!")
                End If
            End If

            ' Any positive CustomerID must exist in FI_Caller_Master. DBNull or 0 skips the check,
            ' so walk-in saves with no customer still proceed.
            If Not IsDBNull(r_ds.Tables(0).Rows(0)("CustomerID")) Then
                If Val(r_ds.Tables(0).Rows(0)("CustomerID")) > 0 Then
                    strsql = "select CallerIDNumber from FI_Caller_Master where CallerIDNumber = " & Val(r_ds.Tables(0).Rows(0)("CustomerID"))
                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
                    If strsql_3.Trim <> "" Then
                        Throw New Exception(strsql_3)
                    End If
                    If mds.Tables(0).Rows.Count = 0 Then
                        Throw New Exception("Sorry given customer not found in system...!")
                    End If
                End If

            End If


            ' pDateTime keeps its default value unless one of the branches below reads the stored
            ' ref_date or the server time. It later becomes Ref_Date and Ref_Time_Current of the
            ' account posting.
            Dim pDateTime As Date = Nothing
            ' pPrev_Date_Msg turns on the stricter edit rules for existing invoices, namely the
            ' old-date and provider-mode checks.
            Dim pPrev_Date_Msg As Boolean = False

            ' Reads the location's link settings using M_Company_Data.LOC_CODE, not the X_Loc_code
            ' argument.
            strsql = "select Item_Consumption,Generate_Sale_Invoice from FI_POS_LOC_TO_IXBEVO_LOC_LINK where Pos_Loc_Code='" & M_Company_Data.LOC_CODE.Trim & "'"
            mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
            If strsql_3.Trim <> "" Then
                Throw New Exception(strsql_3.Trim)
            End If

            ' If either Item_Consumption or Generate_Sale_Invoice is exactly "Yes" after trimming,
            ' the flag is set. Example: "Yes"/"No" sets it, and "yes" in lower case does not. With
            ' no row for the location, the flag stays False.
            If mds.Tables(0).Rows.Count > 0 Then

                If Not IsDBNull(mds.Tables(0).Rows(0)("Item_Consumption")) Then
                    If mds.Tables(0).Rows(0)("Item_Consumption").ToString.Trim = "Yes" Then
                        pPrev_Date_Msg = True
                    End If
                End If

                If Not IsDBNull(mds.Tables(0).Rows(0)("Generate_Sale_Invoice")) Then
                    If mds.Tables(0).Rows(0)("Generate_Sale_Invoice").ToString.Trim = "Yes" Then
                        pPrev_Date_Msg = True
                    End If
                End If

            End If


            '**************************************
            If pInvoiceNo > 0 And pPrev_Date_Msg = True Then

                ' This runs only when an existing invoice is edited and pPrev_Date_Msg is True.
                ' For any OrderType other than 1, adding lines to an invoice from an earlier day
                ' is checked against a 12-hour window.
                If r_ds.Tables(0).Rows(0)("OrderType") <> 1 Then
                    If Not r_ds.Tables("GIISFTR") Is Nothing Then
                        If r_ds.Tables("GIISFTR").Rows.Count > 0 Then
                            mds = GetDataSet_FROM_CURRENT_SESSION_NEW("select ref_date from fi_giishead where ref_no=" & pInvoiceNo, strsql_3, True)
                            If mds.Tables(0).Rows.Count > 0 Then
                                ' The stored ref_date is kept in pDateTime, so the account posting
                                ' later uses the invoice's original date and time rather than the
                                ' time of the edit.
                                pDateTime = mds.Tables(0).Rows(0)("ref_date")
                                ' The server date is reduced to a day string, so the comparison
                                ' below is by calendar day only.
                                Dim X_Server_Date_String As String = Format(X_Server_DateTime, "dd-MMM-yyyy").ToString
                                '***************************************

                                If A_COMPANY_TAG = "TALROVIK" Then
                                    ' For one specific company tag, the local machine clock
                                    ' replaces the server clock in this check.
                                    X_Server_Date_String = Format(Now, "dd-MMM-yyyy").ToString
                                End If

                                ' If the invoice is from the same calendar day, the edit is
                                ' allowed outright. Otherwise the hours from the stored ref_date
                                ' up to midnight of the current day decide.
                                If X_Server_Date_String <> Format(mds.Tables(0).Rows(0)("ref_date"), "dd-MMM-yyyy").ToString Then
                                    Dim current_date As Date = mds.Tables(0).Rows(0)("ref_date")

                                    ' CDate of the day string gives midnight of the current day.
                                    ' Example: an invoice at 09:00 on day D edited on day D+1
                                    ' gives 15 hours, which is over 12, so it is rejected. An
                                    ' invoice at 14:00 on day D gives 10 hours, so the edit goes
                                    ' ahead.
                                    If DateDiff(DateInterval.Hour, current_date, CDate(X_Server_Date_String)) > 12 Then
                                        Throw New Exception("Sorry can not modify of Old Invoice , Dated : " & Format(mds.Tables(0).Rows(0)("ref_date"), "dd-MMM-yyyy").ToString & "   ...........!")
                                    End If
                                End If

                            End If
                        End If
                    End If
                End If

                ' When new lines are added to an existing invoice, its stored Mode_Code_Link must
                ' match the incoming one. This check only applies when the stored value is
                ' positive.
                If Not r_ds.Tables("GIISFTR") Is Nothing Then
                    If r_ds.Tables("GIISFTR").Rows.Count > 0 Then
                        '***************************************
                        strsql = "select Mode_Code_Link from fi_giishead where ref_no=" & pInvoiceNo
                        ' If this lookup reports an error, the mode check is skipped instead of
                        ' failing the save.
                        mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
                        If strsql_3.Trim = "" Then

                            If mds.Tables(0).Rows.Count > 0 Then
                                If Not IsDBNull(mds.Tables(0).Rows(0)("Mode_Code_Link")) Then
                                    If Val(mds.Tables(0).Rows(0)("Mode_Code_Link").ToString.Trim) > 0 Then
                                        ' Both sides go through Val, so a missing or blank
                                        ' incoming Mode_Code_Link counts as 0 and mismatches any
                                        ' positive stored value.
                                        If Val(mds.Tables(0).Rows(0)("Mode_Code_Link").ToString.Trim) <> Val(r_ds.Tables(0).Rows(0)("Mode_Code_Link").ToString.Trim) Then
                                            ' The query text is cleared so it is not appended to
                                            ' the user-facing message in the catch block.
                                            strsql = ""
                                            Throw New Exception("Sorry Provider Mode(i.e ZOMOTO/TALABAT... not matching...........!")
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If
                End If

            Else

                ' This is the path without the stricter rules. An existing invoice keeps its
                ' stored ref_date for posting, and a new invoice takes the current server time.
                If pInvoiceNo > 0 Then
                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW("select ref_date from fi_giishead where ref_no=" & pInvoiceNo, strsql_3, True)
                    If mds.Tables(0).Rows.Count > 0 Then
                        pDateTime = mds.Tables(0).Rows(0)("ref_date")
                    End If
                Else
                    pDateTime = M_Proc_Get_Server_Date_Time()
                End If

            End If

            ' Invoice number 0 means create. A new invoice must carry at least one GIISFTR row,
            ' whether the table is missing or merely empty.
            If pInvoiceNo = 0 Then

                If Not r_ds.Tables("GIISFTR") Is Nothing Then
                    If r_ds.Tables("GIISFTR").Rows.Count > 0 Then

                    Else
                        Throw New Exception("Please Select Item For Invoice......!")
                    End If
                Else
                    Throw New Exception("Please Select Item For Invoice......!")
                End If

                ' Line numbering for a brand-new invoice starts at 1.
                pMainRecordNo = 1

                '**************************************
                'Here Making Invoice 
                strsql = "update FI_LAST_REF_NO set LAST_REF_NO = LAST_REF_NO"
                ' The update before this call sets LAST_REF_NO to itself. On SQL Server, an update
                ' takes an exclusive row lock held to the end of the transaction, so concurrent
                ' saves wait here before reading the counter.
                ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                If strsql_3.Trim <> "" Then
                    Throw New Exception(strsql_3)
                End If
                strsql = "select LAST_REF_NO from FI_LAST_REF_NO"
                mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)

                If strsql_3.Trim <> "" Then
                    Throw New Exception(strsql_3)
                End If

                If mds.Tables(0).Rows.Count > 0 Then
                    ' The next number is the counter plus one. Example: LAST_REF_NO 41 gives
                    ' invoice 42, and 42 is written back once the header insert succeeds.
                    pInvoiceNo = Val(mds.Tables(0).Rows(0)(0).ToString.Trim) + 1
                Else
                    ' With an empty counter table, a zero row is seeded and this invoice becomes
                    ' number 1. The counter is then set to 1 further down.
                    strsql = "insert into FI_LAST_REF_NO(LAST_REF_NO) values(0)"
                    ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                    If strsql_3.Trim <> "" Then
                        Throw New Exception(strsql_3.Trim)
                    End If

                    pInvoiceNo = 1
                End If

                ' The display form is derived from the final number, so it is computed only after
                ' the counter step.
                pRefNo = Convert_Ref_No_to_Ref_No_PS(pInvoiceNo, "Current")

                '*************************************************

                strsql = "insert into FI_GIISHEAD ("
                ' The 25 column names here must stay in the same order as the 25 values appended
                ' below. Adding a column means adding its value at the matching position.
                strsql += " REF_NO"
                strsql += ",D_C_P_REF_NO"
                strsql += ",OrderType"
                strsql += ",REF_DATE"
                strsql += ",PARTY_CD"
                strsql += ",Discount_Amount"
                strsql += ",Disc_Per"
                strsql += ",PARTY_DETAIL_PARTY_CD"
                strsql += ",PAX"
                strsql += ",USERID"
                strsql += ",USERNAME"
                strsql += ",STATIONID"
                strsql += ",STATIONNAME"
                strsql += ",LOC_CODE"
                strsql += ",Driver_Id"
                strsql += ",Driver_Name"
                strsql += ",CustomerID"
                strsql += ",bill_note"
                strsql += ",Print_Seq_Number_Bill"
                strsql += ",TRN"
                strsql += ",ref_no_with_ps"
                strsql += ",Disc_Remark_H"
                strsql += ",Mode_Code_Link"
                strsql += ",Card_Tip"
                strsql += ",Cash_Tip"
                strsql += ") values("

                ' The first value is the allocated invoice number, not anything taken from the
                ' XML.
                strsql &= pInvoiceNo

                ' On SQL Server, text that may hold non-Latin characters is written as an N'...'
                ' Unicode literal. Access takes plain quoted text.
                If M_MS_Access_Database = True Then
                    strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("D_C_P_REF_NO").ToString.Trim & "'"
                Else
                    strsql = strsql & ",N'" & r_ds.Tables("GIISHEAD").Rows(0)("D_C_P_REF_NO").ToString.Trim & "'"
                End If

                ' OrderType and the other unquoted numeric fields are placed as they are, so a
                ' blank value in the XML produces an empty slot in the value list and the insert
                ' fails.
                strsql = strsql & "," & r_ds.Tables("GIISHEAD").Rows(0)("OrderType")

                strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("REF_DATE").ToString.Trim & "'"

                ' A blank PARTY_CD is stored as a single space rather than an empty string.
                ' Driver_Name and bill_note below follow the same rule.
                If r_ds.Tables("GIISHEAD").Rows(0)("PARTY_CD").ToString.Trim <> "" Then
                    strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("PARTY_CD").ToString.Trim & "'"

                Else
                    strsql += ",' '"
                End If

                strsql = strsql & "," & r_ds.Tables("GIISHEAD").Rows(0)("Discount_Amount").ToString.Trim
                strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("Disc_per").ToString.Trim & "'"
                strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("PARTY_DETAIL_PARTY_CD").ToString.Trim & "'"

                strsql = strsql & "," & r_ds.Tables("GIISHEAD").Rows(0)("PAX").ToString.Trim

                strsql = strsql & "," & r_ds.Tables("GIISHEAD").Rows(0)("USERID").ToString.Trim

                strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("USERNAME").ToString.Trim & "'"

                strsql = strsql & "," & r_ds.Tables("GIISHEAD").Rows(0)("STATIONID").ToString.Trim

                strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("STATIONNAME").ToString.Trim & "'"

                strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("LOC_CODE").ToString.Trim & "'"
                strsql = strsql & "," & r_ds.Tables("GIISHEAD").Rows(0)("Driver_ID").ToString.Trim
                If r_ds.Tables("GIISHEAD").Rows(0)("Driver_Name").ToString.Trim = "" Then
                    strsql = strsql & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("Driver_Name").ToString.Trim & "'"
                    Else
                        strsql = strsql & ",N'" & r_ds.Tables("GIISHEAD").Rows(0)("Driver_Name").ToString.Trim & "'"
                    End If
                End If

                ' CustomerID goes through Val, so a blank value is stored as 0.
                strsql = strsql & "," & Val(r_ds.Tables("GIISHEAD").Rows(0)("CustomerID").ToString.Trim)

                If M_MS_Access_Database = True Then
                    If r_ds.Tables("GIISHEAD").Rows(0)("bill_note").ToString.Trim = "" Then
                        strsql = strsql & ",' '"
                    Else
                        ' Single quotes in bill_note are doubled, so a note such as it's closed
                        ' stays inside the literal.
                        strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("bill_note").ToString.Trim.Replace("'", "''") & "'"
                    End If
                Else
                    If r_ds.Tables("GIISHEAD").Rows(0)("bill_note").ToString.Trim = "" Then
                        strsql = strsql & ",' '"
                    Else
                        strsql = strsql & ",N'" & r_ds.Tables("GIISHEAD").Rows(0)("bill_note").ToString.Trim.Replace("'", "''") & "'"
                    End If
                End If

                ' Print_Seq_Number_Bill always starts at 0 on a new header.
                strsql += ",0"
                strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("TRN").ToString.Trim & "'"

                ' pRefNo comes from Convert_Ref_No_to_Ref_No_PS, not from the XML.
                strsql = strsql & ",'" & pRefNo.Trim & "'"

                strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("Disc_Remark_H").ToString.Trim & "'"


                ' Mode_Code_Link defaults to 0 when IndexOf does not return a position above 0 for
                ' that column, or when the value is DBNull.
                If r_ds.Tables(0).Columns.IndexOf("Mode_Code_Link") > 0 Then
                    If IsDBNull(r_ds.Tables("GIISHEAD").Rows(0)("Mode_Code_Link")) Then
                        strsql = strsql & ",0"
                    Else

                        strsql = strsql & "," & r_ds.Tables("GIISHEAD").Rows(0)("Mode_Code_Link").ToString.Trim

                    End If
                Else
                    strsql = strsql & ",0"
                End If

                ' Card_Tip and Cash_Tip both start at 0 on a new header.
                strsql = strsql & ",0"

                strsql = strsql & ",0"

                strsql = strsql & ")"

                'Here I will send New Data

                ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                ' The header must exist before the counter moves and before any line is saved. The
                ' lines are later checked against fi_giishead for this number.
                If strsql_3.Trim <> "" Then
                    Throw New Exception(strsql_3)
                End If

                'Here just want to update last Used Invoice

                X_Invoice_no = pInvoiceNo

                ' The counter is advanced to the number just used. Because this is inside the
                ' transaction, a later failure rolls both the header and the counter back
                ' together.
                strsql = "update FI_LAST_REF_NO set LAST_REF_NO=" & pInvoiceNo
                ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                If strsql_3.Trim <> "" Then
                    Throw New Exception(strsql_3)
                End If

            Else
                ' Existing invoice: the number is given, so only the display form is recomputed.
                pRefNo = Convert_Ref_No_to_Ref_No_PS(pInvoiceNo, "Current")


                'Checking Table Change.... 

                Dim X_Current_table As String = ""
                ' The stored D_C_P_REF_NO is read before the header update overwrites it. This
                ' gives the old value needed for the change log.
                strsql = "select D_C_P_REF_NO from FI_GIISHEAD WHERE REF_NO=" & pInvoiceNo
                mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
                ' If no header exists for pInvoiceNo, Rows(0) throws here and the catch block
                ' rolls the whole save back.
                X_Current_table = mds.Tables(0).Rows(0)("D_C_P_REF_NO").ToString.Trim

                ' A change is logged only when the stored value is non-blank and differs from the
                ' incoming one. Setting a value for the first time is not logged.
                If X_Current_table.Trim <> "" Then
                    If X_Current_table <> r_ds.Tables("GIISHEAD").Rows(0)("D_C_P_REF_NO").ToString.Trim Then
                        strsql = "insert into FI_Table_Change("
                        strsql += " User_ID"
                        strsql += ",User_Name"
                        strsql += ",Station_ID"
                        strsql += ",Station_Name"
                        strsql += ",MAC_ID"
                        strsql += ",Event_DateTime"
                        strsql += ",Invoice_No"
                        strsql += ",Old_Table_No"
                        strsql += ",New_Table_No"
                        strsql += ",OrderType"
                        strsql += ",loc_code"
                        strsql += ",unique_guid"
                        strsql += ")values("

                        ' The log row records who changed it, from which station and MAC address,
                        ' when, on which invoice, and the old and new values.
                        strsql += r_ds.Tables("GIISHEAD").Rows(0)("USERID").ToString.Trim

                        strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("USERNAME").ToString.Trim & "'"
                        strsql = strsql & "," & r_ds.Tables("GIISHEAD").Rows(0)("STATIONID").ToString.Trim
                        strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("STATIONNAME").ToString.Trim & "'"

                        ' The MAC address is the only caller-supplied text in this insert whose
                        ' quotes are doubled.
                        strsql = strsql & ",'" & X_MAC_ADDRESS.Replace("'", "''") & "'"

                        ' The timestamp is formatted with seconds and AM/PM, using a fresh server
                        ' time call.
                        strsql = strsql & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt") & "'"

                        strsql = strsql & "," & pInvoiceNo


                        If M_MS_Access_Database = True Then
                            strsql = strsql & ",'" & X_Current_table & "'"
                            strsql = strsql & ",'" & r_ds.Tables("GIISHEAD").Rows(0)("D_C_P_REF_NO").ToString.Trim & "'"
                        Else
                            strsql = strsql & ",N'" & X_Current_table.Trim & "'"
                            strsql = strsql & ",N'" & r_ds.Tables("GIISHEAD").Rows(0)("D_C_P_REF_NO").ToString.Trim & "'"
                        End If

                        strsql = strsql & "," & r_ds.Tables("GIISHEAD").Rows(0)("OrderType").ToString.Trim

                        strsql = strsql & ",'" & M_Company_Data.LOC_CODE.Trim & "'"

                        ' Format "N" gives the GUID as 32 hex digits with no hyphens.
                        strsql += ",'" & System.Guid.NewGuid.ToString("N") & "'"

                        strsql += ")"
                        ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                        If strsql_3.Trim <> "" Then
                            Throw New Exception(strsql_3)
                        End If
                    End If
                End If

                ' The update rewrites only this set of header fields. REF_DATE, USERID, station,
                ' Driver fields and Mode_Code_Link keep their stored values.
                strsql = "update FI_giishead set "


                ' PAX and Discount_Amount are written unquoted, so they must be numeric in the XML
                ' or the update fails.
                strsql = strsql & " PAX=" & r_ds.Tables("GIISHEAD").Rows(0)("PAX").ToString.Trim
                strsql = strsql & ",OrderType =" & r_ds.Tables("GIISHEAD").Rows(0)("OrderType")
                strsql = strsql & ",CustomerID =" & r_ds.Tables("GIISHEAD").Rows(0)("CustomerID")

                If M_MS_Access_Database = True Then
                    strsql = strsql & ",D_C_P_REF_NO ='" & r_ds.Tables("GIISHEAD").Rows(0)("D_C_P_REF_NO").ToString.Trim & "'"
                Else
                    strsql = strsql & ",D_C_P_REF_NO =N'" & r_ds.Tables("GIISHEAD").Rows(0)("D_C_P_REF_NO").ToString.Trim & "'"
                End If


                strsql = strsql & ",PARTY_CD ='" & r_ds.Tables("GIISHEAD").Rows(0)("PARTY_CD").ToString.Trim & "'"
                strsql = strsql & ",PARTY_DETAIL_PARTY_CD ='" & r_ds.Tables("GIISHEAD").Rows(0)("PARTY_DETAIL_PARTY_CD").ToString.Trim & "'"

                strsql = strsql & ",Discount_Amount =" & r_ds.Tables("GIISHEAD").Rows(0)("Discount_Amount").ToString.Trim
                strsql = strsql & ",Disc_Per ='" & r_ds.Tables("GIISHEAD").Rows(0)("Disc_Per").ToString.Trim & "'"

                ' A blank bill_note is stored as a single space, the same as on insert.
                If r_ds.Tables("GIISHEAD").Rows(0)("bill_note").ToString.Trim <> "" Then
                    If M_MS_Access_Database = True Then
                        strsql = strsql & ",bill_note ='" & r_ds.Tables("GIISHEAD").Rows(0)("bill_note").ToString.Trim & "'"
                    Else
                        strsql = strsql & ",bill_note =N'" & r_ds.Tables("GIISHEAD").Rows(0)("bill_note").ToString.Trim & "'"
                    End If
                Else
                    strsql = strsql & ",bill_note =' '"
                End If

                strsql = strsql & ",TRN ='" & r_ds.Tables("GIISHEAD").Rows(0)("TRN").ToString.Trim & "'"

                ' ref_no_with_ps is refreshed from the recomputed display number on every edit.
                strsql = strsql & ",ref_no_with_ps='" & Trim(pRefNo) & "'"
                strsql = strsql & ",Disc_Remark_H='" & r_ds.Tables("GIISHEAD").Rows(0)("Disc_Remark_H").ToString.Trim & "'"

                strsql = strsql & " where ref_no =" & pInvoiceNo


                ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                If strsql_3.Trim <> "" Then
                    Throw New Exception(strsql_3)
                End If


                ' For OrderType 3 or 4, D_C_P_REF_NO is treated as a driver code. When
                ' FI_Driver_Master has that code, the header's Driver_ID and Driver_Name are
                ' overwritten with it.
                If r_ds.Tables(0).Rows(0)("OrderType") = 3 Or r_ds.Tables(0).Rows(0)("OrderType") = 4 Then
                    strsql = "select Driver_Name from FI_Driver_Master where code=" & r_ds.Tables(0).Rows(0)("D_C_P_REF_NO")
                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
                    ' A failed or empty driver lookup leaves the driver fields as they were,
                    ' without an error.
                    If strsql_3.Trim = "" Then
                        If mds.Tables(0).Rows.Count > 0 Then
                            strsql = "update fi_giishead set Driver_ID=" & r_ds.Tables(0).Rows(0)("D_C_P_REF_NO") & ",Driver_Name='" & mds.Tables(0).Rows(0)(0).ToString.Trim & "'"
                            strsql = strsql & " where ref_no =" & pInvoiceNo
                            ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                            If strsql_3.Trim <> "" Then
                                Throw New Exception(strsql_3)
                            End If
                        End If
                    End If
                End If

                ' The output number is set here for edits, and right after the header insert for
                ' new invoices. The catch block resets it to 0 on failure.
                X_Invoice_no = pInvoiceNo

                strsql = "select max(record_no) from FI_giisftr where ref_no=" & pInvoiceNo
                mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)

                If strsql_3.Trim <> "" Then
                    Throw New Exception(strsql_3)
                End If
                pMainRecordNo = Val(mds.Tables(0).Rows(0)(0).ToString.Trim) + 1


            End If

            '***************
            If Not r_ds.Tables("GIISFTR") Is Nothing Then

                ' All the work in this block depends on having item lines. Without them, only the
                ' NULL-amount cleanup and the tax routines run, in the Else branch.
                If r_ds.Tables("GIISFTR").Rows.Count > 0 Then


                    'Creating  KOT No

                    strsql = "select LAST_KOT_NO from FI_LAST_KOT_NO"
                    ' The KOT counter has no self-update before it is read, unlike the invoice
                    ' counter.
                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)

                    If strsql_3.Trim <> "" Then
                        Throw New Exception(strsql_3)
                    End If

                    If mds.Tables(0).Rows.Count > 0 Then
                        ' Example: LAST_KOT_NO 17 gives KOT 18 for every line in this call, and 18
                        ' is written back after the loop.
                        pKOT_NO = Val(mds.Tables(0).Rows(0)(0).ToString.Trim) + 1
                    Else
                        strsql = "insert into FI_LAST_KOT_NO(LAST_KOT_NO) values(0)"
                        ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                        pKOT_NO = 1
                    End If

                    ' The header is checked again before lines are inserted, so lines are never
                    ' written for a number with no head row.
                    strsql = "select ref_no from fi_giishead where ref_no= " & pInvoiceNo
                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)

                    If mds.Tables(0).Rows.Count = 0 Then
                        Throw New Exception("Sorry Header not created for invoice no : " & pInvoiceNo)
                    End If

                    ' For each incoming line, in order: it needs a unique ID that is not already
                    ' saved, it passes the serial/IMEI checks, its item code must exist, and then
                    ' it is inserted. Package, appointment and service-count work follows. Any
                    ' failure aborts the whole save.
                    For I As Int16 = 0 To r_ds.Tables("GIISFTR").Rows.Count - 1

                        ' unique_ID is the duplicate key for lines. Re-sending a line that is
                        ' already saved is rejected with the invoice number where it lives.
                        If r_ds.Tables("GIISFTR").Rows(I)("unique_ID").ToString.Trim = "" Then
                            Throw New Exception("Please Provide Unique ID for Footer Part........")

                        End If

                        ' Quotes in unique_ID are doubled before the lookup.
                        strsql = "SELECT REF_NO,item_desc FROM FI_GIISFTR WHERE Unique_ID = '" & r_ds.Tables("GIISFTR").Rows(I)("unique_ID").ToString.Trim.Replace("'", "''") & "'"

                        mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)


                        If mds.Tables(0).Rows.Count > 0 Then

                            ' The message names the item description and the invoice that already
                            ' holds this unique ID.
                            strsql_3 = "Item : " & mds.Tables(0).Rows(0)(1).ToString.Trim & "       already Saved At Invoice No : " & mds.Tables(0).Rows(0)(0).ToString.Trim
                            Throw New Exception(strsql_3)
                        End If


                        '********************************

                        If r_ds.Tables("GIISFTR").Rows(I)("IMEI1").ToString.Trim <> "" Then

                            ' When both serials are given they must differ. Example: IMEI1 = IMEI2
                            ' = "A1" is rejected before any database lookup.
                            If r_ds.Tables("GIISFTR").Rows(I)("IMEI2").ToString.Trim <> "" Then
                                If r_ds.Tables("GIISFTR").Rows(I)("IMEI1").ToString.Trim = r_ds.Tables("GIISFTR").Rows(I)("IMEI2").ToString.Trim Then
                                    strsql_3 = "Serial 1 / IMEI 1 : " & r_ds.Tables("GIISFTR").Rows(I)("IMEI1").ToString.Trim & " Can not be same with Serial 2 / IMEI 2"
                                    Throw New Exception(strsql_3)
                                End If
                            End If

                            ' IMEI1 must not appear on any line in either the open FI_GIISFTR
                            ' table or FI_GIISFTR_SETTLED, whatever the invoice.
                            strsql = "select IMEI1,REF_NO from FI_GIISFTR WHERE IMEI1='" & r_ds.Tables("GIISFTR").Rows(I)("IMEI1").ToString.Trim & "'"
                            mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)

                            If mds.Tables(0).Rows.Count > 0 Then
                                strsql_3 = "SR NO1 /IMEI NO1 : " & r_ds.Tables("GIISFTR").Rows(I)("IMEI1").ToString.Trim & " alredy entered at invoice : " & mds.Tables(0).Rows(0)("REF_NO").ToString.Trim
                                Throw New Exception(strsql_3)
                            End If

                            strsql = "select IMEI1,REF_NO from FI_GIISFTR_SETTLED WHERE IMEI1='" & r_ds.Tables("GIISFTR").Rows(I)("IMEI1").ToString.Trim & "'"
                            mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)

                            If mds.Tables(0).Rows.Count > 0 Then
                                strsql_3 = "SR NO1 /IMEI1 NO : " & r_ds.Tables("GIISFTR").Rows(I)("IMEI1").ToString.Trim & " alredy entered at invoice : " & mds.Tables(0).Rows(0)("REF_NO").ToString.Trim
                                Throw New Exception(strsql_3)
                            End If

                        End If

                        '********************************

                        If r_ds.Tables("GIISFTR").Rows(I)("IMEI2").ToString.Trim <> "" Then

                            ' IMEI2 gets the same two-table uniqueness check, but only against
                            ' other IMEI2 values, not against IMEI1.
                            strsql = "select IMEI2,REF_NO from FI_GIISFTR WHERE IMEI2='" & r_ds.Tables("GIISFTR").Rows(I)("IMEI2").ToString.Trim & "'"
                            mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)

                            If mds.Tables(0).Rows.Count > 0 Then
                                strsql_3 = "SR NO2 /IMEI2 NO : " & r_ds.Tables("GIISFTR").Rows(I)("IMEI2").ToString.Trim & " alredy entered at invoice : " & mds.Tables(0).Rows(0)("REF_NO").ToString.Trim
                                Throw New Exception(strsql_3)
                            End If

                            strsql = "select IMEI2,REF_NO from FI_GIISFTR_SETTLED WHERE IMEI2='" & r_ds.Tables("GIISFTR").Rows(I)("IMEI2").ToString.Trim & "'"
                            mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)

                            If mds.Tables(0).Rows.Count > 0 Then
                                strsql_3 = "SR NO2 /IMEI NO2 : " & r_ds.Tables("GIISFTR").Rows(I)("IMEI2").ToString.Trim & " alredy entered at invoice : " & mds.Tables(0).Rows(0)("REF_NO").ToString.Trim
                                Throw New Exception(strsql_3)
                            End If

                        End If


                        ' The item code must exist in fi_itmmast. Its itemid fills the line's
                        ' itemid when that is DBNull or 0, before the insert statement is built
                        ' from the row.
                        strsql = "select item_cd,itemid from fi_itmmast where item_cd='" & r_ds.Tables("GIISFTR").Rows(I)("item_cd").ToString.Trim & "'"
                        mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
                        If mds Is Nothing Then
                            strsql = ""
                            Throw New Exception("Creating dataset Error while  taking item : " & r_ds.Tables("GIISFTR").Rows(I)("item_cd").ToString.Trim)
                        End If
                        If mds.Tables(0).Rows.Count = 0 Then
                            strsql = ""
                            Throw New Exception("Sorry item_cd : " & r_ds.Tables("GIISFTR").Rows(I)("item_cd").ToString.Trim & " not available in system")
                        Else
                            If IsDBNull(r_ds.Tables("GIISFTR")(I)("itemid")) = True Then
                                ' Writing into r_ds changes the in-memory row, so GIISFTR_Query
                                ' and the package steps below see the resolved itemid.
                                r_ds.Tables("GIISFTR")(I)("itemid") = mds.Tables(0)(0)("itemid").ToString.Trim

                            Else
                                If Val(r_ds.Tables("GIISFTR")(I)("itemid")) = 0 Then
                                    r_ds.Tables("GIISFTR")(I)("itemid") = mds.Tables(0)(0)("itemid").ToString.Trim
                                End If

                            End If

                        End If
                        ' GIISFTR_Query builds the line insert from row I, the invoice number, the
                        ' row's own Record_No from the XML and the shared KOT number.
                        strsql = GIISFTR_Query(r_ds, I, pInvoiceNo, r_ds.Tables("GIISFTR").Rows(I)("Record_No").ToString.Trim, pKOT_NO, "")
                        ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                        If strsql_3.Trim <> "" Then
                            Throw New Exception(strsql_3)
                        End If

                        ' Package lines get org_Rate set to the item's current SALE_PRICE when
                        ' that price is positive.
                        If Not IsDBNull(r_ds.Tables("GIISFTR").Rows(I)("PackageID")) Then

                            If Val(r_ds.Tables("GIISFTR").Rows(I)("PackageID").ToString.Trim) > 0 Then
                                strsql = "select SALE_PRICE from fi_itmmast where ItemID=" & r_ds.Tables("GIISFTR").Rows(I)("ItemID").ToString.Trim
                                mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
                                If strsql_3.Trim <> "" Then
                                    Throw New Exception(strsql_3)
                                End If

                                ' Rows(0) assumes the ItemID from the line exists in fi_itmmast.
                                ' It was resolved from item_cd a few steps earlier.
                                If Not IsDBNull(mds.Tables(0).Rows(0)(0)) Then
                                    If Val(mds.Tables(0).Rows(0)(0).ToString.Trim) > 0 Then
                                        ' This update targets Record_No = pMainRecordNo, the
                                        ' running counter, not the Record_No value passed to
                                        ' GIISFTR_Query.
                                        strsql = "update fi_giisftr set org_Rate=" & mds.Tables(0).Rows(0)(0).ToString.Trim & " where REF_NO=" & pInvoiceNo & " and Record_No=" & pMainRecordNo

                                        ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                                        If strsql_3.Trim <> "" Then
                                            Throw New Exception(strsql_3)
                                        End If
                                    End If
                                End If

                            End If

                        End If


                        '********************************************************
                        '********************************************************
                        '********************************************************

                        If r_ds.Tables("GIISFTR").Columns.IndexOf("App_ID") > 0 Then
                            If Not IsDBNull(r_ds.Tables("GIISFTR").Rows(I)("App_Id")) Then
                                If Val(r_ds.Tables("GIISFTR").Rows(I)("App_Id")) > 0 Then


                                    'Here Update Information From Adv Booking App Table…:
                                    'Attended
                                    '*****************************************
                                    strsql = "insert into FI_App_Sch_attended("
                                    ' An attendance row links the appointment to this invoice with
                                    ' the current server time.
                                    strsql += "App_ID"
                                    strsql += ",Invoice_no"
                                    strsql += ",C_Date"


                                    strsql += ") values("
                                    strsql = strsql & r_ds.Tables("GIISFTR").Rows(I)("App_Id")
                                    strsql = strsql & "," & pInvoiceNo

                                    strsql = strsql & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt") & "'"


                                    strsql = strsql & ")"

                                    ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                                    If strsql_3.Trim <> "" Then
                                        Throw New Exception(strsql_3)
                                    End If

                                    ' The schedule entry is marked Executed with the same kind of
                                    ' timestamp and the invoice number. Both writes roll back with
                                    ' the rest if anything later fails.
                                    strsql = "update FI_App_Sch set "
                                    strsql += "Status='Executed'"
                                    strsql = strsql & ",Executed_Date='" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt") & "'"

                                    strsql = strsql & ",Invoice_no=" & pInvoiceNo

                                    strsql = strsql & " where app_id =" & r_ds.Tables("GIISFTR").Rows(I)("App_Id")

                                    ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                                    If strsql_3.Trim <> "" Then
                                        Throw New Exception(strsql_3)
                                    End If
                                    '******************************************

                                End If
                            End If
                        End If
                        '***********************************************
                        '***********************************************
                        If Not r_ds.Tables("GIISFTR").Columns("PackageRecordID") Is Nothing Then
                            If Not IsDBNull(r_ds.Tables("GIISFTR").Rows(I)("PackageRecordID")) Then
                                If Val(r_ds.Tables("GIISFTR").Rows(I)("PackageRecordID").ToString.Trim) > 0 Then

                                    ' Access wraps date literals in #. For SQL Server the # signs
                                    ' are replaced with single quotes just below.
                                    strsql = "select RecordId from FI_Package_Trans_Header where StartDate > #" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy") & "# and RecordId= " & Val(r_ds.Tables("giisftr").Rows(I)("PackageRecordID").ToString.Trim)

                                    If M_MS_Sql_Database = True Then
                                        strsql = strsql.Replace("#", "'")
                                    End If
                                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)

                                    ' A package whose StartDate is after today's server date is
                                    ' rejected.
                                    If mds.Tables(0).Rows.Count > 0 Then

                                        strsql = ""
                                        strsql_3 = "Sorry yet Package not started.......!"
                                        Throw New Exception(strsql_3)
                                    End If

                                    ' A package whose EndDate is before today's server date is
                                    ' rejected. A package ending today is still usable.
                                    strsql = "select RecordId from FI_Package_Trans_Header where EndDate  < #" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy") & "# and RecordId= " & Val(r_ds.Tables("giisftr").Rows(I)("PackageRecordID").ToString.Trim)

                                    If M_MS_Sql_Database = True Then
                                        strsql = strsql.Replace("#", "'")
                                    End If
                                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)

                                    If mds.Tables(0).Rows.Count > 0 Then
                                        strsql = ""
                                        strsql_3 = "Sorry Package already expired.......!"
                                        Throw New Exception(strsql_3)
                                    End If


                                    '****************************

                                    strsql = "insert into FI_Package_Trans_Detail_done("
                                    strsql += " Loc_Code"
                                    strsql += ",PackageID"
                                    strsql += ",RecordID"
                                    strsql += ",ItemID"
                                    strsql += ",CustomerID"

                                    strsql += ",ServiceID"
                                    strsql += ",InvoiceNo"
                                    strsql += ",InvoiceDate"
                                    strsql += ",ComboID"
                                    strsql += ") values ("
                                    ' Loc_Code, CustomerID and REF_DATE come from the first
                                    ' table's header row. The other values come from the line
                                    ' itself.
                                    strsql = strsql & "'" & r_ds.Tables(0).Rows(0)("LOC_CODE").ToString.Trim & "'"
                                    strsql = strsql & "," & r_ds.Tables("GIISFTR").Rows(I)("PackageID").ToString.Trim

                                    strsql = strsql & "," & r_ds.Tables("GIISFTR").Rows(I)("PackageRecordID").ToString.Trim

                                    strsql = strsql & "," & r_ds.Tables("GIISFTR").Rows(I)("ItemID").ToString.Trim

                                    strsql = strsql & "," & r_ds.Tables(0).Rows(0)("CustomerID").ToString.Trim

                                    strsql = strsql & "," & r_ds.Tables("GIISFTR").Rows(I)("Service_Provider_ID").ToString.Trim
                                    strsql = strsql & "," & pInvoiceNo
                                    strsql = strsql & ",'" & r_ds.Tables(0).Rows(0)("REF_DATE").ToString.Trim & "'"
                                    strsql = strsql & "," & r_ds.Tables("GIISFTR").Rows(I)("ComboID").ToString.Trim

                                    strsql = strsql & ")"

                                    ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                                    If strsql_3.Trim <> "" Then
                                        Throw New Exception(strsql_3)
                                    End If

                                    ' With a positive ComboID, the count moves only on the line
                                    ' whose ItemID equals the ComboID. The other items of the
                                    ' combo record usage but do not add to ServiceCount_Done.
                                    If Val(r_ds.Tables("GIISFTR").Rows(I)("ComboID").ToString.Trim) > 0 Then

                                        If Val(r_ds.Tables("GIISFTR").Rows(I)("ComboID").ToString.Trim) = Val(r_ds.Tables("GIISFTR").Rows(I)("itemID").ToString.Trim) Then

                                            '**************************************************
                                            strsql = "update FI_Package_Trans_header "
                                            ' The count grows by the line's Qty, for the package
                                            ' record and customer given.
                                            strsql = strsql & " set ServiceCount_Done = ServiceCount_Done + " & Val(r_ds.Tables("GIISFTR").Rows(I)("Qty").ToString.Trim)

                                            strsql = strsql & " where RecordID = " & r_ds.Tables("GIISFTR").Rows(I)("PackageRecordID").ToString.Trim

                                            strsql = strsql & " and CustomerID= " & r_ds.Tables(0).Rows(0)("CustomerID").ToString.Trim

                                            ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                                            If strsql_3.Trim <> "" Then
                                                Throw New Exception(strsql_3)
                                            End If
                                            '**************************************************

                                        End If

                                    Else

                                        '**************************************************
                                        strsql = "update FI_Package_Trans_header "
                                        ' A line with no combo, ComboID 0 or blank, always adds
                                        ' its Qty to the used count.
                                        strsql = strsql & " set ServiceCount_Done = ServiceCount_Done + " & Val(r_ds.Tables("GIISFTR").Rows(I)("Qty").ToString.Trim)

                                        strsql = strsql & " where RecordID = " & r_ds.Tables("GIISFTR").Rows(I)("PackageRecordID").ToString.Trim

                                        strsql = strsql & " and CustomerID= " & r_ds.Tables(0).Rows(0)("CustomerID").ToString.Trim

                                        ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                                        If strsql_3.Trim <> "" Then
                                            Throw New Exception(strsql_3)
                                        End If
                                        '**************************************************

                                    End If

                                    'Here Checking Service Exceeder 
                                    '**************************************************
                                    strsql = "select RecordID from FI_Package_Trans_header "
                                    strsql = strsql & " where RecordID = " & r_ds.Tables("GIISFTR").Rows(I)("PackageRecordID").ToString.Trim

                                    strsql = strsql & " and CustomerID= " & r_ds.Tables(0).Rows(0)("CustomerID").ToString.Trim

                                    ' The check runs after the increment. Example: ServiceCount
                                    ' 10, done 9, Qty 2 gives 11 > 10, so the throw rolls the
                                    ' increment back. Qty 1 gives 10, which is allowed.
                                    strsql = strsql & " and ServiceCount_Done > ServiceCount"
                                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)

                                    If mds.Tables(0).Rows.Count > 0 Then
                                        strsql = ""
                                        strsql_3 = "Sorry Excess Service Used.........!"
                                        Throw New Exception(strsql_3)

                                    End If


                                    '**************************************************

                                End If

                            End If

                        End If

                        ' This counter is the one the org_Rate update above uses to find the line.
                        pMainRecordNo = pMainRecordNo + 1

                    Next

                    'Here Saving Last KOT_NO
                    strsql = "update FI_LAST_KOT_NO set LAST_KOT_NO=" & pKOT_NO
                    ' The KOT counter is written once after all lines succeed, so a failed save
                    ' leaves it unchanged after the rollback.
                    ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                    If strsql_3.Trim <> "" Then
                        Throw New Exception(strsql_3)
                    End If


                End If

                '*************************************
                'Here Just Updating 
                strsql = "update fi_giisftr set mc_amt = 0 where mc_amt is null and ref_no=" & pInvoiceNo
                ' NULL mc_amt and sc_amt are set to 0 on every line of the invoice, including
                ' lines saved earlier. This happens before the tax routines recompute the totals.
                ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                If strsql_3.Trim <> "" Then
                    Throw New Exception(strsql_3)
                End If

                strsql = "update fi_giisftr set sc_amt = 0 where sc_amt is null and ref_no=" & pInvoiceNo
                ExecuteSQL_Current_Session_NEW(strsql, strsql_3)

                If strsql_3.Trim <> "" Then
                    Throw New Exception(strsql_3)
                End If

                ' KOT remarks run only when IndexOf finds the column at a position above 0 and its
                ' value is non-blank. They are keyed by this call's KOT number.
                If r_ds.Tables(0).Columns.IndexOf("KOT_Remarks") > 0 Then
                    If Not IsDBNull(r_ds.Tables(0).Rows(0)("KOT_Remarks")) Then
                        'Here taking Invoice Remain Remarks.....
                        If r_ds.Tables(0).Rows(0)("KOT_Remarks").ToString.Trim <> "" Then
                            If M_MS_Sql_Database = True Then
                                ' On SQL Server the remark is stored as a Unicode literal.
                                strsql = "insert into KOT_Remark(" &
                                   "KOT_No" &
                                   ",Remarks" &
                                    ") values(" &
                                    pKOT_NO &
                                ",N'" & r_ds.Tables(0).Rows(0)("KOT_Remarks").ToString.Trim & "'" &
                                ")"
                            Else
                                strsql = "insert into KOT_Remark(" &
                                   "KOT_No" &
                                   ",Remarks" &
                                    ") values(" &
                                    pKOT_NO &
                                      ",'" & r_ds.Tables(0).Rows(0)("KOT_Remarks").ToString.Trim & "'" &
                                    ")"
                            End If

                            ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                            If strsql_3.Trim <> "" Then
                                Throw New Exception(strsql_3)
                            End If


                        End If
                    End If
                End If

                ' strsql_3 is cleared so that a stale message cannot be mistaken for a tax
                ' failure.
                strsql_3 = ""
                ' Both tax routines report failure by returning False with the reason in strsql_3.
                ' They run after all lines are in place.
                If Update_Tax_Module(pInvoiceNo, strsql_3, "", False) = False Then
                    Throw New Exception(strsql_3)
                End If
                If Update_Tax_Module_Invoice_Value(pInvoiceNo, strsql_3) = False Then
                    Throw New Exception(strsql_3)
                End If

            Else
                ' Without item lines, the same NULL cleanup and tax recalculation still run, so a
                ' header-only edit also refreshes the invoice totals.
                strsql = "update fi_giisftr set mc_amt = 0 where mc_amt is null and ref_no=" & pInvoiceNo
                ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                If strsql_3.Trim <> "" Then
                    Throw New Exception(strsql_3)
                End If
                strsql = "update fi_giisftr set sc_amt = 0 where sc_amt is null and ref_no=" & pInvoiceNo
                ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                If strsql_3.Trim <> "" Then
                    Throw New Exception(strsql_3)
                End If

                strsql_3 = ""
                If Update_Tax_Module(pInvoiceNo, strsql_3, "", False) = False Then
                    Throw New Exception(strsql_3)
                End If
                If Update_Tax_Module_Invoice_Value(pInvoiceNo, strsql_3) = False Then
                    Throw New Exception(strsql_3)
                End If
            End If


            '*********************************************
            '**********************************************

            If Not r_ds.Tables("FI_Package_Trans_Header") Is Nothing Then
                ' When the XML carries a package sale, it is refused if the customer already holds
                ' the same PackageID that has not ended and still has unused services.
                If r_ds.Tables("FI_Package_Trans_Header").Rows.Count > 0 Then

                    If M_MS_Sql_Database = True Then
                        ' The current time comes from getdate() on SQL Server and now() on Access.
                        strsql = "select PackageID from fi_package_trans_header where customerID=" & r_ds.Tables("FI_Package_Trans_Header").Rows(0)("customerID").ToString.Trim & " and PackageID=" & r_ds.Tables("FI_Package_Trans_Header").Rows(0)("PackageID").ToString.Trim & " and enddate > getdate() and ServiceCount_Done < ServiceCount"
                    Else
                        strsql = "select PackageID from fi_package_trans_header where customerID=" & r_ds.Tables("FI_Package_Trans_Header").Rows(0)("customerID").ToString.Trim & " and PackageID=" & r_ds.Tables("FI_Package_Trans_Header").Rows(0)("PackageID").ToString.Trim & " and enddate > now() and ServiceCount_Done < ServiceCount"
                    End If


                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
                    If strsql_3.Trim <> "" Then
                        Throw New Exception(strsql_3)
                    End If

                    If mds.Tables(0).Rows.Count > 0 Then
                        strsql = ""
                        strsql_3 = "Already Package taken.....!"
                        Throw New Exception(strsql_3)

                    End If

                    ' The new package record number is the table-wide max RecordID plus one. An
                    ' empty table gives NULL, which becomes 1.
                    Dim pPackageTransRecord As Long = 1
                    Dim pSQL As String = ""
                    strsql = "select max(RecordID) from FI_Package_Trans_Header"
                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)


                    If strsql_3.Trim <> "" Then
                        Throw New Exception(strsql_3)
                    End If

                    If IsDBNull(mds.Tables(0).Rows(0)(0)) Then
                        pPackageTransRecord = 1
                    Else
                        pPackageTransRecord = Val(mds.Tables(0).Rows(0)(0).ToString.Trim) + 1
                    End If


                    ' The 12 columns and values must stay aligned. ServiceCount_Done and Settled
                    ' start at 0, and InvoiceNo links the package to this sale.
                    strsql = "insert into FI_Package_Trans_Header("
                    strsql += " Loc_code"
                    strsql += ",PackageID"
                    strsql += ",RecordID"
                    strsql += ",RecordDate"
                    strsql += ",CustomerID"

                    strsql += ",StartDate"
                    strsql += ",Enddate"
                    strsql += ",SalePrice"
                    strsql += ",ServiceCount"
                    strsql += ",ServiceCount_Done"
                    strsql += ",InvoiceNo"
                    strsql += ",Settled"

                    strsql += ") values ( "
                    strsql = strsql & "'" & r_ds.Tables(0).Rows(0)("Loc_code").ToString.Trim & "'"
                    strsql = strsql & "," & r_ds.Tables("FI_Package_Trans_Header").Rows(0)("PackageID").ToString.Trim

                    strsql = strsql & "," & pPackageTransRecord

                    strsql = strsql & ",'" & r_ds.Tables("FI_Package_Trans_Header").Rows(0)("RecordDate").ToString.Trim & "'"

                    strsql = strsql & "," & r_ds.Tables("FI_Package_Trans_Header").Rows(0)("CustomerID").ToString.Trim

                    strsql = strsql & ",'" & r_ds.Tables("FI_Package_Trans_Header").Rows(0)("StartDate").ToString.Trim & "'"
                    strsql = strsql & ",'" & r_ds.Tables("FI_Package_Trans_Header").Rows(0)("Enddate").ToString.Trim & "'"

                    strsql = strsql & "," & r_ds.Tables("FI_Package_Trans_Header").Rows(0)("SalePrice").ToString.Trim
                    strsql = strsql & "," & r_ds.Tables("FI_Package_Trans_Header").Rows(0)("ServiceCount").ToString.Trim

                    ' These three values are ServiceCount_Done = 0, InvoiceNo and Settled = 0, in
                    ' that order.
                    strsql = strsql & ",0"
                    strsql = strsql & "," & pInvoiceNo
                    strsql = strsql & ",0"

                    strsql = strsql & ")"

                    ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                    If strsql_3.Trim <> "" Then
                        Throw New Exception(strsql_3)
                    End If

                    If Not r_ds.Tables("FI_Package_Trans_Detail") Is Nothing Then
                        If r_ds.Tables("FI_Package_Trans_Detail").Rows.Count > 0 Then
                            ' Every detail row shares the new package record number, so the items
                            ' are bound to the header just inserted.
                            For pI As Int16 = 0 To r_ds.Tables("FI_Package_Trans_Detail").Rows.Count - 1
                                strsql = "insert into  FI_Package_Trans_Detail("
                                strsql += " Loc_Code"
                                strsql += ",PackageID"
                                strsql += ",RecordID"
                                strsql += ",ItemID"
                                strsql += ",CustomerID"

                                strsql += ") values("
                                strsql = strsql & ""

                                ' Loc_code comes from the invoice header row, and the other values
                                ' from each detail row.
                                strsql = strsql & "'" & r_ds.Tables(0).Rows(0)("Loc_code").ToString.Trim & "'"
                                strsql = strsql & "," & r_ds.Tables("FI_Package_Trans_Detail").Rows(pI)("PackageID").ToString.Trim

                                strsql = strsql & "," & pPackageTransRecord

                                strsql = strsql & "," & r_ds.Tables("FI_Package_Trans_Detail").Rows(pI)("ItemID").ToString.Trim

                                strsql = strsql & "," & r_ds.Tables("FI_Package_Trans_Detail").Rows(pI)("CustomerID").ToString.Trim

                                strsql = strsql & ")"

                                ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                                If strsql_3.Trim <> "" Then
                                    Throw New Exception(strsql_3)
                                End If

                            Next
                        End If
                    End If
                End If
            End If


            '**************

            strsql = "select Caller_Type from FI_Caller_Master where CallerIDNumber= " & r_ds.Tables(0).Rows(0)("CustomerID").ToString.Trim
            ' Customer type decides account posting. Only Caller_Type 1 gets a debit entry, and an
            ' unknown or zero CustomerID finds no row and posts nothing.
            mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
            pRecord_ID = 0
            If mds.Tables(0).Rows.Count > 0 Then


                Dim xX_Caller_TYPE As Int16 = 0
                ' The type is kept so it can be copied into the posted row.
                xX_Caller_TYPE = mds.Tables(0).Rows(0)("Caller_Type")

                If mds.Tables(0).Rows(0)("Caller_Type") = 1 Then
                    'here Posting Entry to Account Head....
                    strsql = "delete from FI_Account_Transactions where Org_Doc_Ref_No = " & pInvoiceNo & " and Ttype_CD='S' and Type='S'"
                    ' Any earlier sale posting for this invoice (Ttype_CD 'S', Type 'S') is
                    ' deleted first. Re-saving therefore replaces the entry instead of adding
                    ' another.
                    ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                    If strsql_3.Trim <> "" Then
                        Throw New Exception(strsql_3)
                    End If

                    strsql = "select max(Record_Id) from FI_Account_Transactions"
                    If M_MS_Sql_Database = True Then
                        ' On SQL Server, TABLOCKX with HOLDLOCK keeps an exclusive table lock
                        ' until commit, so two saves cannot compute the same max+1.
                        strsql = strsql & " with (tablockx, holdlock)"
                    End If
                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
                    If strsql_3.Trim <> "" Then
                        Throw New Exception(strsql_3)
                    End If

                    If mds.Tables(0).Rows.Count = 0 Then
                        pRecord_ID = 1
                    Else
                        If IsDBNull(mds.Tables(0).Rows(0)(0)) Then
                            pRecord_ID = 1
                        Else
                            ' Example: max Record_Id 99 gives 100. NULL or no rows gives 1.
                            pRecord_ID = Val(mds.Tables(0).Rows(0)(0)) + 1
                        End If
                    End If

                    Dim X_Invoice_Amount_With_TAX As Double = 0

                    'Here Inserting Information 
                    strsql = "select INV_Amount_WT_TAX from fi_giishead where ref_no=" & pInvoiceNo
                    ' The amount including tax is read only after the tax routines have run, so it
                    ' reflects the lines saved in this call.
                    mds = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, strsql_3, True)
                    X_Invoice_Amount_With_TAX = mds.Tables(0).Rows(0)(0).ToString.Trim
                    '**************************************************
                    strsql = "insert into FI_Account_Transactions("

                    ' The 17 columns and values must stay in the same order.
                    strsql = strsql & " Record_ID"
                    strsql = strsql & ",loc_code"
                    strsql = strsql & ",Ref_Date"
                    strsql = strsql & ",ServerEntry_Date"
                    strsql = strsql & ",Ref_Time_Current"
                    strsql = strsql & ",Org_Doc_Ref_No     "
                    strsql = strsql & ",Cashier_ID"
                    strsql = strsql & ",Customer_ID"
                    strsql = strsql & ",Record_ID_FI_Cashier_ID"
                    strsql = strsql & ",Cashier_Name"
                    strsql = strsql & ",Amount"
                    strsql = strsql & ",Debit_Credit"
                    strsql = strsql & ",Caller_Type"
                    strsql = strsql & ",Ttype_cd"
                    strsql = strsql & ",Type"
                    strsql = strsql & ",System_Remark"
                    strsql = strsql & ",User_Remark"
                    strsql = strsql & ") values("
                    strsql = strsql & pRecord_ID
                    strsql = strsql & ",'" & r_ds.Tables(0).Rows(0)("loc_code").ToString.Trim & "'"
                    ' Ref_Date and Ref_Time_Current both come from pDateTime. ServerEntry_Date is
                    ' the moment of posting.
                    strsql = strsql & ",'" & Format(pDateTime, "dd-MMM-yyyy") & "'"
                    strsql = strsql & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy") & "'"
                    strsql = strsql & ",'" & Format(pDateTime, "hh:mm tt") & "'"
                    strsql = strsql & "," & pInvoiceNo
                    strsql = strsql & "," & r_ds.Tables(0).Rows(0)("UserID").ToString.Trim
                    strsql = strsql & "," & r_ds.Tables(0).Rows(0)("CustomerID").ToString.Trim
                    strsql = strsql & ",0"
                    strsql = strsql & ",'" & r_ds.Tables(0).Rows(0)("UserName").ToString.Trim & "'"
                    strsql = strsql & "," & X_Invoice_Amount_With_TAX

                    ' The posting is a debit of the full tax-inclusive invoice amount, with a
                    ' system remark naming the invoice and user.
                    strsql = strsql & ",'D'"
                    strsql = strsql & "," & xX_Caller_TYPE
                    strsql = strsql & ",'S'"
                    strsql = strsql & ",'S'" 'Sale transaction
                    strsql = strsql & ",'Sale Invoice : " & pInvoiceNo & " ,User : " & r_ds.Tables(0).Rows(0)("UserName").ToString.Trim & "'"
                    strsql = strsql & ",' '"
                    strsql = strsql & ")"

                    ExecuteSQL_Current_Session_NEW(strsql, strsql_3)
                    If strsql_3.Trim <> "" Then
                        Throw New Exception(strsql_3)
                    End If
                    'Here Transaction Done....
                End If
            End If

            '***************************************************************

            If Not r_ds.Tables("Fi_Package_Trans_Header") Is Nothing Then
                strsql = "select "

            End If

            '***************************************************************


        Catch ex As Exception
            ' Rollback undoes every write made since the transaction began, including both counter
            ' updates. The connection objects are then closed and disposed.
            If M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()

                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                r_ds.Dispose()

                X_Return_String = ex.Message
            Else


                mSqlBeginTrans.Rollback()
                r_ds.Dispose()
                mds.Dispose()

                mSqlCommand.Dispose()
                mSqlCnn.Close()

                mSqlCnn.Dispose()
                ' Only the SQL Server branch appends the last statement text to the message. This
                ' is why validation throws blank strsql beforehand.
                X_Return_String = ex.Message & strsql
            End If
            ' On failure, the output invoice number is reset to 0, even if a number had already
            ' been allocated inside the rolled-back transaction.
            X_Invoice_no = 0
            M_Proc_Save_INVOICE = False
            Exit Function
        End Try
        If M_MS_Access_Database = True Then
            ' Commit happens only after the whole Try block finishes without an exception.
            mOleDBTransaction.Commit()

            r_ds.Dispose()

            mds.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            ' After commit, the SQL Server objects are released in the same order as on the Access
            ' path.
            mSqlBeginTrans.Commit()
            r_ds.Dispose()


            mds.Dispose()
            mSqlCommand.Dispose()


            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        ' On success, X_Invoice_no keeps the number that was assigned or updated.
        X_Return_String = "Successfully Save Invoice............!"
        M_Proc_Save_INVOICE = True
    End Function

End Class
