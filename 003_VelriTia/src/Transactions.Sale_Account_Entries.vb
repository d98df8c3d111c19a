' Copies staged document headers and posts sale, purchase and retail-receipt entries by building
' literal INSERT statements and running each one at once through the session execute helpers.
' ADDGIHEADER copies a header row from D_GIISHEAD into GIISHEAD. Account_Transactions_Entry writes
' the party, counter and GST ledger lines of a Regular document from row 0 of SALE_HEADER. It also
' reads shared fields (m_Party_cd, m_DEBIT_CREDIT_TO, M_Total_With_Other_Exp, m_COST_CODE,
' m_BRANCH_CODE), which must be set before it is called. The receipt methods write a balanced
' credit and debit pair for one paid row, a PAYMENTRECEIPTHEAD record, and one PAYMENTRECEIPTFTR
' line per call for a given payment row. Every method reports failure by returning False with the
' error text in its ByRef string, and none of them removes rows already written by an earlier
' statement.
Partial Public Class Transactions

#Region "ADD GIHEADER"
    ''' <summary>
    ''' Copies one document's header from D_GIISHEAD into GIISHEAD with a single INSERT ... SELECT,
    ''' matching on the trimmed, quote-escaped reference number and transaction type. Returns True
    ''' when the helper leaves X_Error empty. On failure X_Error is replaced with text naming this
    ''' method, the message and the SQL, and False is returned.
    ''' </summary>
    Private Function ADDGIHEADER(ByVal refno As String, ByVal TTYPE_CD As String, ByRef X_Error As String) As Boolean

        ' Declared outside the Try so the Catch can include whatever SQL had been built when the
        ' error happened.
        Dim xSQL As String = ""
        Try


            ' Each column appears twice, target list then source list, and values go in by
            ' position. A new column must be added at the same place in both lists, or values land
            ' in the wrong column or the statement fails.
            xSQL = "insert into GIISHEAD  (" &
                 "TTYPE_CD" &
                 ",REF_NO" &
                 ",REF_DATE" &
                 ",Party_Ref_no" &
                 ",Party_Ref_Date" &
                 ",Due_Date" &
                 ",PARTY_CD" &
                 ",DEBIT_CREDIT_TO" &
                 ",ISSUE_CD" &
                 ",DEPT_Cd" &
                 ",Currency_Short_Name" &
                 ",Curr_Conv_Fac" &
                 ",Discount" &
                 ",Discount_Amount" &
                 ",REMARK" &
                 ",EXTR_RATE_MULTIPAL" &
                 ",Due_Period_Days" &
                 ",TOTAL_VALUE" &
                 ",PAY_CASH_BANK_AMOUNT" &
                 ",total_value_Basic_Currency" &
                 ",OP_DATE" &
                 ",CLEARED_AMOUNT" &
                 ",RETURN_AMOUNT" &
                 ",TYPE" &
                 ",SalePer_Id" &
                 ",TABLE_NO" &
                 ", NOS_PERSON" &
                 ",USER_NAME" &
                 ",Exporter_Ref" &
                 ",BuyerPo_And_Date" &
                 ",Other_Ref" &
                 ",Vessel_Fllight_No" &
                 ",Port_Of_Loading" &
                 ",Port_Of_Discharge" &
                 ",Final_Destination" &
                 ",Country_Origin_Goods" &
                 ",Country_Final_Destination" &
                 ",Other_Charge" &
                 ",BILL_OF_LAD_NO" &
                 ",TERMS_OF_PAYMENT" &
                 ",PAY_TYPE" &
                 ",cash_party_nm" &
                 ",post" &
                 ",Posted_Date" &
                 ",Pay_Cash_Bank" &
                 ",Marco" &
                 ",Branch_code" &
                 ",Billed_Ref_Ag_DO" &
                 ",OPTICAL_REGULAR" &
                 ",Cost_Center_Code" &
                 ",Sale_Exe_Comm_Amt" &
                 ",Sale_Exe_Comm_Per" &
                 ",Sale_Exe_Debit_Cd" &
                 ",Sale_Exe_Credit_Cd" &
                 ",PRINT_DISCOUNT_Y_N" &
                  ",BuyerPo_Date" &
              ",Courier_code" &
                  ",Courier_Consignee_No" &
                        ",GST_AMT" &
       ",GST_AMT_SETTLE" &
       ",GST_AMT2" &
       ",VAT_OPTION" &
                 ")" &
         "select " &
                 "TTYPE_CD" &
                 ",REF_NO" &
                 ",REF_DATE" &
                 ",Party_Ref_no" &
                 ",Party_Ref_Date" &
                 ",Due_Date" &
                 ",PARTY_CD" &
                 ",DEBIT_CREDIT_TO" &
                 ",ISSUE_CD" &
                 ",DEPT_Cd" &
                 ",Currency_Short_Name" &
                 ",Curr_Conv_Fac" &
                 ",Discount" &
                 ",Discount_Amount" &
                 ",REMARK" &
                 ",EXTR_RATE_MULTIPAL" &
                 ",Due_Period_Days" &
                 ",TOTAL_VALUE" &
                 ",PAY_CASH_BANK_AMOUNT" &
                 ",Total_Value_Basic_Currency" &
                 ",OP_DATE" &
                 ",CLEARED_AMOUNT" &
                 ",RETURN_AMOUNT" &
                 ",TYPE" &
                 ",SalePer_Id" &
                 ",TABLE_NO" &
                 ", NOS_PERSON" &
                 ",USER_NAME" &
                 ",Exporter_Ref" &
                 ",BuyerPo_And_Date" &
                 ",Other_Ref" &
                 ",Vessel_Fllight_No" &
                 ",Port_Of_Loading" &
                 ",Port_Of_Discharge" &
                 ",Final_Destination" &
                 ",Country_Origin_Goods" &
                 ",Country_Final_Destination" &
                 ",Other_Charge" &
                 ",BILL_OF_LAD_NO" &
                 ",TERMS_OF_PAYMENT" &
                 ",PAY_TYPE" &
                 ",cash_party_nm" &
                 ",post" &
                 ",Posted_Date" &
                 ",Pay_Cash_Bank" &
                 ",Marco" &
                 ",Branch_code" &
                 ",Billed_Ref_Ag_DO" &
                 ",OPTICAL_REGULAR" &
                 ",Cost_Center_Code" &
                 ",Sale_Exe_Comm_Amt" &
                 ",Sale_Exe_Comm_Per" &
                 ",Sale_Exe_Debit_Cd" &
                 ",Sale_Exe_Credit_Cd" &
                 ",PRINT_DISCOUNT_Y_N" &
                  ",BuyerPo_Date" &
              ",Courier_code" &
                  ",Courier_Consignee_No" &
                        ",GST_AMT" &
       ",GST_AMT_SETTLE" &
       ",GST_AMT2" &
       ",VAT_OPTION" &
         "  from D_GIISHEAD  where REF_NO='" & Trim(refno).Replace("'", "''") & " ' AND TTYPE_CD='" & Trim(TTYPE_CD).Replace("'", "''") & "'"
            ' The helper reports failure by filling X_Error rather than by throwing.
            ExecuteSQL_Current_Session_NEW(xSQL, X_Error)
            ' Raising turns a reported error into an exception, so the Catch below adds the method
            ' name and the SQL to the message in one place.
            If X_Error.Trim <> "" Then Err.Raise(999, 999, X_Error)

        Catch ex As Exception
            ' If building the string itself failed, xSQL is still empty here and only the message
            ' is useful.
            X_Error = "Module : ADDGIHEADER " & vbNewLine & ex.Message & vbNewLine & "Error : " & ex.Message & vbNewLine & vbNewLine & "Sql : " & xSQL
            Return False
        End Try
        ' Reached only when the helper left X_Error empty.
        Return True
    End Function
