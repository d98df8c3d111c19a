' Supports sale transactions in the Transactions class with five jobs: totalling a sale dataset,
' reading item master fields and unit conversions, copying D_GIISFTR lines into GIISFTR, reading
' the database server's clock, and setting debit/credit flags on GIISFTR lines. Every database
' access goes through GetDataSet_FROM_CURRENT_SESSION, its _NEW form,
' ExecuteSQL_Current_Session_NEW or mOleDBCommand, with SQL built by string concatenation and item
' codes, units and reference keys embedded after doubling their single quotes. Most functions
' report failure by returning False and putting text in a ByRef error string. M_MS_Access_Database
' chooses Access or SQL Server syntax for the clock query and decides whether ADDGIFTR stamps
' current_date_time. ADDGIFTR reads the server clock before it writes anything, so its stamp is
' the fixed fallback string when that lookup fails.
Imports VelriTia.clsMain
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.JsonConvert

Partial Public Class Transactions

    ''' <summary>
    ''' Sums rate times quantity over every row of the detail table, subtracts the header's
    ''' DISCOUNT_AMOUNT and rounds to the company's decimal places; both ByRef totals receive that
    ''' same rounded figure.
    ''' </summary>
    Private Sub M_Proc_Sale_CalcTotalValue(ByVal X_Ds As DataSet, _
                                            ByRef X_Total_Value_Without_Other_Exp As Double, _
                                           ByRef X_Total_Value_With_Other_Exp As Double, _
                                           ByVal X_Sale_Header_Name As String, _
                                           ByVal X_Sale_Detail_Name As String)
        Dim Lvar_Total_Amt, Lvar_Disc_Amt, Lvar_Entered_Qty, Lvar_Disc_Per As Double
        Dim Lvar_Label_Toal_SaleWithoutExp As Double = 0
        Dim Lvar_Label_Toal_Sale As Double = 0
        ' Holds one row per detail line with its discount and line value; it lives only for this
        ' call and nothing is returned from it.
        Dim X_Sale_Detail_Sub0x As New DataTable("SALE_DETAIL_SUB01")
        Dim X_Column As System.Data.DataColumn
        X_Column = New Data.DataColumn("RECORD_NO", GetType(Int32))
        X_Sale_Detail_Sub0x.Columns.Add(X_Column)
        X_Column = New Data.DataColumn("IT_DISC_AMT", GetType(Double))
        X_Sale_Detail_Sub0x.Columns.Add(X_Column)
        X_Column = New Data.DataColumn("TEMPISVAL", GetType(Double))
        X_Sale_Detail_Sub0x.Columns.Add(X_Column)
        ' Int16 limits the loop to 32767 detail rows before the counter overflows; an empty detail
        ' table leaves the pre-discount total at zero.
        Dim X_Row_No As Int16
        Dim Lvar_Temp_Isval, Lvar_Discount_Adjustment_Factor, Lvar_Total_Qty As Double
        Lvar_Discount_Adjustment_Factor = 1
        Lvar_Label_Toal_Sale = 0
        For X_Row_No = 0 To X_Ds.Tables(X_Sale_Detail_Name).Rows.Count - 1
            Dim X_Sale_Detail_Sub0x_Row As DataRow
            X_Sale_Detail_Sub0x_Row = X_Sale_Detail_Sub0x.NewRow
            X_Sale_Detail_Sub0x_Row("RECORD_NO") = X_Ds.Tables(X_Sale_Detail_Name).Rows(X_Row_No).Item("RECORD_NO").ToString()
            ' Val of the text form turns a DBNull or blank quantity into 0 and reads only the
            ' leading numeric part of the text.
            Lvar_Entered_Qty = Val(X_Ds.Tables(X_Sale_Detail_Name).Rows(X_Row_No).Item("ENTERED_QTY").ToString)
            Lvar_Total_Qty += Lvar_Entered_Qty
            ' The rate text is converted to Double for the multiplication, so rate 12.5 and
            ' quantity 3 give a line amount of 37.5.
            Lvar_Total_Amt = Val(X_Ds.Tables(X_Sale_Detail_Name).Rows(X_Row_No).Item("ENTERED_RATE").ToString * Lvar_Entered_Qty)
            Lvar_Disc_Per = 0
            ' IT_DISC_AMT gets the percentage discount on the line amount, or zero when the
            ' percentage is not positive.
            If Val(Lvar_Disc_Per) > 0 Then
                Lvar_Disc_Amt = Lvar_Total_Amt * Lvar_Disc_Per / 100
                X_Sale_Detail_Sub0x_Row("IT_DISC_AMT") = Lvar_Disc_Amt
            Else
                Lvar_Disc_Amt = 0
                X_Sale_Detail_Sub0x_Row("IT_DISC_AMT") = Lvar_Disc_Amt
            End If
            If Val(Lvar_Disc_Amt) = 0 Then
                ' FormatNumber returns text with 3 decimals and no digit grouping, which converts
                ' back to Double on assignment; 37.5 goes through "37.500" and stays 37.5, while
                ' 1.23456 becomes 1.235.
                Lvar_Temp_Isval = FormatNumber(Lvar_Total_Amt, 3, TriState.False, TriState.False, TriState.False)
            Else
                Lvar_Temp_Isval = FormatNumber(Lvar_Entered_Qty * (Lvar_Total_Amt - Lvar_Disc_Amt), 3, TriState.False, TriState.False, TriState.False)
            End If
            X_Sale_Detail_Sub0x_Row("TempIsVal") = Lvar_Temp_Isval
            ' Running total of line values before the header discount; it is also the divisor for
            ' the adjustment factor below.
            Lvar_Label_Toal_Sale += Lvar_Temp_Isval
            X_Sale_Detail_Sub0x.Rows.Add(X_Sale_Detail_Sub0x_Row)
        Next
        ' Reads row 0 of the header table, so the header table must hold at least one row or this
        ' throws.
        If Val(X_Ds.Tables(X_Sale_Header_Name).Rows(0).Item("DISCOUNT_AMOUNT").ToString()) <> 0 Then
            ' Fraction of the total left after the header discount, e.g. discount 10 on a total of
            ' 200 gives (100 - 1000/200)/100 = 0.95; with a zero total the Double division gives
            ' an infinite or NaN factor instead of an exception.
            Lvar_Discount_Adjustment_Factor = (100 - Val(X_Ds.Tables(X_Sale_Header_Name).Rows(0).Item("DISCOUNT_AMOUNT").ToString() * 100) / Lvar_Label_Toal_Sale) / 100
        End If
        ' The header discount is taken off as a flat amount, so 200 less 10 leaves 190.
        Lvar_Label_Toal_Sale -= Val(X_Ds.Tables(X_Sale_Header_Name).Rows(0).Item("DISCOUNT_AMOUNT").ToString())

        Lvar_Label_Toal_SaleWithoutExp = Lvar_Label_Toal_Sale
        Lvar_Label_Toal_Sale += 0

        Dim Lvar_Str, Lvar_Err As String
        Dim X_Decimal_Point As Int16
        Lvar_Str = ""
        Lvar_Err = ""
        X_Decimal_Point = 2
        Dim X_Sql_Ds As New DataSet
        ' Decimal places come from the first COMPANY_MASTER row; a query error, no rows or a
        ' DBNull value keeps the default of 2.
        Lvar_Str = "select Decimal_Point from COMPANY_MASTER"
        X_Sql_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(Lvar_Str, Lvar_Err)
        If Lvar_Err.Trim = "" Then
            If X_Sql_Ds IsNot Nothing Then
                If X_Sql_Ds.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(X_Sql_Ds.Tables(0).Rows(0)(0)) Then
                        X_Decimal_Point = Val(X_Sql_Ds.Tables(0).Rows(0)(0).tostring().trim)
                    End If
                End If
            End If
        End If
        ' A stored value of zero is also treated as 2, so the total is never rounded to a whole
        ' number.
        If X_Decimal_Point = 0 Then X_Decimal_Point = 2
        ' Rounds the discounted total to the company's places, e.g. 190.4567 with 2 places becomes
        ' 190.46.
        Lvar_Label_Toal_Sale = FormatNumber(Lvar_Label_Toal_Sale, X_Decimal_Point, TriState.False, TriState.False, TriState.False)
        X_Total_Value_With_Other_Exp = Lvar_Label_Toal_Sale
        X_Total_Value_Without_Other_Exp = Lvar_Label_Toal_Sale
    End Sub


    ''' <summary>
    ''' Looks up one ITMMAST row by trimmed item code and hands back its average cost, active flag,
    ''' inventory flag, unit and location; returns False with a message when the item is absent or
    ''' any step throws.
    ''' </summary>
    Private Function X_Proc_Get_Field_Ag_Item_Cd_From_ITMMAST(ByVal X_Item_Cd As String, _
                                                              ByRef X_Avg_Cost As Double, _
                                                              ByRef X_Active_InActive As String, _
                                                              ByRef X_Inv_NonInv As String, _
                                                              ByRef X_Unit As String, _
                                                              ByRef X_LOCATION As String, _
                                                              ByRef X_Result_Str As String) As Boolean

        Dim X_Sql_Ds As New DataSet
        Dim X_Sql_str, X_Err As String
        X_Sql_str = ""
        X_Err = ""

        X_Sql_str = "select item_cd,LOCATION,UNIT,SALE_PRICE,AVG_COST"
        X_Sql_str &= ",Active_InActive,Inv_NonInv,MIN_STK_LEVEL,MAX_STK_LEVEL,CL_STK FROM "
        ' Single quotes in the code are doubled so the literal stays well formed; the code is
        ' trimmed before it is embedded.
        X_Sql_str = X_Sql_str & " ITMMAST WHERE ITEM_CD='" & Replace(X_Item_Cd.Trim, "'", "''") & "'"
        Try
            X_Sql_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Sql_str, X_Err)
            If X_Sql_Ds.Tables(0).Rows.Count = 0 Then
                X_Result_Str = "Item Code : " & X_Item_Cd.Trim & " not found........!"
                Return False
            End If
            ' AVG_COST is converted from text to Double; a DBNull cost becomes empty text, whose
            ' conversion throws and lands in the Catch, returning False.
            X_Avg_Cost = X_Sql_Ds.Tables(0).Rows(0).Item("Avg_Cost").ToString()
            X_Active_InActive = X_Sql_Ds.Tables(0).Rows(0).Item("Active_InActive").ToString()
            X_Inv_NonInv = X_Sql_Ds.Tables(0).Rows(0).Item("Inv_NonInv").ToString()
            X_Unit = X_Sql_Ds.Tables(0).Rows(0).Item("Unit").ToString()
            X_LOCATION = X_Sql_Ds.Tables(0).Rows(0).Item("location").ToString()
        Catch ex As Exception
            ' The exception text becomes the caller's message, so conversion and data-access
            ' failures look alike to the caller.
            X_Result_Str = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Turns an entered quantity and rate in a given unit into base-unit figures using
    ''' Item_Unit_Conversion; a unit with no conversion row is accepted only when it is the item's
    ''' own ITMMAST unit, with factor 1.
    ''' </summary>
    Private Function X_Proc_Get_Unit_Code_From_Item_Unit_Conversion(ByVal X_Item_Cd As String, ByVal X_Unit As String, _
                                                                ByVal X_Entered_Qty As Double, ByRef X_Result_Qty As Double, _
                                                                ByRef X_Conv_Fac As Double, _
                                                                ByVal X_Entered_Rate As Double, ByRef X_Result_Rate As Double, _
                                                                ByRef X_Error As String) As Boolean

        Dim X_Sql_Ds As New DataSet
        Dim X_Sql_str As String = ""

        ' A blank unit is rejected before any query runs.
        If Trim(X_Unit) = "" Then
            X_Error = "Error Unit code can never be blank...........!"
            Return False
        End If
        X_Sql_str = "SELECT  Sub_Unit_Code,Conversion from Item_Unit_Conversion a where a.Item_code ='" & Replace(X_Item_Cd, "'", "''") & "' and Sub_Unit_Code ='" & Replace(Trim(X_Unit), "'", "''") & "' "
        X_Sql_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Sql_str, X_Error)

        ' Query failures arrive through X_Error from the session helper and end the function
        ' before any output is set.
        If X_Error.Trim <> "" Then
            Return False
        End If

        ' No conversion row: the entered figures pass through unchanged, and they are already in
        ' the outputs when the unit checks below fail.
        If X_Sql_Ds.Tables(0).Rows.Count = 0 Then
            X_Result_Qty = X_Entered_Qty
            X_Result_Rate = X_Entered_Rate
            X_Conv_Fac = 1

            X_Sql_str = "select unit from itmmast where item_cd='" & Replace(X_Item_Cd.Trim, "'", "''") & "'"
            X_Sql_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Sql_str, X_Error)
            If X_Error.Trim <> "" Then
                Return False
            End If
            If X_Sql_Ds.Tables(0).Rows.Count = 0 Then
                X_Error = "Item Code : " & X_Item_Cd.Trim & " not found........!"
                Return False
            End If
            ' Comparison is on trimmed text, so the supplied unit must match the item's ITMMAST
            ' unit exactly, apart from surrounding spaces.
            If X_Unit.Trim <> X_Sql_Ds.Tables(0).Rows(0).Item(0).ToString.Trim Then
                X_Error = "Wrong Unit : " & X_Unit.Trim & "  Supplied for item code : " & X_Item_Cd.Trim
                Return False
            End If
        Else
            ' Quantity is multiplied and rate divided by the factor, e.g. 2 units at 60 with
            ' Conversion 12 give quantity 24 and rate 5, both rounded to 5 decimals.
            X_Conv_Fac = X_Sql_Ds.Tables(0).Rows(0)("Conversion").ToString()
            X_Result_Qty = FormatNumber(Val(X_Entered_Qty) * X_Conv_Fac, 5, TriState.False, TriState.False, TriState.False)
            X_Result_Rate = FormatNumber(Val(X_Entered_Rate) / X_Conv_Fac, 5, TriState.False, TriState.False, TriState.False)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Copies every D_GIISFTR line of one reference and transaction type into GIISFTR, zeroes their
    ''' tr_qty and, on Access, stamps the header and lines with the server time; returns False on
    ''' the first failed statement.
    ''' </summary>
    Private Function ADDGIFTR(ByVal X_RefNo As String, ByVal X_TTYPE_CD As String _
                              , ByVal X_Type As String, _
                               ByRef X_Error As String) As Boolean
        Dim X_Sql_str, X_Current_Date As String
        ' Taken before the Try; the clock function catches its own errors and returns a fallback
        ' string instead of throwing.
        X_Current_Date = Me.M_Proc_Get_Server_Date_And_Time()


        Try


            ' Columns are copied one to one except Revd_Qty, which is written as 0; each call
            ' copies the lines again, as nothing here skips lines already in GIISFTR.
            X_Sql_str = "insert into GIISFTR  (TTYPE_CD,REF_NO,ITEM_CD,Record_No,Loc_Code,ENTERED_QTY,UNIT_CONV_FAC,QTY,UNIT,CURRENCY_RATE,ENTERED_RATE,RATE,AVG_COST,Packing_Qty,LOCATION,RETURNED_QTY,OP_DATE,TYPE,RET_REF_BILL_NO,KOT_NO,LANDED_COST,OVERHEAD_COST_FACTOR,item_desc,Remark_Memo_Giisftr,Ret_Record_No,QUOTATION_REF_NO,Bar_code_no,Bar_code_Sale_price,Bar_code_Unit,Bar_code_Unit_Factor,Billed_Qty,Branch_code,FTR_REF_DATE,PARTY_CD,Billed_Ref_Ag_DO,DO_ITEM_SRNO,OPTICAL_REGULAR,Total_Ctn_Qty,Total_Loose_Qty,Ret_ttype_cd,Revd_Qty,Disc_Per,Disc_Amt,Batch_No,Mfg_Date,Exp_Date,SALE_PRICE_WITHOUT_VAT,VAT_PERCENTAGE,VAT_RATE,TAX02_PER,TAX02_AMT,SP_INCLUSIVE_VAT) "
            X_Sql_str = X_Sql_str & "select TTYPE_CD,REF_NO,ITEM_CD,Record_No,Loc_Code,ENTERED_QTY,UNIT_CONV_FAC,QTY,UNIT,CURRENCY_RATE,ENTERED_RATE,RATE,AVG_COST,Packing_Qty,LOCATION,RETURNED_QTY,OP_DATE,TYPE,RET_REF_BILL_NO,KOT_NO,LANDED_COST,OVERHEAD_COST_FACTOR,item_desc,Remark_Memo_Giisftr,Ret_Record_No,QUOTATION_REF_NO,Bar_code_no,Bar_code_Sale_price,Bar_code_Unit,Bar_code_Unit_Factor,Billed_Qty,Branch_code,FTR_REF_DATE,PARTY_CD,Billed_Ref_Ag_DO,DO_ITEM_SRNO,OPTICAL_REGULAR,Total_Ctn_Qty,Total_Loose_Qty,Ret_ttype_cd,0,Disc_Per,Disc_Amt,Batch_No,Mfg_Date,Exp_Date,SALE_PRICE_WITHOUT_VAT,VAT_PERCENTAGE,VAT_RATE,TAX02_PER,TAX02_AMT,SP_INCLUSIVE_VAT  from D_GIISFTR where REF_NO='" & Replace(Trim(X_RefNo.Trim), "'", "''") & "' AND TTYPE_CD='" & Replace(Trim(X_TTYPE_CD.Trim), "'", "''") & "'"
            ' Failures from these statements come back through X_Error. The first failure stops
            ' the remaining statements and the function returns False.
            X_Error = ""
            ExecuteSQL_Current_Session_NEW(X_Sql_str, X_Error)
            If X_Error.Trim <> "" Then Return False
            ' Resets tr_qty on all GIISFTR lines with this reference and type, not just the ones
            ' inserted by this call.
            X_Sql_str = "update giisftr set tr_qty = 0 where REF_NO='" & Replace(Trim(X_RefNo.Trim), "'", "''") & "' AND TTYPE_CD='" & Replace(Trim(X_TTYPE_CD.Trim), "'", "''") & "'"
            ExecuteSQL_Current_Session_NEW(X_Sql_str, X_Error)
            If X_Error.Trim <> "" Then Return False
            ' The time stamps filter on type as well as reference and type code, so X_Type must
            ' match the stored TYPE value.
            If M_MS_Access_Database = True Then
                X_Sql_str = "UPDATE GIISHEAD SET current_date_time ='" & X_Current_Date & "'"
                X_Sql_str = X_Sql_str & " where TTYPE_CD='" & Replace(X_TTYPE_CD.Trim, "'", "''") & "'"
                X_Sql_str = X_Sql_str & " and   type='" & Replace(X_Type.Trim, "'", "''") & "'"
                X_Sql_str = X_Sql_str & " and   ref_no='" & Replace(X_RefNo.Trim, "'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(X_Sql_str, X_Error)
                If X_Error.Trim <> "" Then Return False
                X_Sql_str = "UPDATE GIIsftr SET current_date_time ='" & X_Current_Date & "'"
                X_Sql_str = X_Sql_str & " where TTYPE_CD='" & Replace(X_TTYPE_CD.Trim, "'", "''") & "'"
                X_Sql_str = X_Sql_str & " and   type='" & Replace(X_Type.Trim, "'", "''") & "'"
                X_Sql_str = X_Sql_str & " and   ref_no='" & Replace(X_RefNo.Trim, "'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(X_Sql_str, X_Error)
                If X_Error.Trim <> "" Then Return False
            End If
        Catch ex As Exception
            X_Error = ex.Message.Trim
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Runs the same copy, tr_qty reset and Access time stamping as ADDGIFTR, but through
    ''' mOleDBCommand, so a failed statement surfaces as an exception that the Catch turns into
    ''' X_Error.
    ''' </summary>
    Private Function ADDGIFTR_backup_31_July_21(ByVal X_RefNo As String, ByVal X_TTYPE_CD As String _
                              , ByVal X_Type As String, _
                               ByRef X_Error As String) As Boolean
        Dim X_Sql_str, X_Current_Date As String
        X_Current_Date = Me.M_Proc_Get_Server_Date_And_Time()


        Try


            X_Sql_str = "insert into GIISFTR  (TTYPE_CD,REF_NO,ITEM_CD,Record_No,Loc_Code,ENTERED_QTY,UNIT_CONV_FAC,QTY,UNIT,CURRENCY_RATE,ENTERED_RATE,RATE,AVG_COST,Packing_Qty,LOCATION,RETURNED_QTY,OP_DATE,TYPE,RET_REF_BILL_NO,KOT_NO,LANDED_COST,OVERHEAD_COST_FACTOR,item_desc,Remark_Memo_Giisftr,Ret_Record_No,QUOTATION_REF_NO,Bar_code_no,Bar_code_Sale_price,Bar_code_Unit,Bar_code_Unit_Factor,Billed_Qty,Branch_code,FTR_REF_DATE,PARTY_CD,Billed_Ref_Ag_DO,DO_ITEM_SRNO,OPTICAL_REGULAR,Total_Ctn_Qty,Total_Loose_Qty,Ret_ttype_cd,Revd_Qty,Disc_Per,Disc_Amt,Batch_No,Mfg_Date,Exp_Date,SALE_PRICE_WITHOUT_VAT,VAT_PERCENTAGE,VAT_RATE,TAX02_PER,TAX02_AMT,SP_INCLUSIVE_VAT) "
            X_Sql_str = X_Sql_str & "select TTYPE_CD,REF_NO,ITEM_CD,Record_No,Loc_Code,ENTERED_QTY,UNIT_CONV_FAC,QTY,UNIT,CURRENCY_RATE,ENTERED_RATE,RATE,AVG_COST,Packing_Qty,LOCATION,RETURNED_QTY,OP_DATE,TYPE,RET_REF_BILL_NO,KOT_NO,LANDED_COST,OVERHEAD_COST_FACTOR,item_desc,Remark_Memo_Giisftr,Ret_Record_No,QUOTATION_REF_NO,Bar_code_no,Bar_code_Sale_price,Bar_code_Unit,Bar_code_Unit_Factor,Billed_Qty,Branch_code,FTR_REF_DATE,PARTY_CD,Billed_Ref_Ag_DO,DO_ITEM_SRNO,OPTICAL_REGULAR,Total_Ctn_Qty,Total_Loose_Qty,Ret_ttype_cd,0,Disc_Per,Disc_Amt,Batch_No,Mfg_Date,Exp_Date,SALE_PRICE_WITHOUT_VAT,VAT_PERCENTAGE,VAT_RATE,TAX02_PER,TAX02_AMT,SP_INCLUSIVE_VAT  from D_GIISFTR where REF_NO='" & Replace(Trim(X_RefNo.Trim), "'", "''") & "' AND TTYPE_CD='" & Replace(Trim(X_TTYPE_CD.Trim), "'", "''") & "'"
            ' mOleDBCommand must already have an open connection before this call, since
            ' ExecuteNonQuery needs one.
            mOleDBCommand.CommandText = X_Sql_str
            mOleDBCommand.ExecuteNonQuery()
            X_Sql_str = "update giisftr set tr_qty = 0 where REF_NO='" & Replace(Trim(X_RefNo.Trim), "'", "''") & "' AND TTYPE_CD='" & Replace(Trim(X_TTYPE_CD.Trim), "'", "''") & "'"
            mOleDBCommand.CommandText = X_Sql_str
            mOleDBCommand.ExecuteNonQuery()
            If M_MS_Access_Database = True Then
                X_Sql_str = "UPDATE GIISHEAD SET current_date_time ='" & X_Current_Date & "'"
                X_Sql_str = X_Sql_str & " where TTYPE_CD='" & Replace(X_TTYPE_CD.Trim, "'", "''") & "'"
                X_Sql_str = X_Sql_str & " and   type='" & Replace(X_Type.Trim, "'", "''") & "'"
                X_Sql_str = X_Sql_str & " and   ref_no='" & Replace(X_RefNo.Trim, "'", "''") & "'"
                mOleDBCommand.CommandText = X_Sql_str
                mOleDBCommand.ExecuteNonQuery()
                X_Sql_str = "UPDATE GIIsftr SET current_date_time ='" & X_Current_Date & "'"
                X_Sql_str = X_Sql_str & " where TTYPE_CD='" & Replace(X_TTYPE_CD.Trim, "'", "''") & "'"
                X_Sql_str = X_Sql_str & " and   type='" & Replace(X_Type.Trim, "'", "''") & "'"
                X_Sql_str = X_Sql_str & " and   ref_no='" & Replace(X_RefNo.Trim, "'", "''") & "'"
                mOleDBCommand.CommandText = X_Sql_str
                mOleDBCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            X_Error = ex.Message.Trim
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Returns the database server's current date and time as text in the form dd-MMM-yyyy
    ''' HH:mm:ss, or the fixed fallback string when the query fails, returns no row or throws.
    ''' </summary>
    Public Function M_Proc_Get_Server_Date_And_Time() As String
        Dim X_Sql_Ds As New DataSet
        Dim Lvar_Str, X_Err, Lvar_Server_Date As String
        Lvar_Str = ""
        X_Err = ""
        Lvar_Server_Date = ""
        Try
            ' Access uses now() and SQL Server uses getdate(), both returning one row with one
            ' value.
            If M_MS_Access_Database = True Then
                Lvar_Str = "select now()"
            Else
                Lvar_Str = "select getdate()"
            End If

            X_Sql_Ds = GetDataSet_FROM_CURRENT_SESSION(Lvar_Str, X_Err)
            If X_Err.Trim() <> "" Then
                ' Callers cannot tell a failed lookup from a real reading except by comparing the
                ' result with this fallback string.
                Lvar_Server_Date = "01-Jan-1980"
            ElseIf X_Sql_Ds.Tables(0).Rows.Count > 0 Then
                ' The MMM part is a month abbreviation from the current culture, so the text
                ' depends on the client's culture settings.
                Lvar_Server_Date = Format(X_Sql_Ds.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy HH:mm:ss")
            Else
                Lvar_Server_Date = "01-Jan-1980"
            End If
        Catch ex As Exception
            Lvar_Server_Date = "01-Jan-1980"
        End Try
        Return Lvar_Server_Date
    End Function
    ''' <summary>
    ''' Same query, format and fallback as M_Proc_Get_Server_Date_And_Time, but read through
    ''' GetDataSet_FROM_CURRENT_SESSION_NEW.
    ''' </summary>
    Public Function M_Proc_Get_Server_Date_And_Time_Current_Session_NEW() As String
        Dim X_Sql_Ds As New DataSet
        Dim Lvar_Str, X_Err, Lvar_Server_Date As String
        Lvar_Str = ""
        X_Err = ""
        Lvar_Server_Date = ""
        Try
            If M_MS_Access_Database = True Then
                Lvar_Str = "select now()"
            Else
                Lvar_Str = "select getdate()"
            End If

            X_Sql_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(Lvar_Str, X_Err)
            If X_Err.Trim() <> "" Then
                Lvar_Server_Date = "01-Jan-1980"
            ElseIf X_Sql_Ds.Tables(0).Rows.Count > 0 Then
                Lvar_Server_Date = Format(X_Sql_Ds.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy HH:mm:ss")
            Else
                Lvar_Server_Date = "01-Jan-1980"
            End If
        Catch ex As Exception
            Lvar_Server_Date = "01-Jan-1980"
        End Try
        Return Lvar_Server_Date
    End Function
    ''' <summary>
    ''' Same query, format and fallback as M_Proc_Get_Server_Date_And_Time_Current_Session_NEW, also
    ''' read through GetDataSet_FROM_CURRENT_SESSION_NEW.
    ''' </summary>
    Public Function M_Proc_Get_Server_Date_And_Time_NEW() As String
        Dim X_Sql_Ds As New DataSet
        Dim Lvar_Str, X_Err, Lvar_Server_Date As String
        Lvar_Str = ""
        X_Err = ""
        Lvar_Server_Date = ""
        Try
            If M_MS_Access_Database = True Then
                Lvar_Str = "select now()"
            Else
                Lvar_Str = "select getdate()"
            End If

            X_Sql_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(Lvar_Str, X_Err)
            If X_Err.Trim() <> "" Then
                Lvar_Server_Date = "01-Jan-1980"
            ElseIf X_Sql_Ds.Tables(0).Rows.Count > 0 Then
                Lvar_Server_Date = Format(X_Sql_Ds.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy HH:mm:ss")
            Else
                Lvar_Server_Date = "01-Jan-1980"
            End If
        Catch ex As Exception
            Lvar_Server_Date = "01-Jan-1980"
        End Try
        Return Lvar_Server_Date
    End Function

    ''' <summary>
    ''' Sets debit_credit on all GIISFTR lines of one reference and type code from the TYPE stored
    ''' in GIISHEAD; returns False with a message naming this function when the header is missing,
    ''' the type is unknown or an update fails.
    ''' </summary>
    Private Function PUT_DEBIT_CREDIT_IN_GIISFTR(ByVal X_Ref_No As String, ByVal X_Tty_Code As String, ByRef X_Error As String) As Boolean
        X_Error = ""
        Dim X_Sql_Str, X_Type As String
        Try
            Dim X_Sql_Ds As New DataSet
            X_Sql_Str = "SELECT TYPE FROM GIISHEAD WHERE ref_no = '" & Replace(Trim(X_Ref_No), "'", "''") & "' and  TTYPE_CD='" & Replace(Trim(X_Tty_Code), "'", "''") & "'"
            X_Sql_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(X_Sql_Str, X_Error)
            If X_Sql_Ds.Tables(0).Rows.Count = 0 Then
                X_Error = "Record Not Found, Error Generated At PUT_DEBIT_CREDIT_IN_GIISFTR "
                ' Err.Raise inside the Try becomes an exception that the Catch below handles, so
                ' each failure path ends in the same False return.
                Err.Raise(999, 999, X_Error)
            End If
            X_Type = X_Sql_Ds.Tables(0).Rows(0).Item(0).ToString.Trim
            ' The type is trimmed before matching, so a padded TYPE column value still maps, e.g.
            ' "SR " is treated as SR and gets 'D'.
            Select Case X_Type
                Case "P", "SR", "GN", "SA", "RD", "WI"
                    X_Sql_Str = "update giisftr set debit_credit = 'D' where ref_no = '" & Replace(Trim(X_Ref_No), "'", "''") & "' and TTYPE_CD='" & Replace(Trim(X_Tty_Code), "'", "''") & "'"
                    ExecuteSQL_Current_Session_NEW(X_Sql_Str, X_Error)
                    If X_Error.Trim <> "" Then
                        Err.Raise(999, 999, X_Error)
                    End If
                Case "S", "PR", "DO", "SO", "WO"
                    X_Sql_Str = "update giisftr set debit_credit  = 'C' where ref_no = '" & Replace(Trim(X_Ref_No), "'", "''") & "' and TTYPE_CD='" & Replace(Trim(X_Tty_Code), "'", "''") & "'"
                    ExecuteSQL_Current_Session_NEW(X_Sql_Str, X_Error)
                    If X_Error.Trim <> "" Then
                        Err.Raise(999, 999, X_Error)
                    End If
                ' ST lines are split by ST_I_O: 'I' lines get 'D' and 'O' lines get 'C'; lines
                ' with any other ST_I_O keep their current value.
                Case "ST"
                    X_Sql_Str = "update giisftr  set debit_credit = 'D' where ref_no = '" & Replace(Trim(X_Ref_No), "'", "''") & "' and TTYPE_CD='" & Replace(Trim(X_Tty_Code), "'", "''") & "' AND ST_I_O='I' "
                    ExecuteSQL_Current_Session_NEW(X_Sql_Str, X_Error)
                    If X_Error.Trim <> "" Then
                        Err.Raise(999, 999, X_Error)
                    End If

                    X_Sql_Str = "update giisftr set debit_credit = 'C' where ref_no = '" & Replace(Trim(X_Ref_No), "'", "''") & "' and TTYPE_CD='" & Replace(Trim(X_Tty_Code), "'", "''") & "' AND ST_I_O='O' "
                    ExecuteSQL_Current_Session_NEW(X_Sql_Str, X_Error)
                    If X_Error.Trim <> "" Then
                        Err.Raise(999, 999, X_Error)
                    End If
                ' Any type not listed above fails the call without updating any lines.
                Case Else
                    Err.Raise(999, 999, "Error at PUT_DEBIT_CREDIT_IN_GIISFTR")

            End Select
        Catch ex As Exception
            ' The module name is put in front of the raised message, so callers see where the
            ' error came from.
            X_Error = "Module : PUT_DEBIT_CREDIT_IN_GIISFTR" & vbCrLf & ex.Message
            Return False
        End Try
        Return True
    End Function

End Class
