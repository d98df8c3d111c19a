' Builds two sales reports over settled bills in a date range: one splits each bill's value by
' item type, the other splits each item description's value by type, and each puts a grand-total
' row in front of the data rows. Each report method normalizes both bounds with Date_Filter_Value
' and creates a per-user result table. It aggregates detail lines into a second temp table,
' inserts a totals row and then the data rows, and turns NULLs into zeros before reading the final
' DataSet and dropping the temp tables. X_Filt_Date picks which head date column is filtered. The
' statements are written with '#' date delimiters, which are swapped for quotes when the SQL
' Server flag is set. X_Str is the one buffer for every statement, so the steps depend on running
' in the order written.
Imports DormeFenLib001.DormeFen_Reports
Imports DormeFenLib001.DormeFen_LIB_BAL
Imports PrisaTro.PrisaTro_General_Variables
Partial Public Class Reports

    ''' <summary>
    ''' Accepts the text if it parses as a date in the current culture or, failing that, in the
    ''' invariant culture. The parsed date is returned written month-first, which is how the
    ''' date literal in the SQL is read.
    ''' </summary>
    Private Shared Function Date_Filter_Value(ByVal X_Value As String) As String
        ' The current culture is tried first, so text with an ambiguous day and month is read the
        ' user's way; the invariant culture is only a fallback for text the current culture
        ' rejects.
        Dim X_Parsed As Date
        If Date.TryParse(X_Value, Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, X_Parsed) _
            OrElse Date.TryParse(X_Value, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, X_Parsed) Then
            ' The invariant culture pins the separators to '/' and ':' whatever the user's
            ' settings are, and the result holds no '#' or quote, so it can sit inside either
            ' delimiter once the '#' swap is done.
            Return X_Parsed.ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End If
        ' Both report methods call this before building any SQL, so a bad bound fails here before
        ' any temp table exists.
        Throw New ArgumentException("Invalid date value.", "X_Value")
    End Function

    ''' <summary>
    ''' Returns one row per bill head in the range, with Food, Beverage, Liquor and Tobacco values,
    ''' discount, net, tax figures from the head, and cash and card payments, led by a total row.
    ''' </summary>
    Function Item_Category_Bill_Wise(ByVal X_From As String, ByVal X_To As String, ByVal X_Value_Summary_Also As Boolean, ByRef X_Result_Str As String, ByVal X_Summary_no As Integer _
                                    , ByVal X_Filt_Date As String) As DataSet
        ' A date-only input parses as midnight, and the upper bound is inclusive, so a bill at
        ' 10:00 on the To day falls outside a To that was given without a time.
        X_From = Date_Filter_Value(X_From)
        X_To = Date_Filter_Value(X_To)
        Dim DSData, DSData1 As New DataSet
        Dim X_Type As String = ""
        Dim XTempFile As String
        Dim XTempFileO As String
        Dim XTempTE As String

        ' Three table names come from the user name with the suffixes "", "Cat01" and "Te"; the
        ' "Cat01" table is created by the SELECT INTO below and the "Te" table by the CREATE TABLE
        ' here.
        XTempFile = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        XTempFileO = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Cat01")
        XTempTE = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")

        Dim L_Line = "============="
        'create file for total 
        Try
        ' Holds one row per bill plus a total row keyed REF_NO 0; REF_NO_C is a text copy of the
        ' number so that the total row can be labelled later.
        X_Str = "create table " & XTempTE & "("
        X_Str = X_Str & " REF_NO FLOAT "
        X_Str = X_Str & ",REF_NO_C varchar(50) "
        X_Str = X_Str & ",FOOD_QTY  FLOAT "
        X_Str = X_Str & ",FOOD  FLOAT "
        X_Str = X_Str & ",Beverage_QTY  FLOAT "
        X_Str = X_Str & ",Beverage  FLOAT "
        X_Str = X_Str & ",Liquor_QTY  FLOAT "
        X_Str = X_Str & ",Liquor  FLOAT "
        X_Str = X_Str & ",Tobacco_QTY  FLOAT "
        X_Str = X_Str & ",Tobacco  FLOAT "
        X_Str = X_Str & ",Discount  FLOAT "
        X_Str = X_Str & ",Cash_Amt  FLOAT "
        X_Str = X_Str & ",Card_Amt  FLOAT "
        X_Str = X_Str & ",Card_Name varchar(50) "
        X_Str = X_Str & ")"
        ExecuteSQL(X_Str, X_Error)


        '********  Through ftr table 27/12/2013

        X_Str = "SELECT X.REF_NO,Z.TYPE_OF_ITEM"
        ' SELECT INTO creates XTempFileO with one row per bill and item type; TOTVALUE is the sum
        ' of quantity times rate, e.g. 2 at 50 plus 1 at 30 gives 130.
        X_Str = X_Str & ",SUM(X.QTY) AS [TOTQTY]"
        X_Str = X_Str & ", SUM(X.QTY*X.RATE) AS [TOTVALUE] "
        X_Str = X_Str & " into " & XTempFileO
        X_Str = X_Str & " FROM FI_GIISFTR_SETTLED X "
        X_Str = X_Str & " ,FI_GIISHEAD_SETTLED Y"
        X_Str = X_Str & " , FI_ITMMAST Z "
        X_Str = X_Str & " WHERE X.ItemID=Z.ItemID "
        X_Str = X_Str & " AND X.REF_NO = Y.REF_NO "
        X_Str = X_Str & " AND X.LOC_CODE = Y.LOC_CODE "
        ' "Cashier Date" filters on Cashier_Settled_Date, "Settled Date" on Settle_DT, and any
        ' other text on ref_date; both bounds are inclusive.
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

        ' The whole string is scanned, and this works because nothing but the date delimiters
        ' contains '#'.
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL(X_Str, X_Error)

        ' Each branch is an aggregate with no GROUP BY, so it yields exactly one row even when no
        ' line matches, and the four rows come back in a fixed order: Food, Beverage, Liquor,
        ' Tobacco.
        X_Str = "SELECT 'Food' as [IC],SUM(totqty),SUM(totvalue) FROM " & XTempFileO & " where TYPE_OF_ITEM='Food'"
        X_Str = X_Str & " UNION ALL "
        X_Str = X_Str & " SELECT 'Beverage' as [IC],SUM(totqty),SUM(totvalue) FROM " & XTempFileO & " where TYPE_OF_ITEM='Beverage'"
        X_Str = X_Str & " UNION ALL "
        X_Str = X_Str & " SELECT 'Liquor' as [IC],SUM(totqty),SUM(totvalue) FROM " & XTempFileO & " where TYPE_OF_ITEM='Liquor'"
        X_Str = X_Str & " UNION ALL "
        X_Str = X_Str & " SELECT 'Tobacco' as [IC],SUM(totqty),SUM(totvalue) FROM " & XTempFileO & " where TYPE_OF_ITEM='Tobacco'"

        DSData1 = GetDataSet(X_Str, X_Error, "", True)

        X_Str = "INSERT INTO " & XTempTE & "(REF_NO,FOOD_QTY,FOOD,Beverage_QTY,Beverage,Liquor_QTY,Liquor,Tobacco_QTY,Tobacco) VALUES("
        ' Rows are read by position in the union order; an empty category gives NULL sums,
        ' ToString makes them "", and Val("") gives 0.
        X_Str = X_Str & " 0," & Val(DSData1.Tables(0).Rows(0).Item(1).ToString.Trim) & "," & Val(DSData1.Tables(0).Rows(0).Item(2).ToString.Trim)
        X_Str = X_Str & " ," & Val(DSData1.Tables(0).Rows(1).Item(1).ToString.Trim) & "," & Val(DSData1.Tables(0).Rows(1).Item(2).ToString.Trim)
        X_Str = X_Str & " ," & Val(DSData1.Tables(0).Rows(2).Item(1).ToString.Trim) & "," & Val(DSData1.Tables(0).Rows(2).Item(2).ToString.Trim)
        X_Str = X_Str & " ," & Val(DSData1.Tables(0).Rows(3).Item(1).ToString.Trim) & "," & Val(DSData1.Tables(0).Rows(3).Item(2).ToString.Trim)
        X_Str = X_Str & ")"
        ExecuteSQL(X_Str, X_Error)

        '***************************************

        X_Str = "INSERT INTO " & XTempTE & "(REF_NO,FOOD_QTY,FOOD,Beverage_QTY,Beverage,Liquor_QTY,Liquor,Tobacco_QTY,Tobacco,Discount,Cash_Amt,Card_Amt,Card_Name) "
        ' Every head in the range gets a row, with each category filled from XTempFileO by bill
        ' and type.
        X_Str = X_Str & " SELECT REF_NO "
        X_Str = X_Str & ",(SELECT TOTQTY FROM " & XTempFileO & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Food') as [FOOD_QTY]"
        X_Str = X_Str & ",(SELECT TOTVALUE FROM " & XTempFileO & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Food') as [Food]"
        X_Str = X_Str & ",(SELECT TOTQTY FROM " & XTempFileO & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Beverage') as [Beverage_QTY]"
        X_Str = X_Str & ",(SELECT TOTVALUE FROM " & XTempFileO & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Beverage') as [Beverage]"
        X_Str = X_Str & ",(SELECT TOTQTY FROM " & XTempFileO & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Liquor') as [Liquor_QTY]"
        X_Str = X_Str & ",(SELECT TOTVALUE FROM " & XTempFileO & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Liquor') as [Liquor]"
        X_Str = X_Str & ",(SELECT TOTQTY FROM " & XTempFileO & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Tobacco') as [Tobacco_QTY]"
        X_Str = X_Str & ",(SELECT TOTVALUE FROM " & XTempFileO & " x WHERE X.REF_NO=Y.REF_NO AND X.TYPE_OF_ITEM='Tobacco') as [Tobacco]"
        ' Discount comes straight from the head, not from the detail lines.
        X_Str = X_Str & ",Discount_Amount "
        ' Payment code 1 counts as cash and every code above 1 as card, each summed per bill and
        ' location.
        X_Str = X_Str & ",(select sum(BC_AmountPaid) from FI_Payment_SETTLED where Payment_Code = 1 and "
        X_Str = X_Str & " invoice_id = y.ref_no and FI_Payment_SETTLED.loc_code = Y.LOC_CODE) "
        X_Str = X_Str & ",(select sum(BC_AmountPaid) from FI_Payment_SETTLED where Payment_Code > 1 and "
        X_Str = X_Str & " invoice_id = y.ref_no and FI_Payment_SETTLED.loc_code = Y.LOC_CODE) "
        ' When a bill has several non-cash payments, TOP 1 without ORDER BY returns the name of
        ' just one of them.
        X_Str = X_Str & ",(select top 1 name from FI_Payment_Method_Master a ,FI_Payment_SETTLED b where a.code =b.Payment_Code and  Payment_Code > 1 and "
        X_Str = X_Str & " invoice_id = y.ref_no and b.loc_code = Y.LOC_CODE) "
        ' The row source is the head table alone, so a bill with no matching detail lines still
        ' gets a row, with NULL in every category.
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

        ' These must run before the final SELECT, because in SQL a single NULL turns
        ' FOOD+Beverage+Tobacco+Liquor into NULL; the total row also needs 0 in Discount, Cash_Amt
        ' and Card_Amt, which its INSERT left empty.
        X_Str = "UPDATE " & XTempTE & " SET FOOD_QTY=0 WHERE FOOD_QTY IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET FOOD=0 WHERE FOOD IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Beverage_QTY=0 WHERE Beverage_QTY IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Beverage=0 WHERE Beverage IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Liquor_QTY=0 WHERE Liquor_QTY IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Liquor=0 WHERE Liquor IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Tobacco_QTY=0 WHERE Tobacco_QTY IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Tobacco=0 WHERE Tobacco IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Discount=0 WHERE Discount IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Cash_Amt=0 WHERE Cash_Amt IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Card_Amt=0 WHERE Card_Amt IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Card_Name='' WHERE Card_Name IS NULL"
        ExecuteSQL(X_Str, X_Error)

        ' The total row holds 0 in these columns by this point, so each sum equals the sum over
        ' the bills alone and nothing is counted twice.
        X_Str = "select sum(Cash_Amt),sum(Discount),sum(Card_Amt) from  "
        X_Str = X_Str & XTempTE
        DSData1 = GetDataSet(X_Str, X_Error, "", True)
        X_Str = "update " & XTempTE & " set "
        X_Str = X_Str & " Cash_Amt = " & Val(DSData1.Tables(0).Rows(0).Item(0).ToString.Trim)
        X_Str = X_Str & ",Discount = " & Val(DSData1.Tables(0).Rows(0).Item(1).ToString.Trim)
        X_Str = X_Str & ",Card_Amt = " & Val(DSData1.Tables(0).Rows(0).Item(2).ToString.Trim)
        X_Str = X_Str & " where ref_no=0"
        ExecuteSQL(X_Str, X_Error)
        ' Copies every number into the text column; the 'Total' label has to come after this copy,
        ' or the copy would overwrite it with "0".
        X_Str = "update " & XTempTE & " set "
        X_Str = X_Str & " ref_no_c = ref_no "

        ExecuteSQL(X_Str, X_Error)
        X_Str = "update " & XTempTE & " set "
        X_Str = X_Str & " ref_no_c = 'Total'"
        X_Str = X_Str & " where ref_no=0"
        ExecuteSQL(X_Str, X_Error)

        X_Str = "SELECT ref_no_c as [Bill],FOOD,Beverage,Liquor,Tobacco"
        ' For a bill with Food 100, Beverage 30 and Discount 10, Total is 130 and NetAmt is 120.
        X_Str = X_Str & ",(FOOD+Beverage+Tobacco+Liquor) AS [Total]"
        X_Str = X_Str & ",Discount "
        X_Str = X_Str & ",(FOOD+Beverage+Tobacco+Liquor-Discount) AS [NetAmt]"
        'Tax Preview 28 Dec 2012
        X_Str = X_Str & ",(select INV_Amount_WO_TAX from fi_giishead_settled where ref_no=a.ref_no) as [AmountWithoutVAT]"
        ' The tax columns are looked up from the head by REF_NO and are not computed from the
        ' category columns; the total row looks up REF_NO 0.
        X_Str = X_Str & ",(select TAX1_AMOUNT from fi_giishead_settled where ref_no=a.ref_no) as [TaxAmount]"
        X_Str = X_Str & ",(select INV_Amount_WT_TAX from fi_giishead_settled where ref_no=a.ref_no) as [AmountWithVAT]"
        X_Str = X_Str & ",Cash_Amt as [Cash]"
        X_Str = X_Str & ",Card_Amt as [Card]"
        X_Str = X_Str & ",Card_Name as [CardName]"
        X_Str = X_Str & " From " & XTempTE & " a"
        ' The total row, REF_NO 0, sorts ahead of any bill with a positive number.
        X_Str = X_Str & " order by ref_no "
        DSData = GetDataSet(X_Str, X_Error, "", True)
        Finally
        ' The drops run in Finally, so they also run when a step above throws.
        X_Str = "drop table " & XTempTE
        ExecuteSQL(X_Str, X_Error)
        X_Str = "drop table " & XTempFileO
        ExecuteSQL(X_Str, X_Error)
        X_Str = "drop table " & XTempFile
        ExecuteSQL(X_Str, X_Error)
        End Try

        ' Reached only when the Try finished, so DSData holds the final SELECT; any exception
        ' propagates once the Finally drops have run.
        Item_Category_Bill_Wise = DSData
        Exit Function

    End Function

    Function Item_Category_Item_Wise(ByVal X_From As String, ByVal X_To As String, ByVal X_Value_Summary_Also As Boolean, ByRef X_Result_Str As String, ByVal X_Summary_no As Integer _
                                , ByVal X_Filt_Date As String) As DataSet
        X_From = Date_Filter_Value(X_From)
        X_To = Date_Filter_Value(X_To)
        Dim DSData, DSData1 As New DataSet
        Dim X_Type As String = ""
        Dim XTempFile As String
        Dim XTempFileO As String
        Dim XTempTE As String

        XTempFile = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        XTempFileO = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Cat01")
        XTempTE = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")

        Dim L_Line = "============="
        'create file for total 
        X_Str = "create table " & XTempTE & "("
        ' The Access flag picks varchar for the description column, and any other database gets
        ' nvarchar.
        If M_MS_Access_Database = True Then
            X_Str = X_Str & "Item_desc varchar(100) "
        Else
            X_Str = X_Str & "Item_desc nvarchar(100) "
        End If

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


        '********  Through ftr table 27/12/2013

        X_Str = "SELECT Z.item_desc,Z.TYPE_OF_ITEM"
        ' Here the group is by item description and type instead of by bill, so each description
        ' holds the range total for each of its types.
        X_Str = X_Str & ",SUM(X.QTY) AS [TOTQTY]"
        X_Str = X_Str & ", SUM(X.QTY*X.RATE) AS [TOTVALUE] "
        X_Str = X_Str & " into " & XTempFileO
        X_Str = X_Str & " FROM FI_GIISFTR_SETTLED X "
        X_Str = X_Str & " ,FI_GIISHEAD_SETTLED Y"
        X_Str = X_Str & " , FI_ITMMAST Z "
        X_Str = X_Str & " WHERE X.ItemID=Z.ItemID "
        X_Str = X_Str & " AND X.REF_NO = Y.REF_NO "
        X_Str = X_Str & " AND X.LOC_CODE = Y.LOC_CODE "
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
        X_Str = X_Str & " GROUP BY Z.item_desc,Z.TYPE_OF_ITEM"

        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL(X_Str, X_Error)

        ' Same one-row-per-branch union as the bill report, but in the order Food, Beverage,
        ' Tobacco, then a fourth row that sums head discounts.
        X_Str = "SELECT 'Food' as [IC],SUM(totqty),SUM(totvalue) FROM " & XTempFileO & " where TYPE_OF_ITEM='Food'"
        X_Str = X_Str & " UNION ALL "
        X_Str = X_Str & " SELECT 'Beverage' as [IC],SUM(totqty),SUM(totvalue) FROM " & XTempFileO & " where TYPE_OF_ITEM='Beverage'"
        X_Str = X_Str & " UNION ALL "
        X_Str = X_Str & " SELECT 'Tobacco' as [IC],SUM(totqty),SUM(totvalue) FROM " & XTempFileO & " where TYPE_OF_ITEM='Tobacco'"
        X_Str = X_Str & " UNION ALL "
        ' The discount row puts 0 in the quantity column and applies the same date filter to the
        ' head table directly, because discounts are held per bill, not per line.
        X_Str = X_Str & " SELECT 'Discount' as [IC],0,SUM(Discount_Amount) FROM FI_GIISHEAD_SETTLED "
        If X_Filt_Date = "Cashier Date" Then
            X_Str = X_Str & " where   Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and   Cashier_Settled_Date  <=#" & X_To & "#"
        ElseIf X_Filt_Date = "Settled Date" Then
            X_Str = X_Str & " where   Settle_DT  >=#" & X_From & "#"
            X_Str = X_Str & " and   Settle_DT  <=#" & X_To & "#"
        Else
            X_Str = X_Str & " where   ref_date  >=#" & X_From & "#"
            X_Str = X_Str & " and   ref_date  <=#" & X_To & "#"
        End If

        ' The swap covers the whole union, including the discount branch's dates.
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        DSData1 = GetDataSet(X_Str, X_Error, "", True)

        ' '0' marks the total row in the text key; the fourth union row supplies only its value
        ' column, which becomes Discount.
        X_Str = "INSERT INTO " & XTempTE & "(item_desc,FOOD_QTY,FOOD,Beverage_QTY,Beverage,Tobacco_QTY,Tobacco,Discount) VALUES("
        X_Str = X_Str & " '0'," & Val(DSData1.Tables(0).Rows(0).Item(1).ToString.Trim) & "," & Val(DSData1.Tables(0).Rows(0).Item(2).ToString.Trim)
        X_Str = X_Str & " ," & Val(DSData1.Tables(0).Rows(1).Item(1).ToString.Trim) & "," & Val(DSData1.Tables(0).Rows(1).Item(2).ToString.Trim)
        X_Str = X_Str & " ," & Val(DSData1.Tables(0).Rows(2).Item(1).ToString.Trim) & "," & Val(DSData1.Tables(0).Rows(2).Item(2).ToString.Trim)
        X_Str = X_Str & " ," & Val(DSData1.Tables(0).Rows(3).Item(2).ToString.Trim)
        X_Str = X_Str & ")"
        ExecuteSQL(X_Str, X_Error)
        '**************************************

        X_Str = "INSERT INTO " & XTempTE & "(Item_Desc,FOOD_QTY,FOOD,Beverage_QTY,Beverage,Tobacco_QTY,Tobacco) "
        ' Z is the settled detail table in this statement, and grouping by its ITEM_DESC gives one
        ' row per description that sold in the range; the values come from XTempFileO, matched by
        ' description text.
        X_Str = X_Str & " SELECT Item_Desc "
        X_Str = X_Str & ",(SELECT TOTQTY FROM " & XTempFileO & " x WHERE X.item_desc=Z.item_desc AND X.TYPE_OF_ITEM='Food') as [FOOD_QTY]"
        X_Str = X_Str & ",(SELECT TOTVALUE FROM " & XTempFileO & " x WHERE X.item_desc=Z.item_desc AND X.TYPE_OF_ITEM='Food') as [Food]"
        X_Str = X_Str & ",(SELECT TOTQTY FROM " & XTempFileO & " x WHERE X.item_desc=Z.item_desc AND X.TYPE_OF_ITEM='Beverage') as [Beverage_QTY]"
        X_Str = X_Str & ",(SELECT TOTVALUE FROM " & XTempFileO & " x WHERE X.item_desc=Z.item_desc AND X.TYPE_OF_ITEM='Beverage') as [Beverage]"
        X_Str = X_Str & ",(SELECT TOTQTY FROM " & XTempFileO & " x WHERE X.item_desc=Z.item_desc AND X.TYPE_OF_ITEM='Tobacco') as [Tobacco_QTY]"
        X_Str = X_Str & ",(SELECT TOTVALUE FROM " & XTempFileO & " x WHERE X.item_desc=Z.item_desc AND X.TYPE_OF_ITEM='Tobacco') as [Tobacco]"
        X_Str = X_Str & " FROM FI_GIISHEAD_SETTLED Y "
        X_Str = X_Str & ",FI_GIISFTR_SETTLED Z "
        X_Str = X_Str & " WHERE Y.REF_NO=Z.REF_NO"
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
        X_Str = X_Str & " GROUP BY Z.ITEM_DESC"
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL(X_Str, X_Error)

        ' Zeroes the NULLs so that the additions in the final SELECT yield numbers rather than
        ' NULL.
        X_Str = "UPDATE " & XTempTE & " SET FOOD_QTY=0 WHERE FOOD_QTY IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET FOOD=0 WHERE FOOD IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Beverage_QTY=0 WHERE Beverage_QTY IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Beverage=0 WHERE Beverage IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Tobacco_QTY=0 WHERE Tobacco_QTY IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Tobacco=0 WHERE Tobacco IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Discount=0 WHERE Discount IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Cash_Amt=0 WHERE Cash_Amt IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Card_Amt=0 WHERE Card_Amt IS NULL"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Card_Name='' WHERE Card_Name IS NULL"
        ExecuteSQL(X_Str, X_Error)

        ' Only the total row has a non-zero Discount here, so the sum writes back the same
        ' discount; Cash_Amt and Card_Amt are never filled in this report and stay 0.
        X_Str = "select sum(Cash_Amt),sum(Discount),sum(Card_Amt) from  "
        X_Str = X_Str & XTempTE
        DSData1 = GetDataSet(X_Str, X_Error, "", True)
        X_Str = "update " & XTempTE & " set "
        X_Str = X_Str & " Cash_Amt = " & Val(DSData1.Tables(0).Rows(0).Item(0).ToString.Trim)
        X_Str = X_Str & ",Discount = " & Val(DSData1.Tables(0).Rows(0).Item(1).ToString.Trim)
        X_Str = X_Str & ",Card_Amt = " & Val(DSData1.Tables(0).Rows(0).Item(2).ToString.Trim)
        ' This has to match the '0' key before the relabel just below changes it.
        X_Str = X_Str & " where ITEM_DESC='0'"
        ExecuteSQL(X_Str, X_Error)
        X_Str = "UPDATE " & XTempTE & " SET Item_desc='@Total' WHERE Item_desc='0'"
        ExecuteSQL(X_Str, X_Error)

        X_Str = "SELECT ITEM_DESC as [ITEM NAME],FOOD,Beverage,Tobacco"
        ' For an item with Food 40 and nothing else, Total and NetAmt are both 40, since item rows
        ' carry Discount 0; only the total row subtracts the discount.
        X_Str = X_Str & ",(FOOD+Beverage+Tobacco) AS [Total]"
        X_Str = X_Str & ",Discount "
        X_Str = X_Str & ",(FOOD+Beverage+Tobacco-Discount) AS [NetAmt]"
        X_Str = X_Str & " From " & XTempTE
        X_Str = X_Str & " order by ITEM_DESC "
        DSData = GetDataSet(X_Str, X_Error, "", True)
        ' The temp tables are dropped after the result has been read into DSData.
        X_Str = "drop table " & XTempTE
        ExecuteSQL(X_Str, X_Error)
        X_Str = "drop table " & XTempFileO
        ExecuteSQL(X_Str, X_Error)
        X_Str = "drop table " & XTempFile
        ExecuteSQL(X_Str, X_Error)

        ' Returns the DataSet that the final SELECT read before the drops.
        Item_Category_Item_Wise = DSData
        Exit Function

    End Function

End Class