#End Region

#Region "Accounts Entry with details of TRANSACTION"

    ''' <summary>
    ''' Writes the ledger lines for one document: a party line for the full total, a counter line
    ''' for the total less both GST amounts, and one line for each non-zero GST amount. For type S
    ''' with total 1180, GST_AMT 90 and GST_AMT2 90, the lines are party 1180 D, counter 1000 C,
    ''' SY006 90 C and SY010 90 C, so debits equal credits. The first failing insert returns False
    ''' with the error in X_Result_String, and earlier lines stay written.
    ''' </summary>
    Private Function Account_Transactions_Entry(ByVal X_Ref_No As String, _
                                                ByVal x_ds_header As DataSet, _
                                                ByRef X_Result_String As String) As Boolean

        Dim xSQL As String = ""
        Dim XSQL1 As String = ""
        Dim XSQL2 As String = ""
        Dim xerror As String = ""
        Dim xTypeVoucher As String = ""

        ' TYPE decides the debit or credit side of every line and which GST accounts are used.
        xTypeVoucher = x_ds_header.Tables("SALE_HEADER").Rows(0)("TYPE").ToString.Trim

        ' Only Regular documents are posted here; any other OPTICAL_REGULAR value, including an
        ' empty one, skips all inserts and the method returns True.
        If x_ds_header.Tables("SALE_HEADER").Rows(0)("OPTICAL_REGULAR").ToString.Trim = "Regular" Then
            ' Val gives 0 for empty or non-numeric text, so a missing total also skips posting.
            If Val(x_ds_header.Tables("SALE_HEADER").Rows(0)("TOTAL_VALUE").ToString) <> 0.0 Then

                ' Column names go into XSQL1 and values into XSQL2 in step; every name appended
                ' must be followed by exactly one value, or the insert fails on a count mismatch.
                XSQL1 = "insert into account_transactions ("
                XSQL1 = XSQL1 & "TTYPE_CD"
                XSQL2 = "'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"
                XSQL1 = XSQL1 & ",ref_no"
                XSQL2 = XSQL2 & ",'" & X_Ref_No.Trim.Replace("'", "''") & "'"
                XSQL1 = XSQL1 & ",ref_date"
                ' REF_DATE is read from Tables(0) here but from SALE_HEADER elsewhere, so
                ' SALE_HEADER is assumed to be the first table in the set. Format with dd-MMM-yyyy
                ' writes the month abbreviation of the current culture.
                XSQL2 = XSQL2 & ",'" & Format(CDate(x_ds_header.Tables(0).Rows(0)("REF_DATE")), "dd-MMM-yyyy") & "'"

                ' IndexOf returns -1 when the column is absent, and then the cheque date falls
                ' back to REF_DATE. When the column exists its value goes through CDate, so a
                ' DBNull there throws, and this method has no Try to catch it.
                If x_ds_header.Tables("SALE_HEADER").Columns.IndexOf("Cheque_Date") = -1 Then
                    XSQL1 = XSQL1 & ",Cheque_date"
                    XSQL2 = XSQL2 & ",'" & Format(CDate(x_ds_header.Tables(0).Rows(0)("REF_DATE")), "dd-MMM-yyyy") & "'"
                Else
                    XSQL1 = XSQL1 & ",Cheque_date"
                    XSQL2 = XSQL2 & ",'" & Format(CDate(x_ds_header.Tables(0).Rows(0)("Cheque_date")), "dd-MMM-yyyy") & "'"
                End If

                ' Party_ref_No is added only when the column exists at a position after the first.
                If x_ds_header.Tables("SALE_HEADER").Columns.IndexOf("Party_ref_No") > 0 Then
                    If x_ds_header.Tables("SALE_HEADER").Columns.IndexOf("Party_ref_No").ToString.Trim <> "" Then
                        XSQL1 = XSQL1 & ",Party_ref_No"
                        XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("Party_ref_No").ToString.Trim.Replace("'", "''") & "'"
                    End If
                End If


                ' On the party line acc_code is the party and Ref_Acc_Code is the counter account;
                ' the next line reverses them, so each line points at the other side.
                XSQL1 = XSQL1 & ",acc_code"
                XSQL2 = XSQL2 & ",'" & m_Party_cd.Trim.Replace("'", "''") & "'"
                XSQL1 = XSQL1 & ",amount"
                ' The full total including other expenses goes in as unquoted text; GST is not
                ' taken off here because this line carries the whole bill.
                XSQL2 = XSQL2 & "," & M_Total_With_Other_Exp
                XSQL1 = XSQL1 & ",Remark"
                XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("Remark").ToString.Trim.Replace("'", "''") & "'"
                XSQL1 = XSQL1 & ",debit_credit"


                ' S, PR and SD debit the party, P, SR and PG credit it, and any other type falls
                ' back to debit.
                If xTypeVoucher = "S" Or xTypeVoucher = "PR" Or xTypeVoucher = "SD" Then ' DR
                    XSQL2 = XSQL2 & ",'" & "D" & "'"
                ElseIf xTypeVoucher = "P" Or xTypeVoucher = "SR" Or xTypeVoucher = "PG" Then 'Cr
                    XSQL2 = XSQL2 & ",'" & "C" & "'"
                Else
                    XSQL2 = XSQL2 & ",'" & "D" & "'"
                End If

                XSQL1 = XSQL1 & ",type"
                ' The document type is also stored on the line, so each ledger row carries the
                ' type it came from.
                XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("TYPE").ToString.Trim.Replace("'", "''") & "'"


                XSQL1 = XSQL1 & ",Ref_Acc_Code"
                XSQL2 = XSQL2 & ",'" & m_DEBIT_CREDIT_TO.Trim.Replace("'", "''") & "'"
                XSQL1 = XSQL1 & ",Allocated_Amount"
                ' Allocated_Amount starts at 0 on every new line.
                XSQL2 = XSQL2 & "," & 0
                XSQL1 = XSQL1 & ",Cost_Center_Code"
                ' Cost centre and branch come from shared fields, not from the dataset, and are
                ' the same on every line of the document.
                XSQL2 = XSQL2 & ",'" & m_COST_CODE.Trim.Replace("'", "''") & "'"
                XSQL1 = XSQL1 & ",Branch_Code"
                XSQL2 = XSQL2 & ",'" & m_BRANCH_CODE.Trim.Replace("'", "''") & "'"


                ' Only for this user name is a non-empty Other_ref also stored in Remark_02.
                If M_User_Name = "SAPOSRetailOffice" Then
                    If x_ds_header.Tables("SALE_HEADER").Rows(0)("Other_ref").ToString.Trim <> "" Then
                        XSQL1 = XSQL1 & ",Remark_02 "
                        XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("Other_ref").ToString.Trim.Replace("'", "''") & "'"
                    End If
                End If

                ' XSQL1 ends with the values keyword and XSQL2 with the closing bracket, so
                ' joining them gives one complete statement.
                XSQL1 = XSQL1 & ") values( "
                XSQL2 = XSQL2 & ")"

                xSQL = XSQL1 & XSQL2
                ' The error is checked after each insert, so a failure stops the remaining lines
                ' while rows already inserted stay.
                ExecuteSQL_Current_Session_NEW(xSQL, xerror)

                If xerror.Trim <> "" Then
                    X_Result_String = xerror
                    Return False
                End If

                ' Only XSQL1 is cleared; XSQL2 is reassigned in full when the next statement
                ' starts, so its old text does not carry over.
                XSQL1 = ""
                XSQL1 = ""

                '----------------------------------------------------------------------
                '                   Bill Amount Party Credit
                '----------------------------------------------------------------------

                XSQL1 = "insert into account_transactions ("
                XSQL1 = XSQL1 & "TTYPE_CD"
                XSQL2 = "'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"

                XSQL1 = XSQL1 & ",ref_no"
                XSQL2 = XSQL2 & ",'" & X_Ref_No.Trim.Replace("'", "''") & "'"
                XSQL1 = XSQL1 & ",ref_date"
                XSQL2 = XSQL2 & ",'" & Format(CDate(x_ds_header.Tables("SALE_HEADER").Rows(0)("REF_DATE")), "dd-MMM-yyyy") & "'"

                XSQL1 = XSQL1 & ",acc_code"
                ' The counter line swaps the accounts: acc_code is m_DEBIT_CREDIT_TO and
                ' Ref_Acc_Code is the party.
                XSQL2 = XSQL2 & ",'" & m_DEBIT_CREDIT_TO.Trim.Replace("'", "''") & "'"
                XSQL1 = XSQL1 & ",amount"
                ' The net amount is the total less GST_AMT and GST_AMT2, so that together with the
                ' GST lines the other side adds back to the party's total. For 1180 with 90 and 90
                ' this gives 1000. Both GST values go through Val, so empty text counts as 0.
                XSQL2 = XSQL2 & "," & M_Total_With_Other_Exp - Val(x_ds_header.Tables("SALE_HEADER").Rows(0)("GST_AMT").ToString.Trim) _
                                   - Val(x_ds_header.Tables("SALE_HEADER").Rows(0)("GST_AMT2").ToString.Trim)
                XSQL1 = XSQL1 & ",Remark"
                XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("Remark").ToString.Trim.Replace("'", "''") & "'"
                XSQL1 = XSQL1 & ",debit_credit"


                ' For S, PR, P and SR the side is the opposite of the party line; SD, PG and any
                ' other type fall to the Else and take C.
                If xTypeVoucher = "S" Or xTypeVoucher = "PR" Then 'Cr
                    XSQL2 = XSQL2 & ",'" & "C" & "'"
                ElseIf xTypeVoucher = "P" Or xTypeVoucher = "SR" Then 'Dr
                    XSQL2 = XSQL2 & ",'" & "D" & "'"
                Else
                    XSQL2 = XSQL2 & ",'" & "C" & "'"
                End If


                XSQL1 = XSQL1 & ",type"
                XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("TYPE").ToString.Trim.Replace("'", "''") & "'"


                XSQL1 = XSQL1 & ",Ref_Acc_Code"
                XSQL2 = XSQL2 & ",'" & m_Party_cd.Trim.Replace("'", "''") & "'"
                XSQL1 = XSQL1 & ",Allocated_Amount"
                XSQL2 = XSQL2 & "," & 0
                XSQL1 = XSQL1 & ",Cost_Center_Code"
                XSQL2 = XSQL2 & ",'" & m_COST_CODE.Trim.Replace("'", "''") & "'"
                XSQL1 = XSQL1 & ",Branch_Code"
                XSQL2 = XSQL2 & ",'" & m_BRANCH_CODE.Trim.Replace("'", "''") & "'"

                ' Here Party_ref_No comes after Branch_Code rather than after ref_date; the
                ' position does not matter because name and value are appended together.
                If x_ds_header.Tables("SALE_HEADER").Columns.IndexOf("Party_ref_No") > 0 Then
                    If x_ds_header.Tables("SALE_HEADER").Columns.IndexOf("Party_ref_No").ToString.Trim <> "" Then
                        XSQL1 = XSQL1 & ",Party_ref_No"
                        XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("Party_ref_No").ToString.Trim.Replace("'", "''") & "'"
                    End If
                End If

                If M_User_Name = "SAPOSRetailOffice" Then
                    If x_ds_header.Tables("SALE_HEADER").Rows(0)("Other_ref").ToString.Trim <> "" Then
                        XSQL1 = XSQL1 & ",Remark_02 "
                        XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("Other_ref").ToString.Trim.Replace("'", "''") & "'"
                    End If
                End If

                XSQL1 = XSQL1 & ") values( "
                XSQL2 = XSQL2 & ")"

                xSQL = XSQL1 & XSQL2
                ExecuteSQL_Current_Session_NEW(xSQL, xerror)

                If xerror.Trim <> "" Then
                    X_Result_String = xerror
                    Return False
                End If

                '----------------------------------------------------------------------
                '                   Bill GST Party Credit
                '----------------------------------------------------------------------


                If Val(x_ds_header.Tables("SALE_HEADER").Rows(0)("GST_AMT").ToString.Trim) <> 0.0 Then
                    ' This block runs only when GST_AMT is non-zero and posts that amount on its
                    ' own line against the party.
                    XSQL1 = "insert into account_transactions ("
                    XSQL1 = XSQL1 & "TTYPE_CD"
                    XSQL2 = "'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"

                    XSQL1 = XSQL1 & ",ref_no"
                    XSQL2 = XSQL2 & ",'" & X_Ref_No.Trim.Replace("'", "''") & "'"
                    XSQL1 = XSQL1 & ",ref_date"
                    XSQL2 = XSQL2 & ",'" & Format(CDate(x_ds_header.Tables("SALE_HEADER").Rows(0)("REF_DATE")), "dd-MMM-yyyy") & "'"

                    XSQL1 = XSQL1 & ",acc_code"

                    ' SD takes the sale account and PG the purchase account, as they take the sale and
                    ' purchase sides on the party line.
                    If xTypeVoucher = "S" Or xTypeVoucher = "SR" Or xTypeVoucher = "SD" Then
                        XSQL2 = XSQL2 & ",'SY006'"
                    ElseIf xTypeVoucher = "P" Or xTypeVoucher = "PR" Or xTypeVoucher = "PG" Then
                        XSQL2 = XSQL2 & ",'SY007'"
                    End If
                    XSQL1 = XSQL1 & ",amount"
                    ' The amount is GST_AMT as parsed by Val, the same figure taken off the
                    ' counter line above.
                    XSQL2 = XSQL2 & "," & Val(x_ds_header.Tables("SALE_HEADER").Rows(0)("GST_AMT").ToString.Trim)
                    XSQL1 = XSQL1 & ",Remark"
                    XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("Remark").ToString.Trim.Replace("'", "''") & "'"
                    XSQL1 = XSQL1 & ",debit_credit"


                    ' GST sits on the same side as the net counter amount: C for S and PR, D for P
                    ' and SR, and C for SD, PG and any other type.
                    If xTypeVoucher = "S" Or xTypeVoucher = "PR" Then 'Cr
                        XSQL2 = XSQL2 & ",'" & "C" & "'"
                    ElseIf xTypeVoucher = "P" Or xTypeVoucher = "SR" Then 'Dr
                        XSQL2 = XSQL2 & ",'" & "D" & "'"
                    Else
                        XSQL2 = XSQL2 & ",'" & "C" & "'"
                    End If

                    XSQL1 = XSQL1 & ",type"
                    XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("TYPE").ToString.Trim.Replace("'", "''") & "'"


                    XSQL1 = XSQL1 & ",Ref_Acc_Code"
                    ' Ref_Acc_Code points back to the party, as on the counter line.
                    XSQL2 = XSQL2 & ",'" & m_Party_cd.Trim.Replace("'", "''") & "'"
                    XSQL1 = XSQL1 & ",Allocated_Amount"
                    XSQL2 = XSQL2 & "," & 0
                    XSQL1 = XSQL1 & ",Cost_Center_Code"
                    XSQL2 = XSQL2 & ",'" & m_COST_CODE.Trim.Replace("'", "''") & "'"
                    XSQL1 = XSQL1 & ",Branch_Code"
                    XSQL2 = XSQL2 & ",'" & m_BRANCH_CODE.Trim.Replace("'", "''") & "'"

                    ' On this line Remark_02 is considered only inside the Party_ref_No check, so
                    ' it is added only when that column exists past the first position.
                    If x_ds_header.Tables("SALE_HEADER").Columns.IndexOf("Party_ref_No") > 0 Then
                        If x_ds_header.Tables("SALE_HEADER").Columns.IndexOf("Party_ref_No").ToString.Trim <> "" Then
                            XSQL1 = XSQL1 & ",Party_ref_No"
                            XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("Party_ref_No").ToString.Trim.Replace("'", "''") & "'"
                        End If

                        If M_User_Name = "SAPOSRetailOffice" Then
                            If x_ds_header.Tables("SALE_HEADER").Rows(0)("Other_ref").ToString.Trim <> "" Then
                                XSQL1 = XSQL1 & ",Remark_02 "
                                XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("Other_ref").ToString.Trim.Replace("'", "''") & "'"
                            End If
                        End If


                    End If


                    XSQL1 = XSQL1 & ") values( "
                    XSQL2 = XSQL2 & ")"

                    xSQL = XSQL1 & XSQL2
                    ExecuteSQL_Current_Session_NEW(xSQL, xerror)

                    If xerror.Trim <> "" Then
                        X_Result_String = xerror
                        Return False
                    End If
                End If

                ' The second GST line follows the same rules with GST_AMT2, using SY010 for S, SR
                ' and SD and SY011 for P, PR and PG.
                If Val(x_ds_header.Tables("SALE_HEADER").Rows(0)("GST_AMT2").ToString.Trim) <> 0.0 Then
                    ' Unlike the first GST line, this one adds neither Party_ref_No nor Remark_02.
                    XSQL1 = "insert into account_transactions ("
                    XSQL1 = XSQL1 & "TTYPE_CD"
                    XSQL2 = "'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"

                    XSQL1 = XSQL1 & ",ref_no"
                    XSQL2 = XSQL2 & ",'" & X_Ref_No.Trim.Replace("'", "''") & "'"
                    XSQL1 = XSQL1 & ",ref_date"
                    XSQL2 = XSQL2 & ",'" & Format(CDate(x_ds_header.Tables("SALE_HEADER").Rows(0)("REF_DATE")), "dd-MMM-yyyy") & "'"

                    XSQL1 = XSQL1 & ",acc_code"


                    If xTypeVoucher = "S" Or xTypeVoucher = "SR" Or xTypeVoucher = "SD" Then
                        XSQL2 = XSQL2 & ",'SY010'"
                    ElseIf xTypeVoucher = "P" Or xTypeVoucher = "PR" Or xTypeVoucher = "PG" Then
                        XSQL2 = XSQL2 & ",'SY011'"
                    End If

                    XSQL1 = XSQL1 & ",amount"
                    ' The amount is GST_AMT2 as parsed by Val, matching the second deduction from
                    ' the counter line.
                    XSQL2 = XSQL2 & "," & Val(x_ds_header.Tables("SALE_HEADER").Rows(0)("GST_AMT2").ToString.Trim)

                    XSQL1 = XSQL1 & ",Remark"
                    XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("Remark").ToString.Trim.Replace("'", "''") & "'"
                    XSQL1 = XSQL1 & ",debit_credit"


                    ' The debit and credit sides are the same as on the first GST line.
                    If xTypeVoucher = "S" Or xTypeVoucher = "PR" Then 'Cr
                        XSQL2 = XSQL2 & ",'" & "C" & "'"
                    ElseIf xTypeVoucher = "P" Or xTypeVoucher = "SR" Then 'Dr
                        XSQL2 = XSQL2 & ",'" & "D" & "'"

                    Else
                        XSQL2 = XSQL2 & ",'" & "C" & "'"
                    End If


                    XSQL1 = XSQL1 & ",type"
                    XSQL2 = XSQL2 & ",'" & x_ds_header.Tables("SALE_HEADER").Rows(0)("TYPE").ToString.Trim.Replace("'", "''") & "'"


                    XSQL1 = XSQL1 & ",Ref_Acc_Code"
                    XSQL2 = XSQL2 & ",'" & m_Party_cd.Trim.Replace("'", "''") & "'"
                    XSQL1 = XSQL1 & ",Allocated_Amount"
                    XSQL2 = XSQL2 & "," & 0
                    XSQL1 = XSQL1 & ",Cost_Center_Code"
                    XSQL2 = XSQL2 & ",'" & m_COST_CODE.Trim.Replace("'", "''") & "'"
                    XSQL1 = XSQL1 & ",Branch_Code"
                    XSQL2 = XSQL2 & ",'" & m_BRANCH_CODE.Trim.Replace("'", "''") & "'"

                    XSQL1 = XSQL1 & ") values( "
                    XSQL2 = XSQL2 & ")"


                    xSQL = XSQL1 & XSQL2
                    ExecuteSQL_Current_Session_NEW(xSQL, xerror)

                    If xerror.Trim <> "" Then
                        X_Result_String = xerror
                        Return False
                    End If

                End If
            End If
        End If

        ' Reached when all required lines were written, or when the document was skipped as
        ' non-Regular or as having a zero total.
        Return True
    End Function

#End Region

#Region "Account Entry for POS -Retail received "
    ''' <summary>
    ''' Posts one paid row of a retail receipt as a balanced pair of RC lines. The party is credited
    ''' and X_Cash_AC_Party_Cd is debited with the same BC_AmountPaid, and each line names the other
    ''' account in Ref_Acc_Code. Trow selects the row that gives the amount. The first failing
    ''' insert stops the method with False and the error in X_Result_String; if the second insert
    ''' fails, the credit line remains.
    ''' </summary>
    Private Function Account_Transactions_Entry_POS_RECEIPT(ByVal Trow As Int16, _
                                                            ByVal X_TTYPE_CD As String, _
                                                            ByVal X_Ref_No As String, _
                                                            ByVal x_ds_header As DataSet, _
                                                            ByVal X_Party_Cd As String, _
                                                            ByVal X_Cash_AC_Party_Cd As String, _
                                                            ByVal X_Cost_Center_Code As String, _
                                                            ByRef X_Branch_code As String, _
                                                            ByVal X_Remark As String, _
                                                            ByRef X_Result_String As String) As Boolean

        Dim xSQL As String = ""
        Dim XSQL1 As String = ""
        Dim XSQL2 As String = ""
        Dim xerror As String = ""


        XSQL1 = "insert into account_transactions ("
        XSQL1 = XSQL1 & "TTYPE_CD"
        XSQL2 = "'" & X_TTYPE_CD.Trim.Replace("'", "''") & "'"
        XSQL1 = XSQL1 & ",ref_no"
        XSQL2 = XSQL2 & ",'" & X_Ref_No.Trim.Replace("'", "''") & "'"
        XSQL1 = XSQL1 & ",ref_date"
        ' Both lines use row 0's Payment_Date whatever Trow is, so every row posted for one
        ' receipt gets the same ledger date.
        XSQL2 = XSQL2 & ",'" & Format(CDate(x_ds_header.Tables(0).Rows(0)("Payment_Date")), "dd-MMM-yyyy") & "'"
        XSQL1 = XSQL1 & ",acc_code"
        XSQL2 = XSQL2 & ",'" & X_Party_Cd.Trim.Replace("'", "''") & "'"
        XSQL1 = XSQL1 & ",amount"
        ' The amount is Val of the row's BC_AmountPaid; a zero or empty amount still writes a line
        ' of 0.
        XSQL2 = XSQL2 & "," & Val(x_ds_header.Tables(0).Rows(Trow)("BC_AmountPaid").ToString.Trim)
        XSQL1 = XSQL1 & ",Remark"
        ' The remark is quote-escaped but not trimmed, unlike the code values.
        XSQL2 = XSQL2 & ",'" & Replace(X_Remark, "'", "''") & "'"
        XSQL1 = XSQL1 & ",debit_credit"
        ' This line is a fixed credit to the party with type RC; the paired line below debits the
        ' cash account.
        XSQL2 = XSQL2 & ",'" & "C" & "'"

        XSQL1 = XSQL1 & ",type"
        XSQL2 = XSQL2 & ",'" & "RC" & "'"


        XSQL1 = XSQL1 & ",Ref_Acc_Code"
        XSQL2 = XSQL2 & ",'" & X_Cash_AC_Party_Cd.Trim.Replace("'", "''") & "'"
        XSQL1 = XSQL1 & ",Allocated_Amount"
        XSQL2 = XSQL2 & "," & 0
        XSQL1 = XSQL1 & ",Cost_Center_Code"
        XSQL2 = XSQL2 & ",'" & X_Cost_Center_Code.Trim.Replace("'", "''") & "'"
        XSQL1 = XSQL1 & ",Branch_Code"
        ' X_Branch_code is passed ByRef but is only read here.
        XSQL2 = XSQL2 & ",'" & X_Branch_code.Trim.Replace("'", "''") & "'"

        XSQL1 = XSQL1 & ") values( "
        XSQL2 = XSQL2 & ")"

        xSQL = XSQL1 & XSQL2
        ExecuteSQL_Current_Session_NEW(xSQL, xerror)

        If xerror.Trim <> "" Then
            X_Result_String = xerror
            Return False
        End If

        ' Only XSQL1 is cleared; XSQL2 is reassigned in full below.
        XSQL1 = ""
        XSQL1 = ""

        XSQL1 = "insert into account_transactions ("
        XSQL1 = XSQL1 & "TTYPE_CD"
        XSQL2 = "'" & X_TTYPE_CD.Replace("'", "''") & "'"
        XSQL1 = XSQL1 & ",ref_no"
        XSQL2 = XSQL2 & ",'" & X_Ref_No.Trim.Replace("'", "''") & "'"
        XSQL1 = XSQL1 & ",ref_date"
        XSQL2 = XSQL2 & ",'" & Format(CDate(x_ds_header.Tables(0).Rows(0)("Payment_Date")), "dd-MMM-yyyy") & "'"
        XSQL1 = XSQL1 & ",acc_code"
        ' The debit line swaps the accounts of the first line and keeps the same amount and date,
        ' so the pair balances: BC_AmountPaid 250 gives party 250 C and cash account 250 D.
        XSQL2 = XSQL2 & ",'" & X_Cash_AC_Party_Cd.Trim.Replace("'", "''") & "'"
        XSQL1 = XSQL1 & ",amount"
        XSQL2 = XSQL2 & "," & Val(x_ds_header.Tables(0).Rows(Trow)("BC_AmountPaid").ToString.Trim)
        XSQL1 = XSQL1 & ",Remark"
        XSQL2 = XSQL2 & ",'" & Replace(X_Remark, "'", "''") & "'"
        XSQL1 = XSQL1 & ",debit_credit"
        XSQL2 = XSQL2 & ",'" & "D" & "'"
        XSQL1 = XSQL1 & ",type"
        XSQL2 = XSQL2 & ",'" & "RC" & "'"

        XSQL1 = XSQL1 & ",Ref_Acc_Code"
        XSQL2 = XSQL2 & ",'" & X_Party_Cd.Trim.Replace("'", "''") & "'"

        XSQL1 = XSQL1 & ",Allocated_Amount"
        XSQL2 = XSQL2 & "," & 0
        XSQL1 = XSQL1 & ",Cost_Center_Code"
        XSQL2 = XSQL2 & ",'" & X_Cost_Center_Code.Trim.Replace("'", "''") & "'"
        XSQL1 = XSQL1 & ",Branch_Code"
        XSQL2 = XSQL2 & ",'" & X_Branch_code.Trim.Replace("'", "''") & "'"

        XSQL1 = XSQL1 & ") values( "
        XSQL2 = XSQL2 & ")"

        xSQL = XSQL1 & XSQL2
        ExecuteSQL_Current_Session_NEW(xSQL, xerror)

        If xerror.Trim <> "" Then
            X_Result_String = xerror
            Return False
        End If


        Return True
    End Function

