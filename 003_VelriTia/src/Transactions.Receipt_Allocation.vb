' Validates a sale header and posts the cash receipt that goes with it, using SQL text built by
' concatenation and run through the current session. M_Proc_Sale_Transaction_Check_Data resolves
' names in the SALE_HEADER row to codes and stores them in the shared fields m_Party_cd,
' m_COST_CODE, m_BRANCH_CODE, m_Pay_Cash_Bank_Code, m_SalePer_Id and m_DEBIT_CREDIT_TO. The two
' receipt methods read those fields, so they give correct rows only after that check has
' succeeded. ReceiptAllocation_Entry writes a balanced credit/debit pair to account_transactions
' and then copies the party's rows into RECEIPTALLOCATION. The other receipt method copies rows
' that already exist. Failure reaches the caller as a non-empty ByRef result string, and the
' method then returns False.
Partial Public Class Transactions


#Region "Enteris in Account Trasaction query for Receipt Type Transaction "
    ''' <summary>
    ''' Reads only row 0 of SALE_HEADER and returns True when no cash receipt applies. Otherwise it
    ''' inserts a credit row for the sale party and a debit row for the cash/bank account, each
    ''' naming the other in Ref_Acc_Code. It then copies the party's rows for this ref_no and
    ''' TTYPE_CD into RECEIPTALLOCATION. m_Party_cd, m_COST_CODE and m_BRANCH_CODE must already be
    ''' filled by M_Proc_Sale_Transaction_Check_Data. It returns False at the first statement whose
    ''' X_Result_String comes back non-empty, so inserts that already ran stay in place.
    ''' </summary>
    Private Function ReceiptAllocation_Entry(ByVal X_Ref_No As String, ByVal X_DS As DataSet, ByRef X_Result_String As String) As Boolean
        Dim X_Query As String = ""
        Dim X_Acc_Code As String = ""
        Dim X_Sql_command, X_Sql_Command_Field As String
        Dim X_DataSet As DataSet

        ' A skip returns True rather than False, so callers see "nothing to post" as success.
        If X_DS.Tables("SALE_HEADER")(0).Item("PAY_TYPE").ToString.Trim <> "Cash" Then
            Return True
        End If

        If X_DS.Tables("SALE_HEADER")(0).Item("PAY_CASH_BANK").ToString.Trim = "None" Or X_DS.Tables("SALE_HEADER")(0).Item("PAY_CASH_BANK").ToString.Trim = "" Then
            Return True
        End If

        ' Val reads the leading number and yields 0 for an empty or non-numeric text. For example,
        ' "" and "abc" both stop here, while "250.75" goes on.
        If Val(X_DS.Tables("SALE_HEADER")(0).Item("PAY_CASH_BANK_AMOUNT").ToString()) <= 0 Then
            Return True
        End If
        ' The trimmed cash/bank name and an empty second argument go to the lookup, and the
        ' returned code becomes the acc_code of the debit row.
        X_Acc_Code = M_Proc_Get_Party_Cd_OR_Party_NM_from_ptmast(X_DS.Tables("SALE_HEADER")(0).Item("PAY_CASH_BANK").ToString.Trim, "")

        '********************************************************************************
        '     Enter Credit Entry In Account_Transactions for Party_CD
        '*******************************************************************************

        X_Sql_Command_Field = ""
        X_Sql_command = ""
        ' The column list and the value list are built in step, one column per pair of lines. A
        ' column added to one list must get its value at the same position in the other.
        X_Sql_Command_Field = "insert into account_transactions ("
        X_Sql_Command_Field = X_Sql_Command_Field + " TTYPE_CD"
        ' Doubling each single quote keeps the value inside its SQL string literal, so A'B is
        ' written as 'A''B'.
        X_Sql_command = "'" & X_DS.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim().Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",ref_no"
        X_Sql_command = X_Sql_command + ",'" & X_Ref_No.Trim.Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",ref_date"
        ' An ISO 8601 pattern with the invariant culture gives the same date text on every machine
        ' locale. REF_DATE is used for both ref_date and CHEQUE_DATE.
        X_Sql_command = X_Sql_command + ",'" & CDate(X_DS.Tables("SALE_HEADER").Rows(0).Item("REF_DATE")).ToString("yyyy-MM-dd'T'HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",CHEQUE_DATE"
        X_Sql_command = X_Sql_command + ",'" & CDate(X_DS.Tables("SALE_HEADER").Rows(0).Item("REF_DATE")).ToString("yyyy-MM-dd'T'HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",acc_code"
        ' The sale party takes the credit side of the pair.
        X_Sql_command = X_Sql_command + ",'" & m_Party_cd.Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",amount"
        ' Converting through Val and the invariant culture always writes a '.' decimal point. For
        ' example, 1500.5 becomes 1500.5 even where the machine locale writes a comma.
        X_Sql_command = X_Sql_command + "," & Val(X_DS.Tables("SALE_HEADER").Rows(0).Item("PAY_CASH_BANK_AMOUNT").ToString()).ToString(System.Globalization.CultureInfo.InvariantCulture)

        X_Sql_Command_Field = X_Sql_Command_Field + ",Remark"
        X_Sql_command = X_Sql_command + ",'" & X_DS.Tables("SALE_HEADER").Rows(0).Item("REMARK").ToString.Trim().Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",debit_credit"
        X_Sql_command = X_Sql_command + ",'C'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",type"
        X_Sql_command = X_Sql_command + ",'RC'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",Ref_Acc_Code"
        ' Ref_Acc_Code points at the opposite account, which ties the two rows of the pair
        ' together.
        X_Sql_command = X_Sql_command + ",'" & X_Acc_Code.Trim.Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",Allocated_Amount"
        X_Sql_command = X_Sql_command + ",0"

        X_Sql_Command_Field = X_Sql_Command_Field + ",Cost_Center_Code"
        X_Sql_command = X_Sql_command + ",'" & m_COST_CODE.Trim.Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",Branch_Code"
        X_Sql_command = X_Sql_command + ",'" & m_BRANCH_CODE.Trim.Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + " ) values( "
        X_Sql_command = X_Sql_command + ")"

        X_Query = X_Sql_Command_Field + X_Sql_command
        ' The executor reports failure only through X_Result_String. The check below turns a
        ' non-empty string into False.
        ExecuteSQL_Current_Session_NEW(X_Query, X_Result_String)

        If X_Result_String.Trim <> "" Then
            Return False
        End If
        '********************************************************************************
        '       Enter Debit entry in Account_transactions for Pay_Cash_Bank Account
        '********************************************************************************

        X_Sql_Command_Field = ""
        X_Sql_command = ""
        X_Sql_Command_Field = "insert into account_transactions ("
        X_Sql_Command_Field = X_Sql_Command_Field + " TTYPE_CD"
        X_Sql_command = "'" & X_DS.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim().Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",ref_no"
        X_Sql_command = X_Sql_command + ",'" & X_Ref_No.Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",ref_date"
        X_Sql_command = X_Sql_command + ",'" & CDate(X_DS.Tables("SALE_HEADER").Rows(0).Item("REF_dATE")).ToString("yyyy-MM-dd'T'HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",CHEQUE_DATE "
        X_Sql_command = X_Sql_command + ",'" & CDate(X_DS.Tables("SALE_HEADER").Rows(0).Item("REF_dATE")).ToString("yyyy-MM-dd'T'HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",acc_code"
        ' The debit row mirrors the credit row, with the cash/bank code and the party code swapped
        ' between acc_code and Ref_Acc_Code. The amount is the same, so the pair balances.
        X_Sql_command = X_Sql_command + ",'" & X_Acc_Code.Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",amount"
        X_Sql_command = X_Sql_command + "," & Val(X_DS.Tables("SALE_HEADER").Rows(0).Item("PAY_CASH_BANK_AMOUNT").ToString()).ToString(System.Globalization.CultureInfo.InvariantCulture)

        X_Sql_Command_Field = X_Sql_Command_Field + ",Remark"
        X_Sql_command = X_Sql_command + ",'" & X_DS.Tables("SALE_HEADER").Rows(0).Item("REMARK").ToString.Trim().Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",debit_credit"
        X_Sql_command = X_Sql_command + ",'D'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",type"
        X_Sql_command = X_Sql_command + ",'RC'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",Ref_Acc_Code"
        X_Sql_command = X_Sql_command + ",'" & m_Party_cd.Trim.Replace("'", "''") & "'"

        X_Sql_Command_Field = X_Sql_Command_Field + ",Allocated_Amount"
        X_Sql_command = X_Sql_command + ",0"

        X_Sql_Command_Field = X_Sql_Command_Field + ",Cost_Center_Code"
        X_Sql_command = X_Sql_command + ",'" & m_COST_CODE.Trim.Replace("'", "''") & "'"


        X_Sql_Command_Field = X_Sql_Command_Field + ",Branch_Code"
        X_Sql_command = X_Sql_command + ",'" & m_BRANCH_CODE.Trim.Replace("'", "''") & "'"
        X_Sql_Command_Field = X_Sql_Command_Field + ") values( "

        X_Sql_command = X_Sql_command + ")"

        X_Query = X_Sql_Command_Field + X_Sql_command
        ExecuteSQL_Current_Session_NEW(X_Query, X_Result_String)

        If X_Result_String.Trim <> "" Then
            Return False
        End If

        ' This reads back every party row for this ref_no and TTYPE_CD, including the credit row
        ' just inserted and any earlier rows that match.
        X_Query = "select * from Account_Transactions where ref_no ='" & X_Ref_No.Trim.Replace("'", "''") & "' "
        X_Query = X_Query & " and acc_code ='" & m_Party_cd.Trim.Replace("'", "''") & "' and TTYPE_CD ='" & X_DS.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim.Replace("'", "''") & "' "
        X_DataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Query, X_Result_String)
        If X_Result_String.Trim <> "" Then
            Return False
        End If

        ' With no matching rows, nothing is copied and the method still returns True.
        If X_DataSet.Tables(0).Rows.Count > 0 Then
            For X_Count As Int16 = 0 To X_DataSet.Tables(0).Rows.Count - 1 Step 1
                ' REF_NO and BILL_REF_NO both take the row's ref_no, so each allocation points at
                ' its own document.
                X_Query = "INSERT INTO RECEIPTALLOCATION (REF_NO,BILL_REF_NO,TTYPE_CD,Bill_TTYPE_CD,PARTY_CD,AMOUNT,Discount_Amt,Debit_Credit,Tty_Code,Allocated_Date,Serial_No) "
                X_Query = X_Query + "VALUES ('" & X_DataSet.Tables(0).Rows(X_Count).Item("ref_no").ToString.Trim.Replace("'", "''") & "',"
                X_Query = X_Query + "'" & X_DataSet.Tables(0).Rows(X_Count).Item("ref_no").ToString.Trim.Replace("'", "''") & "',"
                X_Query = X_Query + "'" & X_DataSet.Tables(0).Rows(X_Count).Item("TTYPE_CD").ToString.Trim().Replace("'", "''") & "',"
                ' Bill_TTYPE_CD comes from the header's TYPE column, not from the row.
                X_Query = X_Query + "'" & X_DS.Tables("SALE_HEADER").Rows(0).Item("TYPE").ToString.Trim.Replace("'", "''") & "','"
                X_Query = X_Query + X_DataSet.Tables(0).Rows(X_Count).Item("ACC_CODE").ToString.Trim.Replace("'", "''") & "'"
                ' AMOUNT is the header's cash/bank amount and not the row's own amount, so every
                ' copied row carries that figure. Discount_Amt is fixed at 0.
                X_Query = X_Query + "," & Val(X_DS.Tables("SALE_HEADER").Rows(0).Item("PAY_CASH_BANK_AMOUNT").ToString()).ToString(System.Globalization.CultureInfo.InvariantCulture)
                X_Query = X_Query + "," & 0 & ""
                X_Query = X_Query + ",'" & X_DataSet.Tables(0).Rows(X_Count).Item("DEBIT_CREDIT").ToString.Trim().Replace("'", "''") & "'"
                X_Query = X_Query + ",'" & X_DataSet.Tables(0).Rows(X_Count).Item("Type").ToString.Trim().Replace("'", "''") & "'"
                X_Query = X_Query + ",'" & CDate(X_DS.Tables("SALE_HEADER").Rows(0).Item("REF_DATE")).ToString("yyyy-MM-dd'T'HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'"
                ' Serial_No goes in without quotes, so it must read as a number for the statement
                ' to parse.
                X_Query = X_Query + "," & X_DataSet.Tables(0).Rows(X_Count).Item("Serial_No").ToString & ")"
                ExecuteSQL_Current_Session_NEW(X_Query, X_Result_String)
                If X_Result_String.Trim <> "" Then
                    Return False
                End If
            Next
        End If
        Return True
    End Function
    ''' <summary>
    ''' Copies the matching party rows from Account_Transactions into RECEIPTALLOCATION without
    ''' inserting any account rows. It matches the caller's TTYPE_CD, the trimmed X_Ref_No and
    ''' m_Party_cd, so the check must have set the party code first. On success, or when no rows
    ''' match, it returns True.
    ''' </summary>
    Private Function ReceiptAllocation_Entry_Without_Account_Transactions_Entry(ByVal x_TTYPE_CD As String, ByVal X_Ref_No As String, ByRef X_Result_String As String) As Boolean
        Dim X_Query As String = ""
        Dim X_DataSet As DataSet

        X_Query = "select * from Account_Transactions where ref_no ='" & X_Ref_No.Trim.Replace("'", "''") & "' "
        X_Query = X_Query & " and acc_code ='" & m_Party_cd.Trim.Replace("'", "''") & "' "
        X_Query = X_Query & " and TTYPE_CD ='" & x_TTYPE_CD.Trim.Replace("'", "''") & "' "
        X_DataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Query, X_Result_String)
        If X_Result_String.Trim <> "" Then
            Return False
        End If

        If X_DataSet.Tables(0).Rows.Count > 0 Then
            For X_Count As Int16 = 0 To X_DataSet.Tables(0).Rows.Count - 1 Step 1
                X_Query = "INSERT INTO RECEIPTALLOCATION (REF_NO,BILL_REF_NO,TTYPE_CD,Bill_TTYPE_CD,PARTY_CD,AMOUNT,Discount_Amt,Debit_Credit,Tty_Code,Allocated_Date,Serial_No) "
                X_Query = X_Query + "VALUES ('" & X_DataSet.Tables(0).Rows(X_Count).Item("ref_no").ToString.Trim.Replace("'", "''") & "',"
                X_Query = X_Query + "'" & X_DataSet.Tables(0).Rows(X_Count).Item("ref_no").ToString.Trim.Replace("'", "''") & "',"
                X_Query = X_Query + "'" & X_DataSet.Tables(0).Rows(X_Count).Item("TTYPE_CD").ToString.Trim().Replace("'", "''") & "',"
                ' Here Bill_TTYPE_CD repeats the row's own TTYPE_CD, unlike
                ' ReceiptAllocation_Entry, which takes the header TYPE.
                X_Query = X_Query + "'" & X_DataSet.Tables(0).Rows(X_Count).Item("TTYPE_CD").ToString.Trim.Replace("'", "''") & "','"
                X_Query = X_Query + X_DataSet.Tables(0).Rows(X_Count).Item("ACC_CODE").ToString.Trim.Replace("'", "''") & "'"
                ' Each row keeps its own stored Amount, written with the invariant culture so the
                ' decimal separator stays '.'.
                X_Query = X_Query + "," & Convert.ToString(X_DataSet.Tables(0).Rows(X_Count).Item("Amount"), System.Globalization.CultureInfo.InvariantCulture)
                X_Query = X_Query + "," & 0 & ""
                X_Query = X_Query + ",'" & X_DataSet.Tables(0).Rows(X_Count).Item("DEBIT_CREDIT").ToString.Trim().Replace("'", "''") & "'"
                X_Query = X_Query + ",'" & X_DataSet.Tables(0).Rows(X_Count).Item("Type").ToString.Trim().Replace("'", "''") & "'"
                ' The allocation date comes from each row's REF_DATE, since no header dataset is
                ' passed in.
                X_Query = X_Query + ",'" & CDate(X_DataSet.Tables(0).Rows(X_Count).Item("REF_DATE")).ToString("yyyy-MM-dd'T'HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'"
                X_Query = X_Query + "," & X_DataSet.Tables(0).Rows(X_Count).Item("Serial_No").ToString & ")"
                ExecuteSQL_Current_Session_NEW(X_Query, X_Result_String)
                If X_Result_String.Trim <> "" Then
                    Return False
                End If
            Next
        End If
        Return True
    End Function
#End Region
    ''' <summary>
    ''' Runs every check instead of stopping at the first failure. Each failed check sets X_Return
    ''' to False and appends one line to X_Error_Msg, which keeps whatever text the caller passed
    ''' in. A successful lookup stores its code in a shared field that the posting methods read
    ''' later. Each lookup takes the first returned row and ignores X_Result_string, so a lookup
    ''' counts as missing only when no rows come back.
    ''' </summary>
    Private Function M_Proc_Sale_Transaction_Check_Data(ByVal X_Ds As DataSet, ByRef X_Error_Msg As String) As Boolean
        Dim X_SQL_Command As String = ""
        Dim X_Result_string As String = ""
        Dim X_DataSet As New DataSet
        Dim X_Return As Boolean = True

        '+++OK+++
        If Val(X_Ds.Tables("SALE_HEADER")(0).Item("CURR_CONV_FAC").ToString.Trim) = 0.0 Then
            ' Val gives 0 for "0", "0.00", an empty text or a non-numeric text, and each of these
            ' adds this error.
            X_Return = False
            X_Error_Msg = X_Error_Msg + "Currency conversion factor can not be zero ........!" & ControlChars.NewLine
        End If

        '+++OK+++
        X_SQL_Command = "select COST_CODE from COSTCENTER_MASTER where COST_SNAME = '" & X_Ds.Tables("SALE_HEADER")(0).Item("COST_SNAME").ToString.Trim.Replace("'", "''") & "'"
        ' Cost center short name becomes m_COST_CODE. The field is left unchanged when the name is
        ' not found.
        X_DataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_Command, X_Result_string)
        If X_DataSet.Tables(0).Rows.Count = 0 Then
            X_Return = False
            X_Error_Msg = X_Error_Msg + "Cost center name : " & X_Ds.Tables("SALE_HEADER")(0).Item("COST_SNAME").ToString.Trim & " not found........!" & ControlChars.NewLine
        Else
            m_COST_CODE = X_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim
        End If

        '+++OK+++
        X_SQL_Command = "select PARTY_CD from PTMAST where PARTY_NM = '" & X_Ds.Tables("SALE_HEADER")(0).Item("PARTY_NM").ToString.Trim.Replace("'", "''") & "'"
        ' Party name becomes m_Party_cd, which both receipt methods use as the party account.
        X_DataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_Command, X_Result_string)
        If X_DataSet.Tables(0).Rows.Count = 0 Then
            X_Return = False
            X_Error_Msg = X_Error_Msg + "Party Name  : " & X_Ds.Tables("SALE_HEADER")(0).Item("PARTY_NM").ToString.Trim & " not found........!" & ControlChars.NewLine
        Else
            m_Party_cd = X_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim
        End If

        '+++OK+++
        m_Pay_Cash_Bank_Code = "None"
        ' m_Pay_Cash_Bank_Code stays "None" when the header names no cash/bank account. The lookup
        ' runs only for a real name, matching the skip rule in ReceiptAllocation_Entry.
        If X_Ds.Tables("SALE_HEADER")(0).Item("PAY_CASH_BANK").ToString.Trim <> "None" AndAlso X_Ds.Tables("SALE_HEADER")(0).Item("PAY_CASH_BANK").ToString.Trim <> "" Then
            X_SQL_Command = "select PARTY_CD from PTMAST where PARTY_NM = '" & X_Ds.Tables("SALE_HEADER")(0).Item("PAY_CASH_BANK").ToString.Trim.Replace("'", "''") & "'"
            X_DataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_Command, X_Result_string)
            If X_DataSet.Tables(0).Rows.Count = 0 Then
                X_Return = False
                X_Error_Msg = X_Error_Msg + "Cash / Bank Account Name  : " & X_Ds.Tables("SALE_HEADER")(0).Item("PAY_CASH_BANK").ToString.Trim & " not found........!" & ControlChars.NewLine
            Else
                m_Pay_Cash_Bank_Code = X_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim
            End If
        End If

        '+++OK+++
        X_SQL_Command = "select Branch_code from tbl_branch_master where BRANCH_SNAME='" & X_Ds.Tables("SALE_HEADER")(0).Item("BRANCH_SNAME").ToString.Trim.Replace("'", "''") & "'"
        ' Branch short name becomes m_BRANCH_CODE, which goes into Branch_Code on both account
        ' rows.
        X_DataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_Command, X_Result_string)
        If X_DataSet.Tables(0).Rows.Count = 0 Then
            X_Return = False
            X_Error_Msg = X_Error_Msg + "Branch Name  : " & X_Ds.Tables("SALE_HEADER")(0).Item("BRANCH_SNAME").ToString.Trim & " not found........!" & ControlChars.NewLine
        Else
            m_BRANCH_CODE = X_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim
        End If

        ' +++OK+++
        X_SQL_Command = "select SalePer_Id from SalesExecutavieMast where SalePer_Name='" & X_Ds.Tables("SALE_HEADER")(0).Item("SALEPER_NAME").ToString.Trim.Replace("'", "''") & "'"
        X_DataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_Command, X_Result_string)
        If X_DataSet.Tables(0).Rows.Count = 0 Then
            X_Return = False
            X_Error_Msg = X_Error_Msg + "Sale Executive Name  : " & X_Ds.Tables("SALE_HEADER")(0).Item("SALEPER_NAME").ToString.Trim & " not found........!" & ControlChars.NewLine
        Else
            ' Val returns a Double, and CShort rounds it to a Short. An id outside -32768..32767
            ' therefore raises OverflowException instead of adding a message.
            m_SalePer_Id = CShort(Val(X_DataSet.Tables(0).Rows(0).Item(0).ToString()))
        End If

        '+++OK+++
        X_SQL_Command = "select PARTY_CD from PTMAST where PARTY_NM = '" & X_Ds.Tables("SALE_HEADER")(0).Item("DEBIT_CREDIT_NAME").ToString.Trim.Replace("'", "''") & "'"
        ' The credit-to account name becomes m_DEBIT_CREDIT_TO, looked up in the same PTMAST table
        ' as the party.
        X_DataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_Command, X_Result_string)
        If X_DataSet.Tables(0).Rows.Count = 0 Then
            X_Return = False
            X_Error_Msg = X_Error_Msg + "Credit To Account Name  : " & X_Ds.Tables("SALE_HEADER")(0).Item("DEBIT_CREDIT_NAME").ToString.Trim & " not found........!" & ControlChars.NewLine
        Else
            m_DEBIT_CREDIT_TO = X_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim
        End If

        '+++OK+++
        If X_Ds.Tables("SALE_DETAIL").Rows.Count = 0 Then
            ' A header with no SALE_DETAIL rows fails here, while the header lookups above still
            ' run and add their own messages.
            X_Return = False
            X_Error_Msg = X_Error_Msg + "Sale Detail Part missing..............!" & ControlChars.NewLine
        End If

        'Check Wheather Currency Name is default currency of Company
        If X_Ds.Tables("SALE_HEADER").Rows(0).Item("CURRENCY_SHORT_NAME").ToString.Trim = M_Company_Data.Curr_Code Then
            If Not Val(X_Ds.Tables("SALE_HEADER").Rows(0).Item("CURR_CONV_FAC").ToString.Trim) = 1.0 Then
                X_Return = False
                X_Error_Msg = X_Error_Msg + "Invalid Default currency conversion..............!" & ControlChars.NewLine
            End If
        End If
        If Val(X_Ds.Tables("SALE_HEADER").Rows(0).Item("CURR_CONV_FAC").ToString.Trim) = 0.0 Then
            X_Return = False
            X_Error_Msg = X_Error_Msg + "Currency conversion factor can not be zero..............!" & ControlChars.NewLine
        End If
        ' Outside ADD mode, a non-empty text from M_Proc_Check_Allocation_Reference for this
        ' REF_NO and TTYPE_CD is treated as blocking. That text is appended to the errors as it
        ' stands.
        If Not m_Action_Tranactions = "ADD" Then
            'Check Wheather Bill_To_Bill_Allocation Entry is Done  for Given Bill Detail
            Dim X_Result_Str As String = M_Proc_Check_Allocation_Reference(X_Ds.Tables("SALE_HEADER").Rows(0).Item("REF_NO").ToString.Trim, X_Ds.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim())
            If Not X_Result_Str.Trim = "" Then
                X_Return = False
                X_Error_Msg = X_Error_Msg & X_Result_Str & ControlChars.NewLine
            End If
        End If
        '+++OK+++
        Return X_Return

    End Function

    ''' <summary>
    ''' Returns True only when X_Ref_no exists in both d_GIISHEAD and GIISHEAD, and False when it is
    ''' absent from either one. GIISHEAD is queried only after d_GIISHEAD has the number.
    ''' </summary>
    Private Function M_Proc_GIISHEAD_Check_Duplicate_Number(ByVal X_Ref_no As String) As Boolean
        Dim X_Dataset As New DataSet
        Dim X_Result_String As String = "", X_Query As String = ""
        X_Query = "SELECT REF_NO FROM d_GIISHEAD WHERE REF_NO = '" & X_Ref_no.Trim.Replace("'", "''") & "'"
        X_Dataset = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Query, X_Result_String)
        ' X_Result_String is never read, so a failed query is judged only by whether its table has
        ' any rows.
        If X_Dataset.Tables(0).Rows.Count = 0 Then
            Return False
        End If

        X_Query = "SELECT REF_NO FROM GIISHEAD WHERE REF_NO = '" & X_Ref_no.Trim.Replace("'", "''") & "'"
        X_Dataset = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Query, X_Result_String)
        If X_Dataset.Tables(0).Rows.Count = 0 Then
            Return False
        End If
        Return True
    End Function

End Class
