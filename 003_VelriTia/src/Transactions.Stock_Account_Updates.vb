' Keeps stock, quotation, ledger and allocation totals in step with a posted document by reading
' its detail rows and issuing one incremental UPDATE per row. Each routine selects rows from
' giisftr, Account_Transactions or ReceiptAllocation by reference number and TTYPE_CD, plus type
' where given. It then adds or subtracts each row's quantity or amount on the target table, so for
' unchanged rows an add call followed by a remove call cancels out. Reads go through
' GetDataSet_FROM_CURRENT_SESSION_NEW and writes through ExecuteSQL_Current_Session_NEW, and a
' non-empty message from either is passed back through the ByRef result string with a False
' return. Text values are spliced into SQL through SQL_Quote, while numeric column values are
' appended as their string form.
Partial Public Class Transactions

#Region "Procedures"

    ''' <summary>
    ''' Applies each inventory detail row of a giisftr document to closing stock, both per location
    ''' in TBL_STKITEMS and overall in itmmast, then optionally refuses negative stock.
    ''' X_Mode_Action must be ADD_STOCK or REMOVE_STOCK. Returns True when nothing fails, including
    ''' when the document has no rows or only non-inventory rows.
    ''' </summary>
    Private Function Update_TBL_STKITEMS_From_Giisftr_Table(ByVal X_Ref_No As String, _
                                                            ByVal X_Type As String, _
                                                            ByVal X_Mode_Action As String, _
                                                            ByVal X_Ttype_Cd As String, _
                                                            ByVal X_ST_I_O As String, _
                                                            ByVal M_Negative_Stock_Allow As Boolean, _
                                                            ByVal M_Stock_Check_Club_All_Location As Boolean, _
                                                            ByRef X_Result_Message As String) As Boolean

        Dim I As Short
        Dim SQLStr As String = ""
        Dim M_Error_Message As String = ""
        Dim REC_DATASET As New DataSet
        Dim REC_DATASET_TEMP As New DataSet
        Dim REC_DATASET_TEMP1 As New DataSet
        Try
            M_Error_Message = ""

            If Trim(X_ST_I_O) = "" Then
                SQLStr = "select item_cd,qty"
                SQLStr = SQLStr & ",Loc_Code"
                SQLStr = SQLStr & ",OPTICAL_REGULAR"
                SQLStr = SQLStr & ",(select inv_noninv from itmmast where item_cd = a.item_cd) as inv_noninv"
                SQLStr = SQLStr & ",ftr_ref_date "
                SQLStr = SQLStr & " from giisftr a where ref_no = '" & SQL_Quote(X_Ref_No.Trim) & "' "
                SQLStr = SQLStr & " and type ='" & SQL_Quote(X_Type.Trim) & "' and TTYPE_CD ='" & SQL_Quote(X_Ttype_Cd.Trim) & "'"
            Else
                SQLStr = "select item_cd"
                SQLStr = SQLStr & ",qty"
                SQLStr = SQLStr & ",Loc_Code"
                SQLStr = SQLStr & ",'I' as inv_noninv"
                SQLStr = SQLStr & ",ftr_ref_date "
                SQLStr = SQLStr & " from giisftr where ref_no = '" & SQL_Quote(Trim(X_Ref_No)) & "' "
                SQLStr = SQLStr & " and type ='" & SQL_Quote(X_Type.Trim) & "' and TTYPE_CD ='" & SQL_Quote(X_Ttype_Cd.Trim) & "' AND ST_I_O ='" & SQL_Quote(X_ST_I_O.Trim) & "'"
            End If
            REC_DATASET = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, X_Result_Message)
            If X_Result_Message.Trim <> "" Then
                ' Err.Raise inside the Try is caught below, which copies the raised description
                ' back into X_Result_Message and returns False.
                Err.Raise(999, 999, X_Result_Message)
            End If

            If REC_DATASET.Tables(0).Rows.Count > 0 Then
                For I = 0 To REC_DATASET.Tables(0).Rows.Count - 1
                    ' Rows whose item is not 'I' are skipped entirely, with no stock change and no
                    ' negative check.
                    If REC_DATASET.Tables(0).Rows(I).Item("Inv_NonInv").ToString.Trim = "I" Then
                        If X_Mode_Action = "ADD_STOCK" Then
                            ' Example: Qty 3 with ADD_STOCK turns a location cl_stk of 10 into 13,
                            ' and the same 3 is added to the item's overall cl_stk in itmmast.
                            SQLStr = "update TBL_STKITEMS set cl_stk = cl_stk + " & REC_DATASET.Tables(0).Rows(I).Item("Qty").ToString
                            SQLStr = SQLStr & " where item_cd = '" & SQL_Quote(REC_DATASET.Tables(0).Rows(I).Item("Item_cd").ToString.Trim) & "' and LOC_CODE ='" & SQL_Quote(REC_DATASET.Tables(0).Rows(I).Item("Loc_Code").ToString.Trim) & "'"
                            ExecuteSQL_Current_Session_NEW(SQLStr, X_Result_Message)
                            ' Update failures return directly without going through the Catch, so
                            ' the message already set by ExecuteSQL_Current_Session_NEW stays in
                            ' X_Result_Message. Updates already run for earlier rows are not
                            ' undone by this method.
                            If X_Result_Message <> "" Then
                                Return False
                            End If

                            SQLStr = "update itmmast set cl_stk = cl_stk + " & REC_DATASET.Tables(0).Rows(I).Item("Qty").ToString
                            SQLStr = SQLStr & " where item_cd = '" & SQL_Quote(REC_DATASET.Tables(0).Rows(I).Item("Item_cd").ToString.Trim) & "' "
                            ExecuteSQL_Current_Session_NEW(SQLStr, X_Result_Message)
                            If X_Result_Message <> "" Then
                                Return False
                            End If

                        ElseIf X_Mode_Action = "REMOVE_STOCK" Then
                            SQLStr = "update TBL_STKITEMS set cl_stk = cl_stk - " & REC_DATASET.Tables(0).Rows(I).Item("Qty").ToString
                            SQLStr = SQLStr & " where item_cd = '" & SQL_Quote(REC_DATASET.Tables(0).Rows(I).Item("Item_cd").ToString.Trim) & "'and LOC_CODE ='" & SQL_Quote(REC_DATASET.Tables(0).Rows(I).Item("Loc_Code").ToString.Trim) & "'"
                            ExecuteSQL_Current_Session_NEW(SQLStr, X_Result_Message)
                            If X_Result_Message <> "" Then
                                Return False
                            End If
                            SQLStr = "update itmmast set cl_stk = cl_stk - " & REC_DATASET.Tables(0).Rows(I).Item("Qty").ToString
                            SQLStr = SQLStr & " where item_cd = '" & SQL_Quote(REC_DATASET.Tables(0).Rows(I).Item("Item_cd").ToString.Trim) & "' "
                            ExecuteSQL_Current_Session_NEW(SQLStr, X_Result_Message)
                            If X_Result_Message <> "" Then
                                Return False
                            End If

                        Else

                            ' Raised per inventory row, so with no inventory rows an unknown mode
                            ' passes without error.
                            Err.Raise(999, 999, "SUPPLING MODE OF ACTION ERROR..............!")
                        End If
                        ' The check runs after the row's update, against the stored result, and
                        ' only for document types S, DO and PR; other types may leave stock
                        ' negative.
                        If M_Negative_Stock_Allow = False Then
                            If M_Stock_Check_Club_All_Location = True Then
                                If X_Type = "S" Or X_Type = "DO" Or X_Type = "PR" Then
                                    ' Clubbed check sums cl_stk over all locations: 5 at one
                                    ' location and -3 at another gives 2, which passes even though
                                    ' one location is negative.
                                    SQLStr = "select sum(cl_stk) as [tot_stock] from tbl_stkitems "
                                    SQLStr = SQLStr & " where item_cd = '" & SQL_Quote(REC_DATASET.Tables(0).Rows(I).Item("Item_cd").ToString.Trim) & "'"
                                    REC_DATASET_TEMP = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, X_Result_Message)
                                    If X_Result_Message.Trim <> "" Then
                                        Err.Raise(999, 999, X_Result_Message)
                                    End If
                                    ' Val of an empty value gives 0, so a NULL sum counts as not
                                    ' negative.
                                    If Val(REC_DATASET_TEMP.Tables(0).Rows(0).Item("tot_stock").ToString) < 0 Then
                                        M_Error_Message = "Item : " & REC_DATASET.Tables(0).Rows(I).Item("Item_cd").ToString.Trim & " new stock become : " & REC_DATASET_TEMP.Tables(0).Rows(0).Item("tot_stock").ToString
                                        Err.Raise(999, 999, M_Error_Message)
                                    End If

                                End If
                            Else
                                If X_Type = "S" Or X_Type = "DO" Or X_Type = "PR" Then
                                    ' Per-location check reads only the row's own location. If no
                                    ' TBL_STKITEMS row exists there, Rows(0) throws, and the Catch
                                    ' reports that exception's message instead.
                                    SQLStr = "select cl_stk as [tot_stock] from tbl_stkitems "
                                    SQLStr = SQLStr & " where item_cd = '" & SQL_Quote(REC_DATASET.Tables(0).Rows(I).Item("Item_cd").ToString.Trim) & "'"
                                    SQLStr = SQLStr & " and loc_code='" & SQL_Quote(REC_DATASET.Tables(0).Rows(I).Item("Loc_Code").ToString.Trim) & "'"
                                    REC_DATASET_TEMP = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, X_Result_Message)
                                    If X_Result_Message.Trim <> "" Then
                                        Err.Raise(999, 999, X_Result_Message)
                                    End If
                                    If Val(REC_DATASET_TEMP.Tables(0).Rows(0).Item("tot_stock").ToString) < 0 Then
                                        ' The location code is turned into its short name by
                                        ' M_Proc_LOC_CODE_TO_LOC_SNAME_CURRENT_SESSION, only for
                                        ' the message.
                                        M_Error_Message = "Item : " & REC_DATASET.Tables(0).Rows(I).Item("Item_cd").ToString.Trim & " New stock become : " & REC_DATASET_TEMP.Tables(0).Rows(0).Item("tot_stock").ToString & "  at location : " & M_Proc_LOC_CODE_TO_LOC_SNAME_CURRENT_SESSION(REC_DATASET.Tables(0).Rows(I).Item("Loc_Code").ToString.Trim)
                                        Err.Raise(999, 999, M_Error_Message)
                                    End If

                                End If


                            End If

                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ' Every raised error, including the negative-stock message, leaves here as ex.Message
            ' with a False return.
            X_Result_Message = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Moves quotation delivery counts. For each giisftr row of the document that carries a
    ''' QUOTATION_REF_NO, it adds or subtracts its ENTERED_QTY (not qty) on the matching QtnDetail
    ''' line, found by item, quotation reference and Record_No equal to the row's Ret_Record_No.
    ''' Rows without a quotation reference are ignored, but an unknown mode raises on the first row
    ''' whatever it holds.
    ''' </summary>
    Private Function Multi_Update_TBL_QtyDetail_From_GIISFTR_Table(ByVal X_Ref_No As String, _
                                                                   ByVal X_Type As String, _
                                                                   ByVal X_Mode_Action As String, _
                                                                   ByVal X_Ttype_Cd As String, _
                                                                   ByRef X_Result_String As String) As Boolean

        Dim I As Short
        Dim SQLStr As String
        Dim REC As New DataSet
        Try
            SQLStr = "select item_cd,ENTERED_QTY,qty,QUOTATION_REF_NO,Ret_Record_No "
            SQLStr = SQLStr & " from giisftr"
            SQLStr = SQLStr & " where ref_no = '" & SQL_Quote(Trim(X_Ref_No)) & "' "
            SQLStr = SQLStr & " and type ='" & SQL_Quote(Trim(X_Type)) & "' "
            ' Unlike ref_no and type, TTYPE_CD is quoted but not trimmed, so any trailing spaces
            ' must match the stored value.
            SQLStr = SQLStr & " and TTYPE_CD ='" & SQL_Quote(X_Ttype_Cd) & "'"
            REC = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, X_Result_String)
            If X_Result_String.Trim <> "" Then
                Err.Raise(999, 999, X_Result_String)
            End If
            If REC.Tables(0).Rows.Count > 0 Then
                For I = 0 To REC.Tables(0).Rows.Count - 1
                    If X_Mode_Action = "ADD_STOCK" Then
                        If REC.Tables(0).Rows(I).Item("QUOTATION_REF_NO").ToString.Trim <> "" Then
                            ' Example: entered_qty 4 raises SENT_QTY from 6 to 10, and the
                            ' matching REMOVE_STOCK call lowers it back to 6.
                            SQLStr = "update QtnDetail set SENT_QTY = SENT_QTY + " & REC.Tables(0).Rows(I).Item("entered_qty").ToString
                            SQLStr = SQLStr & " where item_cd = '" & SQL_Quote(REC.Tables(0).Rows(I).Item("Item_cd").ToString.Trim) & "' "
                            SQLStr = SQLStr & " and REF_NO ='" & SQL_Quote(REC.Tables(0).Rows(I).Item("QUOTATION_REF_NO").ToString.Trim) & "' "
                            ' Ret_Record_No is appended unquoted, so it must hold a numeric value.
                            SQLStr = SQLStr & " and Record_No = " & REC.Tables(0).Rows(I).Item("ret_record_no").ToString
                            ExecuteSQL_Current_Session_NEW(SQLStr, X_Result_String)
                            If X_Result_String.Trim <> "" Then
                                Err.Raise(999, 999, X_Result_String)
                            End If
                        End If

                    ElseIf X_Mode_Action = "REMOVE_STOCK" Then
                        If REC.Tables(0).Rows(I).Item("QUOTATION_REF_NO").ToString.Trim <> "" Then
                            SQLStr = "update QtnDetail set SENT_QTY = SENT_QTY - " & REC.Tables(0).Rows(I).Item("entered_qty").ToString
                            SQLStr = SQLStr & " where item_cd = '" & SQL_Quote(REC.Tables(0).Rows(I).Item("Item_cd").ToString.Trim) & "' "
                            SQLStr = SQLStr & " and REF_NO ='" & SQL_Quote(REC.Tables(0).Rows(I).Item("QUOTATION_REF_NO").ToString.Trim) & "'"
                            SQLStr = SQLStr & " and Record_No = " & REC.Tables(0).Rows(I).Item("ret_record_no").ToString
                            ExecuteSQL_Current_Session_NEW(SQLStr, X_Result_String)
                            If X_Result_String.Trim <> "" Then
                                Err.Raise(999, 999, X_Result_String)
                            End If
                        End If

                    Else
                        Err.Raise(999, 999, "SUPPLING MODE OF ACTION ERROR..............!")
                    End If
                Next
            End If
        Catch ex As Exception
            ' The routine name is prefixed once here, so query errors raised above reach the
            ' caller wrapped with it.
            X_Result_String = "Module : Multi_Update_TBL_QtyDetail_From_GIISFTR_Table    Error:" & ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Posts or reverses a voucher's Account_Transactions lines on Acccodemast. The mode is
    ''' compared trimmed and upper-cased, so 'addition' works; any value other than ADDITION or
    ''' DELETION raises on the first row.
    ''' </summary>
    Private Function Multi_Update_Acccodemast_From_Account_Trans(ByVal XX_Doc_no As String, _
                                                                 ByVal XX_Type_Trans As String, _
                                                                 ByVal XX_Action_Mode As String, _
                                                                 ByVal X_Ttype_Cd As String, _
                                                                 ByRef X_Result_String As String) As Boolean

        Dim I As Short
        Dim SQLStr As String
        Dim REC As New DataSet
        Try
            SQLStr = "select ref_no,amount,debit_credit,acc_code from Account_Transactions where"
            SQLStr = SQLStr & " ref_no = '" & SQL_Quote(Trim(XX_Doc_no)) & "' "
            SQLStr = SQLStr & " and type ='" & SQL_Quote(Trim(XX_Type_Trans)) & "' and TTYPE_CD='" & SQL_Quote(Trim(X_Ttype_Cd)) & "'"

            REC = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, X_Result_String)
            If X_Result_String.Trim <> "" Then
                Err.Raise(999, 999, X_Result_String)
            End If
            If REC.Tables(0).Rows.Count > 0 Then
                For I = 0 To REC.Tables(0).Rows.Count - 1
                    If UCase(Trim(XX_Action_Mode)) = "ADDITION" Then
                        ' Any DEBIT_CREDIT value other than D is handled as a credit.
                        If REC.Tables(0).Rows(I).Item("DEBIT_CREDIT").ToString.Trim = "D" Then
                            ' Example for ADDITION: a debit of 100 adds 100 to DEBIT_MM_VAL and
                            ' raises CL_BAL_VAL from 500 to 600. A credit of 100 adds to
                            ' CREDIT_MM_VAL and lowers CL_BAL_VAL to 400.
                            SQLStr = "update Acccodemast set DEBIT_MM_VAL = DEBIT_MM_VAL + " & REC.Tables(0).Rows(I).Item("Amount").ToString & ","
                            SQLStr = SQLStr & " CL_BAL_VAL = CL_BAL_VAL + " & REC.Tables(0).Rows(I).Item("Amount").ToString & " WHERE ACC_CODE = '" & SQL_Quote(REC.Tables(0).Rows(I).Item("ACC_CODE").ToString.Trim) & "'"
                        Else
                            SQLStr = "update Acccodemast set  CREDIT_MM_VAL =  CREDIT_MM_VAL + " & REC.Tables(0).Rows(I).Item("Amount").ToString & ","
                            SQLStr = SQLStr & " CL_BAL_VAL = CL_BAL_VAL - " & REC.Tables(0).Rows(I).Item("Amount").ToString & " WHERE ACC_CODE = '" & SQL_Quote(REC.Tables(0).Rows(I).Item("ACC_CODE").ToString.Trim) & "'"
                        End If
                    ElseIf UCase(Trim(XX_Action_Mode)) = "DELETION" Then
                        ' DELETION applies the same amounts with opposite signs, undoing an
                        ' earlier ADDITION of the same rows.
                        If REC.Tables(0).Rows(I).Item("DEBIT_CREDIT").ToString.Trim = "D" Then
                            SQLStr = "update Acccodemast set DEBIT_MM_VAL = DEBIT_MM_VAL - " & REC.Tables(0).Rows(I).Item("Amount").ToString & ","
                            SQLStr = SQLStr & " CL_BAL_VAL = CL_BAL_VAL - " & REC.Tables(0).Rows(I).Item("Amount").ToString & " WHERE ACC_CODE = '" & SQL_Quote(REC.Tables(0).Rows(I).Item("ACC_CODE").ToString.Trim) & "'"
                        Else
                            SQLStr = "update Acccodemast set  CREDIT_MM_VAL =  CREDIT_MM_VAL - " & REC.Tables(0).Rows(I).Item("Amount").ToString & ","
                            SQLStr = SQLStr & " CL_BAL_VAL = CL_BAL_VAL + " & REC.Tables(0).Rows(I).Item("Amount").ToString & " WHERE ACC_CODE = '" & SQL_Quote(REC.Tables(0).Rows(I).Item("ACC_CODE").ToString.Trim) & "'"
                        End If
                    Else
                        Err.Raise(999, 999, "Pl contact to System developer for this message...!")
                    End If
                    ' One UPDATE runs per transaction line, so an account appearing on several
                    ' lines is adjusted once per line.
                    ExecuteSQL_Current_Session_NEW(SQLStr, X_Result_String)
                    If X_Result_String.Trim <> "" Then
                        Err.Raise(999, 999, X_Result_String)
                    End If
                Next
            End If
        Catch ex As Exception
            X_Result_String = "Module : Multi_Update_Acccodemast_From_Account_Trans     Error : " & ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Verifies that a voucher balances: total debits must equal total credits in
    ''' Account_Transactions for the reference and TTYPE_CD. If any ReceiptAllocation row exists for
    ''' the reference, its debit and credit totals must match too. Returns False with a mismatch or
    ''' query message in X_Result_String; there is no Try, so other exceptions reach the caller.
    ''' </summary>
    Public Function Multi_CheckDebitCreditAgRefNo(ByVal P_Refno As String, ByVal X_Ttype_Cd As String, ByRef X_Result_String As String) As Boolean
        Dim DBCross As Double
        Dim CRCross As Double
        Dim SAIKEY As String = ""
        Dim REC_DATASET As New DataSet

        SAIKEY = "SELECT SUM(AMOUNT) FROM "
        SAIKEY = SAIKEY & " ACCOUNT_TRANSACTIONS WHERE REF_NO = '" & SQL_Quote(Trim(P_Refno)) & "'"
        SAIKEY = SAIKEY & " AND DEBIT_CREDIT = 'D' "
        SAIKEY = SAIKEY & " AND TTYPE_CD = '" & SQL_Quote(X_Ttype_Cd) & "'"
        REC_DATASET = GetDataSet_FROM_CURRENT_SESSION_NEW(SAIKEY, X_Result_String)
        If X_Result_String.Trim <> "" Then
            Return False
        End If
        If REC_DATASET.Tables(0).Rows.Count > 0 Then
            ' SUM over no rows returns one row holding NULL, whose string is empty; Val turns that
            ' into 0, so a reference with no lines on either side balances.
            DBCross = Val(REC_DATASET.Tables(0).Rows(0).Item(0).ToString)
        Else
            DBCross = 0
        End If
        REC_DATASET.Dispose()

        SAIKEY = "SELECT SUM(AMOUNT) FROM "
        SAIKEY = SAIKEY & " ACCOUNT_TRANSACTIONS WHERE REF_NO = '" & SQL_Quote(Trim(P_Refno)) & "'"
        SAIKEY = SAIKEY & " AND TTYPE_CD = '" & SQL_Quote(X_Ttype_Cd) & "'"
        SAIKEY = SAIKEY & " AND DEBIT_CREDIT = 'C' "
        REC_DATASET = GetDataSet_FROM_CURRENT_SESSION_NEW(SAIKEY, X_Result_String)
        If X_Result_String.Trim <> "" Then
            Return False
        End If
        If REC_DATASET.Tables(0).Rows.Count > 0 Then
            CRCross = Val(REC_DATASET.Tables(0).Rows(0).Item(0).ToString)
        Else
            CRCross = 0
        End If
        REC_DATASET.Dispose()

        ' Totals are compared as exact Doubles with no tolerance, so a difference of any size
        ' fails.
        If Val(CRCross) <> Val(DBCross) Then
            X_Result_String = "Total Debit : " & DBCross & vbCrLf & "Total Credit : " & CRCross & " Not Match"
            Return False
        End If

        ' The allocation check is skipped unless at least one ReceiptAllocation row has this
        ' reference. These queries filter on ref_no only, not TTYPE_CD.
        SAIKEY = "SELECT TOP 1 REF_NO FROM ReceiptAllocation "
        SAIKEY = SAIKEY & " where ref_no ='" & SQL_Quote(Trim(P_Refno)) & "'"
        REC_DATASET = GetDataSet_FROM_CURRENT_SESSION_NEW(SAIKEY, X_Result_String)
        If X_Result_String.Trim <> "" Then
            Return False
        End If
        If REC_DATASET.Tables(0).Rows.Count > 0 Then
            SAIKEY = "select sum(amount) from ReceiptAllocation "
            SAIKEY = SAIKEY & " where ref_no ='" & SQL_Quote(Trim(P_Refno)) & "'"
            SAIKEY = SAIKEY & " and debit_credit ='D'"
            REC_DATASET = GetDataSet_FROM_CURRENT_SESSION_NEW(SAIKEY, X_Result_String)
            If X_Result_String.Trim <> "" Then
                Return False
            End If
            If REC_DATASET.Tables(0).Rows.Count > 0 Then
                DBCross = Val(REC_DATASET.Tables(0).Rows(0).Item(0).ToString)
            Else
                DBCross = 0
            End If
            REC_DATASET.Dispose()

            SAIKEY = "select sum(amount) from ReceiptAllocation "
            SAIKEY = SAIKEY & " where ref_no ='" & SQL_Quote(Trim(P_Refno)) & "'"
            SAIKEY = SAIKEY & " and debit_credit ='C'"
            REC_DATASET = GetDataSet_FROM_CURRENT_SESSION_NEW(SAIKEY, X_Result_String)
            If X_Result_String.Trim <> "" Then
                Return False
            End If
            If REC_DATASET.Tables(0).Rows.Count > 0 Then
                CRCross = Val(REC_DATASET.Tables(0).Rows(0).Item(0).ToString)
            Else
                CRCross = 0
            End If
            REC_DATASET.Dispose()
            If Val(DBCross) <> Val(CRCross) Then
                X_Result_String = "Total Allocate Debit : " & DBCross & vbCrLf & "Total Allocated Credit : " & CRCross & " Not Match"
                Return False
            End If
        End If


        Return True
    End Function

    ''' <summary>
    ''' Looks up a party in ptmast in either direction: given only a code it returns the name, and
    ''' given only a name it returns the code. A blank code with an empty name returns
    ''' GalriNexVariables.M_Error_Number(1), so Create_Error_Number must have run first. A query
    ''' failure returns the error text in place of a value, and a lookup that finds no row throws
    ''' from Rows(0), since there is no Try.
    ''' </summary>
    Private Function M_Proc_Get_Party_Cd_OR_Party_NM_from_ptmast(ByVal X_Party_Nm As String, ByVal X_Party_Cd As String) As String
        Dim REC_COUNT As String = ""
        Dim M_Error_Message As String = ""
        If X_Party_Cd.Trim = "" And X_Party_Nm = "" Then
            Return GalriNexVariables.M_Error_Number(1)
        End If
        Dim REC_DATASET As New DataSet
        If X_Party_Nm.Trim = "" Then
            REC_COUNT = "select party_nm from ptmast where party_cd='" & SQL_Quote(X_Party_Cd.Trim) & "'"
        End If
        If X_Party_Cd.Trim = "" Then
            REC_COUNT = "select party_cd from ptmast where party_nm='" & SQL_Quote(X_Party_Nm.Trim) & "'"
        End If
        REC_DATASET = GetDataSet_FROM_CURRENT_SESSION_NEW(REC_COUNT, M_Error_Message)
        If M_Error_Message.Trim <> "" Then
            Return M_Error_Message
        End If
        ' Only the first returned row is used, so when several parties share a name the first one
        ' wins.
        Return REC_DATASET.Tables(0).Rows(0).Item(0).ToString.Trim

    End Function

    ''' <summary>
    ''' Fills the shared message table. ReDim(2) creates slots 0 to 2 and discards earlier contents;
    ''' only slots 1 and 2 are set, leaving slot 0 as Nothing.
    ''' </summary>
    Private Sub Create_Error_Number()
        ReDim GalriNexVariables.M_Error_Number(2)
        GalriNexVariables.M_Error_Number(1) = "Not Supplied Parameter"
        GalriNexVariables.M_Error_Number(2) = "Not Available"
    End Sub
    ''' <summary>
    ''' Applies or removes a receipt's allocations against the bills it settles. For each
    ''' ReceiptAllocation row of the reference and TTYPE_CD, bill types S, OS, OP, P, SD and PG also
    ''' move the bill header's CLEARED_AMOUNT, and every row moves Allocated_AMOUNT on the bill's
    ''' Account_Transactions line. X_Mode 'ADD' (any case, trimmed) adds; every other value
    ''' subtracts.
    ''' </summary>
    Private Function Update_Table_From_Receipt_Allocation(ByVal X_Ref_No As String, ByVal X_Mode As String, _
                                                                ByVal X_Ttype_Cd As String, _
                                                                ByRef X_Result_String As String) As Boolean

        Dim SQLStr As String
        Dim REC As New DataSet
        SQLStr = "select * from ReceiptAllocation where Ref_no ='" & SQL_Quote(Trim(X_Ref_No)) & "' AND TTYPE_CD = '" & SQL_Quote(Trim(X_Ttype_Cd)) & "' "
        REC = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLStr, X_Result_String)
        If X_Result_String.Trim <> "" Then
            Return False
        Else
            If REC.Tables(0).Rows.Count > 0 Then
                Dim I As Short
                For I = 0 To REC.Tables(0).Rows.Count - 1
                    ' Tty_Code is matched trimmed and upper-cased against the bill types whose
                    ' GIISHEAD row carries a cleared amount; rows of other types only touch
                    ' Account_Transactions below.
                    If REC.Tables(0).Rows(I).Item("Tty_Code").ToString.Trim.ToUpper = "S" Or REC.Tables(0).Rows(I).Item("Tty_Code").ToString.Trim.ToUpper = "OS" Or REC.Tables(0).Rows(I).Item("Tty_Code").ToString.Trim.ToUpper = "OP" Or REC.Tables(0).Rows(I).Item("Tty_Code").ToString.Trim.ToUpper = "P" Or REC.Tables(0).Rows(I).Item("Tty_Code").ToString.Trim.ToUpper = "SD" Or REC.Tables(0).Rows(I).Item("Tty_Code").ToString.Trim.ToUpper = "PG" Then
                        If UCase(Trim(X_Mode)) = "ADD" Then
                            ' Example: an allocation of 250 with ADD raises the bill's
                            ' CLEARED_AMOUNT from 1000 to 1250; any other mode lowers it to 750.
                            SQLStr = "UPDATE GIISHEAD SET CLEARED_AMOUNT = CLEARED_AMOUNT + " & REC.Tables(0).Rows(I).Item("Amount").ToString
                        Else
                            SQLStr = "UPDATE GIISHEAD SET CLEARED_AMOUNT = CLEARED_AMOUNT - " & REC.Tables(0).Rows(I).Item("Amount").ToString
                        End If
                        ' The bill header is found by the allocation's Bill_Ref_no, PARTY_CD and
                        ' Bill_TTYPE_CD, not by the receipt's own reference.
                        SQLStr = SQLStr & " WHERE REF_NO ='" & SQL_Quote(REC.Tables(0).Rows(I).Item("Bill_Ref_no").ToString.Trim) & "' AND PARTY_cD = '" & SQL_Quote(REC.Tables(0).Rows(I).Item("PARTY_CD").ToString.Trim) & "'"
                        SQLStr = SQLStr & " and TTYPE_CD = '" & SQL_Quote(REC.Tables(0).Rows(I).Item("Bill_TTYPE_CD").ToString.Trim) & "' "
                        ExecuteSQL_Current_Session_NEW(SQLStr, X_Result_String)
                        If X_Result_String.Trim <> "" Then
                            Return False
                        End If
                    End If
                    If UCase(Trim(X_Mode)) = "ADD" Then
                        SQLStr = "UPDATE Account_Transactions SET Allocated_AMOUNT = Allocated_AMOUNT + " & REC.Tables(0).Rows(I).Item("Amount").ToString
                    Else
                        SQLStr = "UPDATE Account_Transactions SET Allocated_AMOUNT = Allocated_AMOUNT - " & REC.Tables(0).Rows(I).Item("Amount").ToString
                    End If
                    ' The bill's ledger line is matched by comparing ACC_CODE with the
                    ' allocation's PARTY_CD and Serial_No with its Serial_No.
                    SQLStr = SQLStr & " WHERE REF_NO ='" & SQL_Quote(REC.Tables(0).Rows(I).Item("Bill_Ref_no").ToString.Trim) & "' AND ACC_CODE = '" & SQL_Quote(REC.Tables(0).Rows(I).Item("PARTY_CD").ToString.Trim) & "' and Serial_No = " & REC.Tables(0).Rows(I).Item("Serial_No").ToString
                    ' A failure returns at once, and allocations already applied for earlier rows
                    ' stay applied.
                    ExecuteSQL_Current_Session_NEW(SQLStr, X_Result_String)
                    If X_Result_String.Trim <> "" Then
                        Return False
                    End If
                Next
            End If
            REC.Dispose()

        End If
        Return True
    End Function
    ''' <summary>
    ''' Sets Record_Serial_No on every Account_Transactions line of the reference and TTYPE_CD. A
    ''' positive X_Serial_no is stamped on all lines alike; zero or negative makes each line copy
    ''' its own Serial_no instead. X_Error comes before X_Serial_no in the parameter list.
    ''' </summary>
    Private Function Update_Account_Transactions_Serial_No(ByVal X_Ref_No As String, ByVal X_Ttype_Cd As String, ByRef X_Error As String, ByVal X_Serial_no As Long) As Boolean
        Dim Sqlstr As String
        If X_Serial_no > 0 Then
            Sqlstr = "update Account_Transactions "
            Sqlstr = Sqlstr & " set  Record_Serial_No = " & X_Serial_no
            Sqlstr = Sqlstr & " where TTYPE_CD ='" & SQL_Quote(Trim(X_Ttype_Cd)) & "' "
            Sqlstr = Sqlstr & " and   ref_no ='" & SQL_Quote(Trim(X_Ref_No)) & "' "
            ExecuteSQL_Current_Session_NEW(Sqlstr, X_Error)
            If X_Error.Trim <> "" Then
                X_Error = "Module : Update_Account_Transactions_Serial_No " & X_Error
                Return False
            End If
        Else

            Sqlstr = "update Account_Transactions "
            Sqlstr = Sqlstr & " set  Record_Serial_No = Serial_no"
            Sqlstr = Sqlstr & " where TTYPE_CD ='" & SQL_Quote(Trim(X_Ttype_Cd)) & "' "
            Sqlstr = Sqlstr & " and   ref_no ='" & SQL_Quote(Trim(X_Ref_No)) & "' "
            ExecuteSQL_Current_Session_NEW(Sqlstr, X_Error)
            If X_Error.Trim <> "" Then
                X_Error = "Module : Update_Account_Transactions_Serial_No " & X_Error
                Return False
            End If

        End If

        Return True
    End Function

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' SQL literal; for example, A'B
    ''' becomes A''B. It does not trim, which callers do themselves where needed.
    ''' </summary>
    Private Function SQL_Quote(ByVal X_Value As String) As String
        Return Replace(X_Value, "'", "''")
    End Function

#End Region

End Class