#End Region

#Region "Entry For head record in the table PaymentReceiptHead"

    ''' <summary>
    ''' Writes the PAYMENTRECEIPTHEAD record for a receipt from row 0 of the first table: date from
    ''' Doc_date, party and total from that row, and the source Doc_no as the Remark. It marks the
    ''' receipt posted with 'Y' and today's date, sets the discount to 0, and records the current
    ''' user, type and branch. Values are appended in the same order as the column list, so the two
    ''' lists must change together.
    ''' </summary>
    Private Function Receipt_entry_AT_PAYMENTRECEIPTHEAD(ByVal X_Ixbevo_Receipt_No As String, _
                                                        ByVal x_Ttype_cd As String, _
                                                        ByVal x_Branch_code As String, _
                                                        ByVal x_ds As DataSet, _
                                                        ByRef X_Result_String As String) As Boolean
        Dim xsql As String = ""

        xsql = "insert into PAYMENTRECEIPTHEAD("
        xsql += " REF_NO"
        xsql += ",REF_DATE"
        xsql += ",PARTY_CD"
        xsql += ",TOTAL_AMOUNT"
        xsql += ",Remark"
        xsql += ",USER_NAME"
        xsql += ",DISCOUNT_AMT"
        xsql += ",post"
        xsql += ",Posted_Date"
        xsql += ",TTY_CODE"
        xsql += ",Branch_Code"
        xsql += ") values("
        xsql += "'" & X_Ixbevo_Receipt_No.Replace("'", "''") & "'"
        ' The date literal uses the same dd-MMM-yyyy form as the ledger rows.
        xsql += ",'" & Format(CDate(x_ds.Tables(0).Rows(0)("Doc_date")), "dd-MMM-yyyy") & "'"
        xsql += ",'" & x_ds.Tables(0).Rows(0)("party_cd").ToString.Trim.Replace("'", "''") & "'"
        ' Total_Amount goes through Val, so empty text is written as 0.
        xsql += "," & Val(x_ds.Tables(0).Rows(0)("Total_Amount").ToString.Trim)
        ' The Remark column holds the source document number, not free text.
        xsql += ",'" & x_ds.Tables(0).Rows(0)("Doc_no").ToString.Trim.Replace("'", "''") & "'"
        xsql += ",'" & M_User_Name.Replace("'", "''") & "'"
        xsql += "," & 0
        xsql += ",'" & "Y" & "'"
        ' Posted_Date is the date at run time, not the document date.
        xsql += ",'" & Format(Now.Date, "dd-MMM-yyyy") & "'"
        xsql += ",'" & x_Ttype_cd.Replace("'", "''") & "'"
        xsql += ",'" & x_Branch_code.Replace("'", "''") & "'"
        xsql += ")"

        ' This uses ExecuteSQL_Current_Session rather than the _NEW helper used for ledger lines,
        ' and the helper writes its error directly into the caller's X_Result_String.
        ExecuteSQL_Current_Session(xsql, X_Result_String)


        ' Failure is read from whatever text the helper leaves in X_Result_String.
        If X_Result_String.Trim <> "" Then
            Return False
        End If

        Return True
    End Function

#End Region

#Region "Entry For Detail record in the table PaymentReceiptFtr "

    ''' <summary>
    ''' Writes one PAYMENTRECEIPTFTR line for payment row t of the first table under the receipt
    ''' number. The account code is stored as the mode of payment, BC_AmountPaid as the amount and t
    ''' + 1 as the record number. A payment dated after today is flagged post-dated and uncleared,
    ''' and the cheque number, remark and bill number are stored as a single space. Lines of one
    ''' receipt get distinct record numbers only if each call passes a different t.
    ''' </summary>
    Private Function Receipt_entry_AT_PAYMENTRECEIPTFTR(ByVal X_Ixbevo_Receipt_No As String, _
                                                        ByVal t As Int16, _
                                                        ByVal x_Ttype_cd As String, _
                                                        ByVal x_Branch_code As String, _
                                                        ByVal X_Acc_Code As String, _
                                                        ByVal x_ds As DataSet, _
                                                        ByRef X_Result_String As String) As Boolean
        Dim xsql As String = ""

        xsql = "insert into PAYMENTRECEIPTFTR("
        xsql += " REF_NO"
        xsql += ",MODE_OF_PAYMENT"
        xsql += ",CHEQUE_NO"
        xsql += ",CHEQUE_DATE"
        xsql += ",PAYMENT_AMOUNT"
        xsql += ",Remark"
        xsql += ",CONCERN_BILL_NO"
        xsql += ",Record_No"
        xsql += ",PDC"
        xsql += ",PDC_CLEAR"
        xsql += ",Discount_Amt"
        xsql += ",Debit_Credit"
        xsql += ",TTY_CODE"
        xsql += ") values("
        xsql += "'" & X_Ixbevo_Receipt_No.Replace("'", "''") & "'"
        ' MODE_OF_PAYMENT receives the account code passed in, not a payment-mode name.
        xsql += ",'" & X_Acc_Code.Replace("'", "''") & "'"
        xsql += ",'" & " " & "'"
        ' Unlike the other dates, this one is joined as a Date value, so VB's default conversion
        ' for the current culture decides its text rather than dd-MMM-yyyy.
        xsql += ",'" & CDate(x_ds.Tables(0).Rows(t)("Payment_Date")).Date & "'"
        xsql += "," & Val(x_ds.Tables(0).Rows(t)("BC_AmountPaid").ToString.Trim)
        xsql += ",'" & " " & "'"
        xsql += ",'" & " " & "'"
        ' + binds tighter than &, so this appends t + 1: row index 0 becomes Record_No 1 and index
        ' 2 becomes 3.
        xsql += "," & t + 1
        ' The comparison ignores time of day. A Payment_Date of tomorrow gives PDC 'P' and
        ' PDC_CLEAR 'N', while today or earlier gives a single space in both.
        If CDate(x_ds.Tables(0).Rows(t)("Payment_Date")).Date > Now.Date Then
            xsql += ",'" & "P" & "'"
            xsql += ",'" & "N" & "'"
        Else
            xsql += ",'" & " " & "'"
            xsql += ",'" & " " & "'"
        End If
        ' Discount_Amt is always 0 and Debit_Credit always D on these lines.
        xsql += "," & 0
        xsql += ",'" & "D" & "'"
        xsql += ",'" & x_Ttype_cd.Replace("'", "''") & "'"
        xsql += ")"

        ' The error comes back through the caller's X_Result_String, as in the head method.
        ExecuteSQL_Current_Session(xsql, X_Result_String)

        If X_Result_String.Trim <> "" Then
            Return False
        End If


        Return True
    End Function

#End Region
End Class
