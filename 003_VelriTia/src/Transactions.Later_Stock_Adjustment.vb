' Detects whether adding, changing or deleting a sale or sale-return voucher would conflict with a
' stock adjustment recorded on or after the voucher's date for the same item and location.
' To_Check_Later_Stk_Adjustment_Found_Y_N reads the voucher's lines from GIISFTR and searches
' Stock_Adjustment for later adjustments. For modifications, it also recomputes book stock through
' Multi_CalculateStock and compares that with the adjustment's declared physical quantity.
' Multi_CalculateStock nets opening stock, debit lines and credit lines, so it depends on each
' line's Debit_Credit flag. PUT_DEBIT_CREDIT_IN_GIISFTR_backup_31_July_31 sets that flag from the
' header's TYPE. Queries are built as text with SqlText applied to values, and
' M_MS_Access_Database chooses between #date# literals and quoted date strings.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Math
Partial Public Class Transactions

    ''' <summary>
    ''' Marks the GIISFTR lines of one reference and transaction type as debit 'D' or credit 'C'
    ''' according to the TYPE on the matching GIISHEAD row; Multi_CalculateStock later sums on that
    ''' flag. Returns True on success. Any failure, including a missing header or an unlisted type,
    ''' ends in the Catch, which prefixes the message with the module name and returns False.
    ''' Updates run through mOleDBCommand, whose CommandText is replaced before each execution.
    ''' </summary>
    Private Function PUT_DEBIT_CREDIT_IN_GIISFTR_backup_31_July_31(ByVal X_Ref_No As String, ByVal X_Tty_Code As String, ByRef X_Error As String) As Boolean
        '-------------------
        X_Error = ""
        Dim mSql As String
        Dim mDS As New DataSet
        Dim M_Document_Type As String
        '-------------
        Try
            ' Both key values are trimmed and passed through SqlText before going into the
            ' literal; only the first returned row decides the type.
            mSql = "SELECT TYPE FROM GIISHEAD WHERE ref_no = '" & SqlText(Trim(X_Ref_No)) & "' and  TTYPE_CD='" & SqlText(Trim(X_Tty_Code)) & "'"
            mDS = GetDataSet_FROM_CURRENT_SESSION(mSql, X_Error)
            ' The raised description becomes ex.Message, so the caller receives the module prefix
            ' followed by this record-not-found text.
            If mDS.Tables(0).Rows.Count = 0 Then
                X_Error = "Record Not Found, Error Generated At PUT_DEBIT_CREDIT_IN_GIISFTR "
                Err.Raise(999, 999, X_Error)
            End If
            M_Document_Type = mDS.Tables(0).Rows(0).Item(0).ToString.Trim
            ' Types in the first list are flagged 'D' and so add to stock in Multi_CalculateStock;
            ' types in the second list are flagged 'C' and subtract from it.
            Select Case M_Document_Type
                Case "P", "SR", "GN", "SA", "RD", "WI"
                    mSql = "update giisftr set debit_credit = 'D' where ref_no = '" & SqlText(Trim(X_Ref_No)) & "' and TTYPE_CD='" & SqlText(Trim(X_Tty_Code)) & "'"
                    mOleDBCommand.CommandText = mSql : mOleDBCommand.ExecuteNonQuery()
                Case "S", "PR", "DO", "SO", "WO"
                    mSql = "update giisftr set debit_credit  = 'C' where ref_no = '" & SqlText(Trim(X_Ref_No)) & "' and TTYPE_CD='" & SqlText(Trim(X_Tty_Code)) & "'"
                    mOleDBCommand.CommandText = mSql : mOleDBCommand.ExecuteNonQuery()
                ' A transfer holds both directions under one reference: lines with ST_I_O 'I'
                ' become debits and lines with 'O' become credits, and lines with any other ST_I_O
                ' value keep their existing flag.
                Case "ST"
                    mSql = "update giisftr  set debit_credit = 'D' where ref_no = '" & SqlText(Trim(X_Ref_No)) & "' and TTYPE_CD='" & SqlText(Trim(X_Tty_Code)) & "' AND ST_I_O='I' "
                    mOleDBCommand.CommandText = mSql : mOleDBCommand.ExecuteNonQuery()
                    mSql = "update giisftr set debit_credit = 'C' where ref_no = '" & SqlText(Trim(X_Ref_No)) & "' and TTYPE_CD='" & SqlText(Trim(X_Tty_Code)) & "' AND ST_I_O='O' "
                    mOleDBCommand.CommandText = mSql : mOleDBCommand.ExecuteNonQuery()
                ' An unrecognised type goes to the Catch and returns False rather than leaving the
                ' lines unflagged.
                Case Else
                    Err.Raise(999, 999, "Error at PUT_DEBIT_CREDIT_IN_GIISFTR")
            End Select
        Catch ex As Exception
            X_Error = "Module : PUT_DEBIT_CREDIT_IN_GIISFTR" & vbCrLf &
                     ex.Message
            Return False

        End Try
        Return True
    End Function
    ''' <summary>
    ''' Returns True, with a readable explanation in X_Error_Msg, when a stock adjustment conflicts
    ''' with the requested action; otherwise it returns False. For "DELETE" and "ADD", it checks
    ''' only whether an adjustment exists for a voucher item from its line date on. For
    ''' "MODIFICATION", it also checks whether recomputed stock still equals the adjustment's
    ''' physical quantity. Only X_Tran_Type "Sale" and "Sale Return" are examined; other transaction
    ''' types or actions return False.
    ''' </summary>
    Public Function To_Check_Later_Stk_Adjustment_Found_Y_N(ByVal X_Action As String, ByVal X_Ref_Date_Mod_Del As String, ByVal X_Ref_No As String, _
                                                            ByVal X_Ttype_Cd As String, ByVal X_Tran_Type As String, ByRef X_Error_Msg As String) As Boolean
        '---------------------
        'CALLED FROM ADDITION, MODIFCATION AND DELETION OF SALE AND SALE RETURN VOUCHER
        '---------------------
        Dim M_2nd_Stock As Double
        Dim M_1st_Stock As Double = 0
        Dim M_Item_Cd As String
        Dim M_Loc_Code As String = ""
        Dim M_From_date As String
        Dim mNew_PAR_ItemCds_As_Quote As String = ""
        Dim M_Physical_Qty As Double
        Dim M_Document_Type As String = ""
        Dim M_To_Date As String = ""
        '-------------------------
        Dim mSql As String = ""
        Dim mDS As New DataSet
        Dim mDSStk_Adjust As New DataSet
        Dim mdsPhyQuantityAfterStkAdj As New DataSet
        Dim M_Error As String = ""
        Dim FX_No_Of_Items As Short = 0
        Dim FX_Array() As Object
        Dim test1() As String

        ''''''''''''
        mSql = "select Document_Type from RefNoRecord " _
                & " where  Type ='" & SqlText(Trim(X_Ttype_Cd)) & "'"
        ' Document_Type of the transaction type decides below whether an adjustment dated on the
        ' voucher's own date counts; it stays empty if RefNoRecord has no row.
        mDS = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, M_Error)
        If mDS.Tables(0).Rows.Count > 0 Then
            M_Document_Type = mDS.Tables(0).Rows(0).Item("Document_Type").ToString.Trim
        End If
        mDS.Dispose()
        '''''''''''''''''''''''
        To_Check_Later_Stk_Adjustment_Found_Y_N = False
        If X_Action = "DELETE" Or X_Action = "ADD" Then '================ DELETION ======
            If X_Tran_Type = "Sale" Or X_Tran_Type = "Sale Return" Then
                ' Every line of the voucher is read, and each line's item, location and date drive
                ' one lookup in Stock_Adjustment.
                mSql = "select ref_no,ftr_ref_date,item_cd,loc_code from giisftr where ref_no='" & SqlText(X_Ref_No) & "'"
                mSql = mSql & " and ttype_cd = '" & SqlText(X_Ttype_Cd) & "'"
                If X_Action = "ADDITION" Then
                    If Trim(mNew_PAR_ItemCds_As_Quote) <> "" Then
                        mSql = mSql & " and  ITEM_CD NOT IN(" & mNew_PAR_ItemCds_As_Quote & ")"
                    End If
                End If
                mDS = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, M_Error)
                If mDS.Tables(0).Rows.Count > 0 Then
                    For A As Short = 0 To mDS.Tables(0).Rows.Count - 1
                        M_Item_Cd = mDS.Tables(0).Rows(A).Item("Item_cd").ToString.Trim
                        M_Loc_Code = mDS.Tables(0).Rows(A).Item("Loc_Code").ToString.Trim
                        M_From_date = Format(mDS.Tables(0).Rows(A).Item("ftr_ref_date"), "dd-MMM-yyyy")
                        mSql = "select top 1 doc_no,doc_date,Phy_Avl_Qty "
                        mSql = mSql & " from Stock_Adjustment "
                        mSql = mSql & " where item_cd='" & SqlText(M_Item_Cd) & "'"
                        mSql = mSql & " and Loc_Code ='" & SqlText(M_Loc_Code) & "'"
                        ' When the transaction type is "Stock Adjustment", only adjustments
                        ' strictly after the line date count; for any other type, an adjustment on
                        ' the line date counts too.
                        If M_MS_Access_Database Then
                            If M_Document_Type = "Stock Adjustment" Then
                                mSql = mSql & " and doc_date > #" & M_From_date & "#"
                            Else
                                mSql = mSql & " and doc_date >= #" & M_From_date & "#"
                            End If
                        Else
                            If M_Document_Type = "Stock Adjustment" Then
                                mSql = mSql & " and doc_date > '" & M_From_date & "'"
                            Else
                                mSql = mSql & " and doc_date >= '" & M_From_date & "'"
                            End If
                        End If
                        ' Descending date order with TOP 1 picks the latest matching adjustment,
                        ' whose details go into the message.
                        mSql = mSql & " order by doc_date desc"
                        mDSStk_Adjust = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, M_Error)
                        ' The first item with such an adjustment ends the check with True, and the
                        ' remaining items are not examined.
                        If mDSStk_Adjust.Tables(0).Rows.Count > 0 Then
                            To_Check_Later_Stk_Adjustment_Found_Y_N = True
                            X_Error_Msg = "Stock Adjustment Found" & vbCrLf & vbCrLf
                            X_Error_Msg = X_Error_Msg & "Item : " & M_Item_Cd & vbCrLf
                            X_Error_Msg = X_Error_Msg & "Location : " & M_Proc_LOC_CODE_TO_LOC_SNAME_CURRENT_SESSION_NEW(M_Loc_Code) & vbCrLf
                            X_Error_Msg = X_Error_Msg & "Doc No : " & mDSStk_Adjust.Tables(0).Rows(0).Item("Doc_NO").ToString.Trim & vbCrLf
                            X_Error_Msg = X_Error_Msg & "Doc Date : " & Format(mDSStk_Adjust.Tables(0).Rows(0).Item("doc_Date"), "dd-MMM-yyyy") & vbCrLf
                            X_Error_Msg = X_Error_Msg & "Physical Qty : " & mDSStk_Adjust.Tables(0).Rows(0).Item("Phy_Avl_Qty").ToString & vbCrLf
                            To_Check_Later_Stk_Adjustment_Found_Y_N = True
                            Exit Function
                        End If
                    Next
                End If
            End If
            ' Reached when no voucher line has a matching adjustment, or the transaction type is
            ' not a sale or sale return.
            To_Check_Later_Stk_Adjustment_Found_Y_N = False
        ElseIf X_Action = "MODIFICATION" Then
            '================================================ BELOW ONLY FOR MODIFICATION =================================================
            If X_Tran_Type = "Sale" Or X_Tran_Type = "Sale Return" Then
                ' FX_Array is filled from index 1 and index 0 stays empty; FX_No_Of_Items is the
                ' next free slot. With three voucher lines, UBound is 3 and the loop below visits
                ' entries 1 to 3.
                FX_No_Of_Items = 1
                ReDim FX_Array(0)
                mSql = "select ref_no,ftr_ref_date,item_cd,loc_code from giisftr where ref_no='" & SqlText(X_Ref_No) & "'"
                mSql = mSql & " and ttype_cd = '" & SqlText(X_Ttype_Cd) & "'"
                mDS = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, M_Error)
                If mDS.Tables(0).Rows.Count > 0 Then
                    ' M_To_Date holds the date stored on the voucher's first GIISFTR line, and it
                    ' is used for every item.
                    M_To_Date = Format(mDS.Tables(0).Rows(0).Item("ftr_ref_date"), "dd-MMM-yyyy")
                    For i As Short = 0 To mDS.Tables(0).Rows.Count - 1
                        ReDim Preserve FX_Array(FX_No_Of_Items)
                        ' Each entry joins item code, location code and the header's REF_DATE with
                        ' '|'; only the first two parts are read back.
                        FX_Array(FX_No_Of_Items) = mDS.Tables(0).Rows(i).Item("Item_cd").ToString.Trim & "|" _
                        & mDS.Tables(0).Rows(i).Item("Loc_Code").ToString.Trim & "|" & Format(mDs_SALEHEADER.Tables(0).Rows(0).Item("REF_DATE"), "dd-MMM-YYYY")
                        FX_No_Of_Items = FX_No_Of_Items + 1
                    Next
                End If

                For i As Integer = 1 To UBound(FX_Array)
                    test1 = Split(FX_Array(i), "|")
                    M_Item_Cd = test1(0)
                    M_Loc_Code = test1(1)
                    ' The search starts at the earlier of the stored line date and the header's
                    ' REF_DATE, so adjustments dated between the two are found whichever way the
                    ' date moved. For example, if REF_DATE is two days before the stored date, the
                    ' search starts at REF_DATE.
                    If CDate(M_To_Date) > CDate(mDs_SALEHEADER.Tables(0).Rows(0).Item("REF_DATE")) Then
                        M_From_date = Format(CDate(mDs_SALEHEADER.Tables(0).Rows(0).Item("REF_DATE")), "dd-MMM-yyyy")
                    Else
                        M_From_date = M_To_Date
                    End If
                    mSql = "select top 1 doc_no,doc_date,Phy_Avl_Qty "
                    mSql = mSql & " from Stock_Adjustment "
                    mSql = mSql & " where item_cd='" & SqlText(Trim(M_Item_Cd)) & "'"
                    mSql = mSql & " and Loc_Code ='" & SqlText(M_Loc_Code) & "'"
                    If M_MS_Access_Database Then
                        ' Unlike the delete/add path, an adjustment dated on the start date always
                        ' counts here, whatever the document type.
                        mSql = mSql & " and doc_date >=#" & M_From_date & "#"
                    Else
                        mSql = mSql & " and doc_date >='" & M_From_date & "'"
                    End If
                    mSql = mSql & " order by doc_date desc"
                    mDSStk_Adjust = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, M_Error)

                    ' Only the latest adjustment from the start date on is compared; earlier ones
                    ' in that range are not.
                    If mDSStk_Adjust.Tables(0).Rows.Count > 0 Then
                        ''''''''''''''''''''''''
                        If M_MS_Access_Database Then
                            ' Phy_Avl_Qty is summed over every adjustment row for this item and
                            ' location at exactly the latest adjustment's date and time, so
                            ' several rows posted at that moment are counted together.
                            mSql = "select sum(Phy_Avl_Qty) from Stock_Adjustment" _
                                   & " where item_Cd='" & SqlText(M_Item_Cd.Trim) _
                                   & "' and doc_DATE=#" & Format(mDSStk_Adjust.Tables(0)(0)("Doc_date"), "dd-MMM-yyyy HH:mm:ss") _
                                   & "# and Loc_Code ='" & SqlText(M_Loc_Code.Trim) & "'"
                        Else
                            mSql = "select sum(Phy_Avl_Qty) from Stock_Adjustment" _
                                   & " where item_Cd='" & SqlText(M_Item_Cd.Trim) _
                                   & "' and doc_DATE='" & Format(mDSStk_Adjust.Tables(0)(0)("Doc_date"), "dd-MMM-yyyy HH:mm:ss") _
                                   & "' and Loc_Code ='" & SqlText(M_Loc_Code.Trim) & "'"
                        End If
                        mdsPhyQuantityAfterStkAdj = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, M_Error)
                        M_Physical_Qty = CDbl(mdsPhyQuantityAfterStkAdj.Tables(0).Rows(0).Item(0).ToString)
                        ''''''''''''''''''''''
                        If mDSStk_Adjust.Tables(0).Rows.Count > 0 Then
                            ' Book stock is computed through 23:59 of the adjustment's day, so
                            ' movements dated that day up to 23:59 are included in the comparison.
                            M_2nd_Stock = Multi_CalculateStock(Format(mDSStk_Adjust.Tables(0)(0)("doc_Date"), "dd-MMM-yyyy 23:59"), M_Item_Cd, "", M_Loc_Code.Trim, M_Error)
                            ' A calculation failure counts as a conflict and is reported with the
                            ' calculation's own message.
                            If M_Error.Trim <> "" Then
                                To_Check_Later_Stk_Adjustment_Found_Y_N = True
                                X_Error_Msg = M_Error
                                Exit Function
                            End If
                            ' Both values are rounded to four decimals as text without digit
                            ' grouping before comparing. So 12.00004 and 12 both give 12.0000 and
                            ' match, while 12.0001 and 12 do not.
                            If FormatNumber(M_2nd_Stock, 4, TriState.False, TriState.False, TriState.False) <> FormatNumber(M_Physical_Qty, 4, TriState.False, TriState.False, TriState.False) Then
                                To_Check_Later_Stk_Adjustment_Found_Y_N = True
                                X_Error_Msg = "Item code : " & M_Item_Cd & vbCrLf & vbCrLf
                                X_Error_Msg = X_Error_Msg & "Location : " & M_Proc_LOC_CODE_TO_LOC_SNAME_CURRENT_SESSION(M_Loc_Code) & vbCrLf & vbCrLf
                                X_Error_Msg = X_Error_Msg & "Phy. stcok Declare : " & M_Physical_Qty & vbCrLf & vbCrLf
                                X_Error_Msg = X_Error_Msg & "Stock becomes     : " & M_2nd_Stock & vbCrLf & vbCrLf
                                X_Error_Msg = X_Error_Msg & "Adjustment No : " & mDSStk_Adjust.Tables(0).Rows(0).Item("Doc_NO").ToString.Trim & vbCrLf & vbCrLf
                                ' This date uses the company's date format, unlike the fixed
                                ' dd-MMM-yyyy used elsewhere in this method.
                                X_Error_Msg = X_Error_Msg & "Adjustment Date : " & Format(mDSStk_Adjust.Tables(0).Rows(0).Item("doc_Date"), M_Company_Data.Date_Format) & vbCrLf & vbCrLf
                                Exit Function
                            End If

                        End If
                    End If
                Next
            End If
            ' Reached when every voucher item either has no adjustment from the start date on or
            ' its stock matches the latest one.
            To_Check_Later_Stk_Adjustment_Found_Y_N = False
        End If
    End Function
    ''' <summary>
    ''' Returns the stock of one item at one location: opening stock from TBL_STKITEMS, plus debit
    ''' quantities, minus credit quantities from GIISFTR dated up to and including M_FrDtddMMMyyyy.
    ''' That argument therefore acts as an upper bound. For example, opening 100 with debits 40 and
    ''' credits 25 gives 115. On failure it returns 0 and puts the message in X_Result_Error_String;
    ''' on success that string is cleared.
    ''' </summary>
    Private Function Multi_CalculateStock(ByVal M_FrDtddMMMyyyy As String, ByVal p_ItemCd As String, ByVal X_loc_Sname As String, ByVal x_Loc_Code As String, ByRef X_Result_Error_String As String) As Double
        '----------------------------------------------------------------------
        'M_FrDtddMMMyyyy = FROM DATE
        '----------------------------------------------------------------------
        Dim mSql As String = "", V_Total_Stock As Double
        Dim In_Stock As Double, F_In_Stock As Double, V_Out_Stock As Double
        Dim mDs As New DataSet
        Dim mFnErrstr As String = ""
        ' A location is required; when only the short name is given, the code is looked up from it
        ' in the Try below.
        If x_Loc_Code.Trim = "" And X_loc_Sname.Trim = "" Then
            X_Result_Error_String = "Location Code and Name both can not be blank...........!"
            Multi_CalculateStock = 0
            Exit Function
        End If
        Try
            If x_Loc_Code.Trim = "" Then x_Loc_Code = M_Proc_LOC_SNAME_TO_LOC_CODE_CURRENT_SESSION(X_loc_Sname)
            mSql = "select OP_STOCK from TBL_STKITEMS "
            mSql = mSql & " where item_cd = '" & SqlText(p_ItemCd) & "' "
            mSql = mSql & " and LOC_CODE = '" & SqlText(x_Loc_Code) & "'"
            mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, mFnErrstr)
            ' Val turns an empty or null OP_STOCK into 0. A missing TBL_STKITEMS row makes Rows(0)
            ' throw, and the Catch turns that into a 0 result with an error message.
            F_In_Stock = Val(mDs.Tables(0).Rows(0).Item(0).ToString)
            If mFnErrstr.Trim <> "" Then Err.Raise(999, 999, mFnErrstr)
            mDs.Dispose()
            If M_MS_Access_Database Then
                ' IIF(ISNULL(...)) in Access and ISNULL(...,0) in SQL Server both turn a null sum
                ' into 0.
                mSql = "SELECT ITEM_CD, IIF(ISNULL(SUM(QTY)),0,SUM(QTY)) AS SUMQTY "
                mSql = mSql & " From GIISFTR A "
                mSql = mSql & " where Debit_Credit='D' "
                mSql = mSql & " and FTR_ref_date <= #" & M_FrDtddMMMyyyy & "#  "
                mSql = mSql & " and a.item_cd = '" & SqlText(Trim(p_ItemCd)) & "' "
                mSql = mSql & " and Loc_Code='" & SqlText(x_Loc_Code) & "' "
                mSql = mSql & " group by loc_code,item_cd"
            ElseIf M_MS_Sql_Database Then
                mSql = "SELECT ITEM_CD, ISNULL(SUM(QTY),0) AS SUMQTY "
                mSql = mSql & " From GIISFTR A "
                mSql = mSql & " where Debit_Credit='D' "
                mSql = mSql & " and FTR_ref_date <= '" & M_FrDtddMMMyyyy & "'  "
                mSql = mSql & " and a.item_cd = '" & SqlText(Trim(p_ItemCd)) & "' "
                mSql = mSql & " and Loc_Code='" & SqlText(x_Loc_Code) & "' "
                mSql = mSql & " group by loc_code,item_cd"
            End If
            mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, mFnErrstr)
            If mFnErrstr.Trim <> "" Then Err.Raise(999, 999, mFnErrstr)
            ' Because of the grouping, no matching lines means no row at all, and the debit
            ' quantity then stays 0.
            If mDs.Tables(0).Rows.Count > 0 Then In_Stock = Val(mDs.Tables(0).Rows(0).Item("SUMQTY").ToString)

            ' The same query repeated for credit lines, whose total is subtracted.
            If M_MS_Access_Database Then
                mSql = "SELECT ITEM_CD, IIF(ISNULL(SUM(QTY)),0,SUM(QTY)) AS SUMQTY "
                mSql = mSql & " From GIISFTR A "
                mSql = mSql & " where Debit_Credit='C' "
                mSql = mSql & " and FTR_ref_date <= #" & M_FrDtddMMMyyyy & "#  "
                mSql = mSql & " and a.item_cd = '" & SqlText(Trim(p_ItemCd)) & "' "
                mSql = mSql & " and Loc_Code='" & SqlText(x_Loc_Code) & "' "
                mSql = mSql & " group by loc_code,item_cd"
            ElseIf M_MS_Sql_Database Then
                mSql = "SELECT ITEM_CD, ISNULL(SUM(QTY),0) AS SUMQTY "
                mSql = mSql & " From GIISFTR A "
                mSql = mSql & " where Debit_Credit='C' "
                mSql = mSql & " and FTR_ref_date <= '" & M_FrDtddMMMyyyy & "' "
                mSql = mSql & " and a.item_cd = '" & SqlText(Trim(p_ItemCd)) & "' "
                mSql = mSql & " and Loc_Code='" & SqlText(x_Loc_Code) & "' "
                mSql = mSql & " group by loc_code,item_cd"
            End If
            mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mSql, mFnErrstr)
            If mFnErrstr.Trim <> "" Then Err.Raise(999, 999, mFnErrstr)
            If mDs.Tables(0).Rows.Count > 0 Then V_Out_Stock = Val(mDs.Tables(0).Rows(0).Item("SUMQTY").ToString)
            ' In_Stock and V_Out_Stock start at 0 when no rows match, so an item with no movements
            ' returns just its opening stock.
            V_Total_Stock = F_In_Stock + In_Stock - V_Out_Stock
            Multi_CalculateStock = V_Total_Stock
        Catch ex As Exception
            X_Result_Error_String = ex.Message
            ' The caller in the modification check reads this error text and reports it, so the
            ' 0 returned here is not compared with the physical quantity.
            Multi_CalculateStock = 0
            Exit Function
        End Try
        '-------------------------
        X_Result_Error_String = ""
        Multi_CalculateStock = V_Total_Stock
    End Function


End Class
