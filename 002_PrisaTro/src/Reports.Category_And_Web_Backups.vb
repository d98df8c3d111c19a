' Two report routines on the partial Reports class. The first builds a per-bill sales breakdown
' for a date range. It splits each bill's sales into Food, Beverage and Tobacco and adds discount,
' cash and card amounts, staging the work in temporary tables that it creates and drops within the
' same call. A totals row is stored with REF_NO 0, so it sorts ahead of positive bill numbers. The
' second gathers today's figures for an online web report by calling a chain of helpers in a fixed
' order. It stops at the first helper that leaves a non-empty error string.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Image
Imports Utility
Imports System
Imports System.Data
Imports System.Data.Common
Imports Microsoft.SqlServer
Imports C1.C1Excel
Imports Newtonsoft.Json
Imports System.Windows.Forms

Partial Public Class Reports

    ''' <summary>
    ''' Returns one table with a row per settled bill in the range plus a 'Total' row. The SQL text
    ''' and error go into X_Str and X_Error, which are not declared here, so they are shared with
    ''' other code in the class.
    ''' </summary>
    Function Item_Category_Bill_Wise_Backup06_09_2022(X_From As String, X_To As String,
                                    X_Value_Summary_Also As Boolean,
                                    ByRef X_Result_Str As String, X_Summary_no As Integer, X_Filt_Date As String) As DataSet

        Dim DS_Chk As New DataSet
        Dim DS_Result As New DataSet
        Dim X_Hdr As String = ""


        ' Table names are generated per user so concurrent users do not collide. Cat01 holds
        ' per-bill, per-item-type sums, and Te holds the rows of the final report.
        Dim X_Temp As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Temp_Cat01 As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True,
                                                                    "Cat01")

        Dim X_Temp_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True,
                                                                    "Te")

        Dim Y As String = "============="

        ' Quotes and # are stripped because the dates are wrapped in # delimiters below, and on
        ' SQL Server those become single quotes. A stray delimiter in the input would otherwise
        ' end the literal early.
        X_From = Replace(Replace(X_From, "'", ""), "#", "")
        X_To = Replace(Replace(X_To, "'", ""), "#", "")

        ' REF_NO is numeric for sorting, while REF_NO_C holds the text shown in the Bill column,
        ' so the totals row can read 'Total'.
        X_Str = "create table " & X_Temp_Table & "("
        X_Str = X_Str & " REF_NO FLOAT "
        X_Str = X_Str & ",REF_NO_C varchar(50) "

        X_Str = X_Str & ",FOOD_QTY  FLOAT "
        X_Str = X_Str & ",FOOD  FLOAT "

        X_Str = X_Str & ",Beverage_QTY  FLOAT "
        X_Str = X_Str & ",Beverage  FLOAT "

        X_Str = X_Str & ",Tobacco_QTY  FLOAT "
        X_Str = X_Str & ",Tobacco  FLOAT "

        X_Str = X_Str & ",Discount  FLOAT "
        X_Str = X_Str & ",Cash_Amt  FLOAT "
        X_Str = X_Str & ",Card_Amt  FLOAT "
        X_Str = X_Str & ",Card_Name varchar(50) "
        X_Str = X_Str & ")"

        ExecuteSQL(X_Str, X_Error)

        ' SELECT INTO creates Cat01 with one row per bill and item type, holding summed quantity
        ' and quantity×rate. Header and line are matched on both REF_NO and LOC_CODE.
        X_Str = "SELECT X.REF_NO,Z.TYPE_OF_ITEM"

        X_Str = X_Str & ",SUM(X.QTY) AS [TOTQTY]"
        X_Str = X_Str & ", SUM(X.QTY*X.RATE) AS [TOTVALUE] "
        X_Str = X_Str & " into " & X_Temp_Cat01
        X_Str = X_Str & " FROM FI_GIISFTR_SETTLED X "
        X_Str = X_Str & " ,FI_GIISHEAD_SETTLED Y"
        X_Str = X_Str & " , FI_ITMMAST Z "

        X_Str = X_Str & " WHERE X.ItemID=Z.ItemID "

        X_Str = X_Str & " AND X.REF_NO = Y.REF_NO "
        X_Str = X_Str & " AND X.LOC_CODE = Y.LOC_CODE "


        ' "Cashier Date" filters on Cashier_Settled_Date, "Settled Date" on Settle_DT, and any
        ' other value on ref_date. Both bounds are inclusive.
        If X_Filt_Date = "Cashier Date" Then
            X_Str = X_Str & " and   y.Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and   y.Cashier_Settled_Date  <=#" & X_To & "#"
        ElseIf X_Filt_Date = "Settled Date" Then
            X_Str = X_Str & " and   y.Settle_DT  >=#" & X_From & "#"
            X_Str = X_Str & " and   y.Settle_DT  <=#" & X_To & "#"
        Else
            X_Str = X_Str & " and   y.ref_date  >=#" & X_From & "#"
            X_Str = X_Str & " and   y.ref_date  <=#" & X_To & "#"
        End If
        X_Str = X_Str & " GROUP BY X.REF_NO,Z.TYPE_OF_ITEM"

        ' For SQL Server, #from# becomes 'from'. Otherwise the # date literals are left as they
        ' are.
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL(X_Str, X_Error)

        ' Yields three grand-total rows in the order Food, Beverage, Tobacco. A type with no sales
        ' gives NULL sums, which ToString turns into "" and Val turns into 0.
        X_Str = "SELECT 'Food' as [IC],SUM(totqty),SUM(totvalue) FROM " & X_Temp_Cat01 & " where TYPE_OF_ITEM='Food'"
        X_Str = X_Str & " UNION ALL "
        X_Str = X_Str & " SELECT 'Beverage' as [IC],SUM(totqty),SUM(totvalue) FROM " & X_Temp_Cat01 & " where TYPE_OF_ITEM='Beverage'"
        X_Str = X_Str & " UNION ALL "
        X_Str = X_Str & " SELECT 'Tobacco' as [IC],SUM(totqty),SUM(totvalue) FROM " & X_Temp_Cat01 & " where TYPE_OF_ITEM='Tobacco'"

        DS_Chk = GetDataSet(X_Str, X_Error, "", True)

        ' The totals row is inserted first with only the category columns. Its discount, cash and
        ' card amounts stay NULL until they are zeroed and filled in below.
        X_Str = "INSERT INTO " & X_Temp_Table & "(REF_NO,FOOD_QTY,FOOD,Beverage_QTY,Beverage,Tobacco_QTY,Tobacco) VALUES("
        X_Str = X_Str & " 0," & Val(DS_Chk.Tables(0).Rows(0).Item(1).ToString.Trim) & "," & Val(DS_Chk.Tables(0).Rows(0).Item(2).ToString.Trim)
        X_Str = X_Str & " ," & Val(DS_Chk.Tables(0).Rows(1).Item(1).ToString.Trim) & "," & Val(DS_Chk.Tables(0).Rows(1).Item(2).ToString.Trim)
        X_Str = X_Str & " ," & Val(DS_Chk.Tables(0).Rows(2).Item(1).ToString.Trim) & "," & Val(DS_Chk.Tables(0).Rows(2).Item(2).ToString.Trim)
        X_Str = X_Str & ")"

        ExecuteSQL(X_Str, X_Error)

        ' One row is added per bill header in the range, whether or not it has item lines. Each
        ' correlated subquery returns NULL when the bill has no items of that type. Cash is the
        ' sum for Payment_Code 1, card is the sum for every higher code, and CardName takes just
        ' one method name via top 1.
        X_Str = "INSERT INTO " & X_Temp_Table & "(REF_NO,FOOD_QTY,FOOD,Beverage_QTY,Beverage,Tobacco_QTY,Tobacco,Discount,Cash_Amt,Card_Amt,Card_Name) "

        X_Str = X_Str & " SELECT REF_NO "
        X_Str = X_Str & ",(SELECT TOTQTY FROM " & X_Temp_Cat01 & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Food') as [FOOD_QTY]"
        X_Str = X_Str & ",(SELECT TOTVALUE FROM " & X_Temp_Cat01 & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Food') as [Food]"
        X_Str = X_Str & ",(SELECT TOTQTY FROM " & X_Temp_Cat01 & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Beverage') as [Beverage_QTY]"
        X_Str = X_Str & ",(SELECT TOTVALUE FROM " & X_Temp_Cat01 & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Beverage') as [Beverage]"
        X_Str = X_Str & ",(SELECT TOTQTY FROM " & X_Temp_Cat01 & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Tobacco') as [Tobacco_QTY]"
        X_Str = X_Str & ",(SELECT TOTVALUE FROM " & X_Temp_Cat01 & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Tobacco') as [Tobacco]"

        X_Str = X_Str & ",Discount_Amount "
        X_Str = X_Str & ",(select sum(BC_AmountPaid) from FI_Payment_SETTLED where Payment_Code = 1 and "
        X_Str = X_Str & " invoice_id = y.ref_no and FI_Payment_SETTLED.loc_code = Y.LOC_CODE) "
        X_Str = X_Str & ",(select sum(BC_AmountPaid) from FI_Payment_SETTLED where Payment_Code > 1 and "
        X_Str = X_Str & " invoice_id = y.ref_no and FI_Payment_SETTLED.loc_code = Y.LOC_CODE) "
        X_Str = X_Str & ",(select top 1 name from FI_Payment_Method_Master a ,FI_Payment_SETTLED b where a.code =b.Payment_Code and  Payment_Code > 1 and "
        X_Str = X_Str & " invoice_id = y.ref_no and b.loc_code = Y.LOC_CODE) "

        X_Str = X_Str & " FROM FI_GIISHEAD_SETTLED Y"

        If X_Filt_Date = "Cashier Date" Then
            X_Str = X_Str & " WHERE   y.Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and   y.Cashier_Settled_Date  <=#" & X_To & "#"
        ElseIf X_Filt_Date = "Settled Date" Then
            X_Str = X_Str & " WHERE   y.Settle_DT  >=#" & X_From & "#"
            X_Str = X_Str & " and   y.Settle_DT  <=#" & X_To & "#"
        Else
            X_Str = X_Str & " WHERE   y.ref_date  >=#" & X_From & "#"
            X_Str = X_Str & " and   y.ref_date  <=#" & X_To & "#"
        End If

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL(X_Str, X_Error)

        ' Replacing NULLs with 0 is required because the final select adds and subtracts these
        ' columns, and any NULL operand would make Total and NetAmt NULL.
        X_Str = "UPDATE " & X_Temp_Table & " SET FOOD_QTY=0 WHERE FOOD_QTY IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & X_Temp_Table & " SET FOOD=0 WHERE FOOD IS NULL"
        ExecuteSQL(X_Str, X_Error)

        X_Str = "UPDATE " & X_Temp_Table & " SET Beverage_QTY=0 WHERE Beverage_QTY IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & X_Temp_Table & " SET Beverage=0 WHERE Beverage IS NULL"
        ExecuteSQL(X_Str, X_Error)

        X_Str = "UPDATE " & X_Temp_Table & " SET Tobacco_QTY=0 WHERE Tobacco_QTY IS NULL"
        ExecuteSQL(X_Str, X_Error)

        X_Str = "UPDATE " & X_Temp_Table & " SET Tobacco=0 WHERE Tobacco IS NULL"
        ExecuteSQL(X_Str, X_Error)


        X_Str = "UPDATE " & X_Temp_Table & " SET Discount=0 WHERE Discount IS NULL"
        ExecuteSQL(X_Str, X_Error)

        X_Str = "UPDATE " & X_Temp_Table & " SET Cash_Amt=0 WHERE Cash_Amt IS NULL"
        ExecuteSQL(X_Str, X_Error)

        X_Str = "UPDATE " & X_Temp_Table & " SET Card_Amt=0 WHERE Card_Amt IS NULL"
        ExecuteSQL(X_Str, X_Error)

        ' An empty Card_Name shows as blank instead of NULL in the result.
        X_Str = "UPDATE " & X_Temp_Table & " SET Card_Name='' WHERE Card_Name IS NULL"
        ExecuteSQL(X_Str, X_Error)

        ' The totals row's discount, cash and card are now 0, so these sums cover exactly the bill
        ' rows.
        X_Str = "select sum(Cash_Amt),sum(Discount),sum(Card_Amt) from  "
        X_Str = X_Str & X_Temp_Table

        DS_Chk = GetDataSet(X_Str, X_Error, "", True)

        X_Str = "update " & X_Temp_Table & " set "
        X_Str = X_Str & " Cash_Amt = " & Val(DS_Chk.Tables(0).Rows(0).Item(0).ToString.Trim)
        X_Str = X_Str & ",Discount = " & Val(DS_Chk.Tables(0).Rows(0).Item(1).ToString.Trim)
        X_Str = X_Str & ",Card_Amt = " & Val(DS_Chk.Tables(0).Rows(0).Item(2).ToString.Trim)

        X_Str = X_Str & " where ref_no=0"

        ExecuteSQL(X_Str, X_Error)

        ' Every row first gets its number as text. The totals row is then relabelled, so this
        ' order must stay as it is, or the second update would be overwritten.
        X_Str = "update " & X_Temp_Table & " set "
        X_Str = X_Str & " ref_no_c = ref_no "
        ExecuteSQL(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set "
        X_Str = X_Str & " ref_no_c = 'Total'"
        X_Str = X_Str & " where ref_no=0"

        ExecuteSQL(X_Str, X_Error)

        ' Total is Food+Beverage+Tobacco and NetAmt subtracts the discount. For example, Food 100,
        ' Beverage 40, Tobacco 0 and Discount 10 give Total 140 and NetAmt 130.
        X_Str = "SELECT ref_no_c as [Bill],FOOD,Beverage,Tobacco"
        X_Str = X_Str & ",(FOOD+Beverage+Tobacco) AS [Total]"
        X_Str = X_Str & ",Discount "
        X_Str = X_Str & ",(FOOD+Beverage+Tobacco-Discount) AS [NetAmt]"
        X_Str = X_Str & ",Cash_Amt as [Cash]"
        X_Str = X_Str & ",Card_Amt as [Card]"
        X_Str = X_Str & ",Card_Name as [CardName]"

        X_Str = X_Str & " From " & X_Temp_Table

        X_Str = X_Str & " order by ref_no "

        DS_Result = GetDataSet(X_Str, X_Error, "", True)

        ' The result is already loaded into DS_Result, so the staging tables can be dropped before
        ' returning.
        X_Str = "drop table " & X_Temp_Table
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop table " & X_Temp_Cat01
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop table " & X_Temp
        ExecuteSQL(X_Str, X_Error)

        Return DS_Result

    End Function

    ''' <summary>
    ''' Fills each ByRef output from a helper and returns True only when every checked helper left
    ''' X_Error empty. On False, X_Error carries the first failure message, and the outputs set so
    ''' far keep their values.
    ''' </summary>
    Function GetReportForOnLineWeb_OLD(ByRef X_ToDayTotalSaleAmount As Double,
                                   ByRef X_ToDayRunningSaleAmount As Double,
                                    ByRef X_ToDayCashierINOutDetails As String,
                                    ByRef X_RDineIn_Amt As Double,
                                    ByRef X_RTakeAway_Amt As Double,
                                    ByRef X_RDelivery_Amt As Double,
                                    ByRef X_RCorporate_Amt As Double,
                                    ByRef X_RDriveTh_Amt As Double,
                                     ByRef X_LastInvNo As Long,
                                     ByRef X_LastInvoiceDT As String,
                                     ByRef X_ToDayLast_Sync_DT As String,
                                         ByRef X_ToDayTotalExpenseAmount As Double,
                                         ByRef X_ToDayTotalOrders As Int16,
                                        ByRef X_ToDayVoidItems As Int16,
                                         ByRef X_Error As String) As Boolean



        X_ToDayTotalSaleAmount = ToDayTotalSaleAmount(X_Error)
        ' This helper signals failure by returning False and leaving its message in the output
        ' string, which is copied into X_Error. The check below covers both this call and the
        ' total sale amount call.
        If ToDayCashierINOutDetails(X_ToDayCashierINOutDetails) = False Then
            X_Error = X_ToDayCashierINOutDetails.Trim
        End If
        If Trim(X_Error) <> "" Then
            Return False
        End If
        ' X_Error is cleared before each helper so a leftover message is not mistaken for a new
        ' failure.
        X_Error = ""
        X_ToDayRunningSaleAmount = ToDayRunningSaleAmount(X_Error)

        If Trim(X_Error) <> "" Then
            Return False
        End If


        ' The running sale amount is split into dine-in, takeaway, delivery, corporate and
        ' drive-through amounts through the ByRef arguments.
        ToDayRunningSaleAmount_BreakUp(X_RDineIn_Amt,
                                       X_RTakeAway_Amt,
                                       X_RDelivery_Amt,
                                       X_RCorporate_Amt,
                                       X_RDriveTh_Amt,
                                       X_Error)


        If Trim(X_Error) <> "" Then
            Return False
        End If

        X_Error = ""


        ' Supplies the number and date of the last invoice through the ByRef arguments.
        ToDayLastInvoiceDetail(X_LastInvNo,
                             X_LastInvoiceDT,
                             X_Error)

        If Trim(X_Error) <> "" Then
            Return False
        End If

        X_Error = ""

        X_ToDayLast_Sync_DT = ""
        ' Any error from the sync-date lookup is cleared without a check, so a failure here does
        ' not stop the report.
        X_ToDayLast_Sync_DT = ToDayLast_Sync_DT(X_Error)

        X_Error = ""

        X_ToDayTotalExpenseAmount = ToDayTotalExpenseAmount(X_Error)

        If Trim(X_Error) <> "" Then
            Return False
        End If

        X_Error = ""

        ' Order and void-item counts are returned as Int16.
        X_ToDayTotalOrders = ToDayTotalOrders(X_Error)

        If Trim(X_Error) <> "" Then
            Return False
        End If

        X_Error = ""

        X_ToDayVoidItems = ToDayVoidItems(X_Error)

        If Trim(X_Error) <> "" Then
            Return False
        End If

        Return True


    End Function

End Class
