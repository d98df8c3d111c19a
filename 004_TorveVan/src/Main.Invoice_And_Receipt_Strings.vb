' Builds the SQL that bill and receipt printing reads for the invoice whose number is in
' XXX_Invoice_No. Each builder first copies that invoice's detail lines into the table named by
' X_GIISFTR_TMP with SELECT ... INTO. The copy is either summed per item or kept line by line,
' depending on the items on the bill. The builder then returns a query that joins the header to
' the detail lines, with provider, item and caller lookups. SELECT ... INTO fails when the target
' table already exists, and only M_Proc_Make_Receipt_String drops it first.
' M_Company_Data.Bill_Receipt_Print_Style decides which copy runs and which detail table the
' returned query joins.
Imports System.Drawing.Printing
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports Microsoft.Win32
Partial Module Main

    ''' <summary>
    ''' X_Request_Mode "" becomes "Bill". "Receipt" redirects every statement to the _SETTLED header
    ''' and detail tables. Any other value keeps the live tables. The returned text is not run here,
    ''' and the temp table is left in place for it.
    ''' </summary>
    Public Function M_Proc_Make_Invoice_String(ByVal X_GIISFTR_TMP As String, ByVal X_Request_Mode As String) As String
        If X_Request_Mode = "" Then
            X_Request_Mode = "Bill"
        End If
        Dim SQL As String = ""
        Dim ERR_DESC As String = ""
        Dim M_DataSet As New DataSet
        Dim SQL1 As String = ""
        Dim SqlForZeroAmountBill As String = ""
        ' True when the header's Net_Amount is 0. For such a bill, zero-rate and zero-quantity
        ' lines are kept so that something still prints.
        Dim Is_No_Charge_Bill_Flg As Boolean = False
        ' Set True only when the line-by-line copy is chosen. It adds ComboID to the final query
        ' and changes its sort.
        Dim X_Contails_Combo_Item As Boolean = False
        ' XXX_Invoice_No is placed in the SQL without quotes, so it must be a numeric literal for
        ' these statements to parse.
        SQL = "select Net_Amount" _
        & " from FI_GIISHEAD WHERE REF_NO=" & XXX_Invoice_No.Trim
        If X_Request_Mode = "Receipt" Then
            ' Plain, case-sensitive text substitution over the whole statement. Lower-case names
            ' such as fi_itmmast are untouched, and a temp table name containing FI_GIISFTR would
            ' be renamed too.
            SQL = SQL.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQL = SQL.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        M_DataSet = GetDataSet(SQL, ERR_DESC, "", True)
        If M_DataSet.Tables(0).Rows.Count > 0 Then
            ' Val turns empty or non-numeric text into 0. When the header row is missing, the flag
            ' stays False.
            If Val(M_DataSet.Tables(0).Rows(0).Item(0).ToString) = 0 Then
                Is_No_Charge_Bill_Flg = True
            End If
        End If
        SQL1 = ""
        ' Finds priced lines whose item is not a Single product. Any such row switches the copy
        ' below from per-item totals to line-by-line.
        SQL = "select ITEM_CD,Rate" _
        & " from FI_GIISFTR where" _
        & " REF_NO = " & XXX_Invoice_No _
        & " and  ItemID in (select itemid from fi_itmmast where Product_Mode <> 'Single')" _
        & " and Rate <> 0"

        If X_Request_Mode = "Receipt" Then
            SQL = SQL.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQL = SQL.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        M_DataSet = GetDataSet(SQL, ERR_DESC, "", True)
        ' No non-Single priced lines, so lines are summed per item. For example, two lines of the
        ' same item at the same rate and taxes, with qty 2 and 3, become one row with qty 5 and
        ' RecordNo 0.
        If M_DataSet.Tables(0).Rows.Count = 0 Then
            SQL = "select a.ref_no,a.item_cd,a.item_desc"
            SQL = SQL & " ,a.Service_Provider_ID,sum(a.qty) as [qty]"
            SQL = SQL & " ,a.rate "
            SQL = SQL & " ,a.Rate_WOT "
            SQL = SQL & " ,0 as [RecordNo]"
            SQL = SQL & " ,a.TAX_Price_Mode"
            SQL = SQL & " ,TAX1_RAmt"
            SQL = SQL & " ,TAX2_RAmt"
            SQL = SQL & " ,TAX1"
            SQL = SQL & " ,TAX2"
            SQL = SQL & " ,IMEI1"
            SQL = SQL & " ,IMEI2"
            SQL = SQL & ",Org_Rate"
            SQL = SQL & " INTO " & X_GIISFTR_TMP
            SQL = SQL & " from FI_GIISFTR a "
            SQL = SQL & " where a.ref_no =" & XXX_Invoice_No.Trim
            ' Only the exact text "No" drops zero-priced lines. Even then, a no-charge bill keeps
            ' them, because otherwise the copy would be empty.
            If General_Variables.M_Company_Data.ZeroValueRequired = "No" Then
                If Is_No_Charge_Bill_Flg = True Then

                Else
                    SQL = SQL & " AND a.Rate_WOT <> 0"
                End If
            Else

            End If
            SQL = SQL & " group by a.ref_no,a.item_cd"
            SQL = SQL & " ,a.item_desc,a.Rate,a.Rate_WOT,a.Service_Provider_ID,a.TAX_Price_Mode,a.TAX1_RAmt,a.TAX2_RAmt,a.IMEI1,a.IMEI2,TAX1,TAX2,org_rate"
            If Is_No_Charge_Bill_Flg = True Then

            Else
                ' Lines that cancel out are dropped. A sale of 2 and a return of -2 of the same
                ' item sum to 0 and vanish, except on a no-charge bill.
                SQL = SQL & " having sum(qty) <> 0"
            End If
        Else
            ' Keeps every line with its real Record_No and ComboID, with no rate or quantity
            ' filter.
            SQL = "select a.ref_no,a.item_cd,a.item_desc"
            SQL = SQL & " ,a.Service_Provider_ID,a.qty "
            SQL = SQL & " ,a.rate "
            SQL = SQL & " ,a.Rate_WOT "
            SQL = SQL & " ,Record_No as [RecordNo]"
            SQL = SQL & " ,TAX_Price_Mode"
            SQL = SQL & " ,TAX1_RAmt"
            SQL = SQL & " ,TAX2_RAmt"
            SQL = SQL & " ,TAX1"
            SQL = SQL & " ,TAX2"
            SQL = SQL & " ,IMEI1"
            SQL = SQL & " ,IMEI2"
            SQL = SQL & ",Org_Rate"
            SQL = SQL & ",ComboID"
            SQL = SQL & " INTO " & X_GIISFTR_TMP
            SQL = SQL & " from FI_GIISFTR a "
            SQL = SQL & " where a.ref_no =" & XXX_Invoice_No.Trim
            SQL = SQL & " order by a.Record_No"
            X_Contails_Combo_Item = True
        End If
        If X_Request_Mode = "Receipt" Then
            SQL = SQL.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQL = SQL.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        ' SQL1 holds whichever copy was chosen above. It is run only for the ItemSummary style.
        SQL1 = SQL
        ' Line-by-line copy without tax columns. For styles other than ItemSummary, the final
        ' query reads the detail table directly, so this copy only creates the temp table.
        SQL = "select a.ref_no,a.item_cd,a.item_desc"
        SQL = SQL & " ,a.Service_Provider_ID,a.qty "
        SQL = SQL & " ,a.rate "
        SQL = SQL & " ,a.Rate_WOT "
        SQL = SQL & " ,Record_No as [RecordNo]"
        SQL = SQL & " ,IMEI1"
        SQL = SQL & " ,IMEI2"
        SQL = SQL & ",Org_Rate"
        SQL = SQL & " INTO " & X_GIISFTR_TMP
        SQL = SQL & " from FI_GIISFTR a "
        SQL = SQL & " where a.ref_no =" & XXX_Invoice_No.Trim
        SQL = SQL & " order by a.Record_No"
        If X_Request_Mode = "Receipt" Then
            SQL = SQL.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQL = SQL.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        SqlForZeroAmountBill = SQL

        ' Only one of the two copies runs. A failure is shown in a dialog together with the
        ' failing statement, and the query is still built and returned.
        If General_Variables.M_Company_Data.Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            ExecuteSQL(SQL1, ERR_DESC)
            If ERR_DESC.Trim <> "" Then
                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ERR_DESC & " At : " & SQL1, "", True, 0, True)
                MsgBoxThinkSoft.ShowDialog()
                MsgBoxThinkSoft.Dispose()
            End If
        Else
            ExecuteSQL(SqlForZeroAmountBill, ERR_DESC)
            If ERR_DESC.Trim <> "" Then
                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ERR_DESC & " At : " & SqlForZeroAmountBill, "", True, 0, True)
                MsgBoxThinkSoft.ShowDialog()
                MsgBoxThinkSoft.Dispose()
            End If
        End If
        ' Every bracketed sub-select is evaluated per detail row. Each must return at most one
        ' row, or SQL Server raises an error for the whole query.
        SQL = "select "
        SQL = SQL & " a.REF_NO"
        SQL = SQL & ",a.REF_DATE"
        SQL = SQL & ",a.PARTY_CD"
        SQL = SQL & ",Discount_Amount"
        SQL = SQL & ",Disc_Per"
        SQL = SQL & ",Gross_Amount"
        SQL = SQL & ",CLEARED_AMOUNT"
        SQL = SQL & ",a.Party_Detail_Party_cd"
        SQL = SQL & ",a.StationID"
        SQL = SQL & ",a.StationName"
        SQL = SQL & ",a.userID"
        SQL = SQL & ",a.userName"
        SQL = SQL & ",a.PAX"
        SQL = SQL & ",a.D_C_P_REF_NO"
        SQL = SQL & ",a.D_C_P_MODE"
        SQL = SQL & ",b.ITEM_CD"
        SQL = SQL & ",b.QTY"
        SQL = SQL & ",b.Rate"
        SQL = SQL & ",b.Rate_WOT "
        SQL = SQL & ",b.item_desc"
        SQL = SQL & ",a.OrderType"
        SQL = SQL & ",a.CustomerID "
        SQL = SQL & ",a.Bill_Note "
        SQL = SQL & ",(select First_name from FI_Service_Provider where Service_Provider_ID=b.Service_Provider_ID) as [ServiceProviderName]"
        SQL = SQL & ",(select item_desc_sl from fi_itmmast where item_cd=b.item_cd) as [Desc_other_Language]  "
        SQL = SQL & ",(select Product_mode from fi_itmmast where item_cd=b.item_cd) as [Product_mode]  "
        SQL = SQL & ",a.Driver_Name"
        SQL = SQL & ",b.TAX_Price_Mode"
        SQL = SQL & ",b.TAX1_RAmt"
        SQL = SQL & ",b.TAX2_RAmt"
        SQL = SQL & ",a.INV_Amount_WT_TAX"
        SQL = SQL & ",a.Tax_Amount"
        SQL = SQL & ",b.IMEI1"
        SQL = SQL & ",b.IMEI2"
        SQL = SQL & ",a.Net_Amount"
        SQL = SQL & ",(SELECT Product_Mode from fi_itmmast where item_cd = b.item_cd) as [ProductMode]"
        SQL = SQL & " ,b.TAX1"
        SQL = SQL & " ,b.TAX2"
        SQL = SQL & " ,a.TRN"
        ' Caller lookups match FI_Caller_Master.CallerIDNumber to the header's CustomerID. With no
        ' match, these columns come back NULL.
        SQL = SQL & ",(select CallerID from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [CustomerNo]"
        SQL = SQL & ",(select FName from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [FiratName]"
        SQL = SQL & ",(select MName from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [MiddleName]"
        SQL = SQL & ",(select Addl1 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address1]"
        SQL = SQL & ",(select Addl2 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address2]"
        SQL = SQL & ",(select Addl3 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address3]"
        SQL = SQL & ",(select Addl4 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address4]"
        SQL = SQL & ",(select Addl5 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address5]"
        SQL = SQL & ",TAX1_AMOUNT as [Total_TAXAmount_1]"
        SQL = SQL & ",TAX2_AMOUNT as [Total_TAXAmount_2]"
        ' The ItemSummary temp table has no Ftr_Ref_Date, so the current time is embedded as a
        ' text literal. It is formatted with the current culture's settings.
        If General_Variables.M_Company_Data.Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            SQL = SQL & ",'" & Now() & "' as [FtrRefDate]"
        Else
            SQL = SQL & ",b.Ftr_Ref_Date as [FtrRefDate]"
        End If
        SQL = SQL & ",(SELECT TYPE_OF_ITEM from fi_itmmast where item_cd = b.item_cd)  as [item_Category]"
        SQL = SQL & ",a.ref_no_with_ps"
        SQL = SQL & ",Org_Rate"
        SQL = SQL & ",INV_Amount_WO_TAX"
        SQL = SQL & ",INV_Amount_WO_TAX"
        ' Only with style RecordNo is b the live detail table, which has Record_no. The
        ' ItemSummary temp table names that column RecordNo.
        If General_Variables.M_Company_Data.Bill_Receipt_Print_Style.Trim = "RecordNo" Then
            SQL = SQL & ",b.Record_no as [RecordNo]"
        End If
        ' ComboID exists in the temp table only after the line-by-line copy. The flag keeps the
        ' column out when the summed copy, which lacks it, is joined.
        If X_Contails_Combo_Item = True Then
            SQL = SQL & ",b.ComboID"
        End If
        SQL = SQL & ",Card_Tip"
        SQL = SQL & " from FI_GIISHEAD a "
        ' ItemSummary prints from the temp copy. Every other style prints the raw detail lines.
        If General_Variables.M_Company_Data.Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            SQL = SQL & ", " & X_GIISFTR_TMP & " b"
        Else
            SQL = SQL & ", FI_GIISFTR b"
        End If
        SQL = SQL & " where a.ref_no = b.ref_no"
        SQL = SQL & " and a.ref_no =" & XXX_Invoice_No.Trim
        ' Summed rows all have RecordNo 0, so they are sorted by description. Line-by-line rows
        ' keep entry order.
        If General_Variables.M_Company_Data.Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            If X_Contails_Combo_Item = False Then
                SQL = SQL & " order by b.item_desc asc"
            Else
                SQL = SQL & " order by b.RecordNo asc"
            End If
        Else
            SQL = SQL & " order by b.Record_No"
        End If
        ' Converts the returned query as well. The header alias a then reads FI_GIISHEAD_SETTLED,
        ' and b reads FI_GIISFTR_SETTLED when it is not the temp table.
        If X_Request_Mode = "Receipt" Then
            SQL = SQL.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQL = SQL.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        Return SQL
    End Function
    ''' <summary>
    ''' An older builder. It uses bill tables only, with no receipt mode or tax columns. It always
    ''' prints from the temp table and inner-joins fi_itmmast, so a line whose item_cd is missing
    ''' from the item master is not printed.
    ''' </summary>
    Public Function M_Proc_Make_Invoice_String_BACKUP(ByVal X_GIISFTR_TMP As String) As String
        Dim SQL As String = ""
        Dim ERR_DESC As String = ""
        Dim M_DataSet As New DataSet
        Dim SQL1 As String = ""
        Dim SqlForZeroAmountBill As String = ""
        SQL1 = ""
        ' The line-by-line copy is triggered by any non-Single item on the bill, or by any
        ' barcoded line whose item allows a rate change.
        SQL = "select itemid from fi_itmmast where Product_Mode <> 'Single' and " _
            & " itemid in (select distinct itemid from fi_giisftr where ref_no =" & XXX_Invoice_No.Trim & ")"
        'IF ACTUAL ITEM NOT FOUND THEN CHECK RATE CHANGE ITEM
        SQL = SQL & " UNION ALL "
        ' TOP 1 is enough because only the presence of a row matters.
        SQL = SQL & " SELECT TOP 1 A.ITEMID FROM FI_GIISFTR A, FI_ITMMAST B " _
        & " WHERE A.ITEMID = B.ITEMID AND  REF_NO =" & XXX_Invoice_No.Trim _
        & " AND BAR_CODE_NON_BAR_CODE ='B' " _
        & " AND ALLOW_CHANGE_RATE='Y'"
        M_DataSet = GetDataSet(SQL, ERR_DESC, "", True)
        If M_DataSet.Tables(0).Rows.Count = 0 Then
            SQL = "select a.ref_no,a.item_cd,a.item_desc"
            SQL = SQL & " ,a.Service_Provider_ID,sum(a.qty) as [qty]"
            SQL = SQL & " ,a.rate "
            SQL = SQL & " ,0 as [RecordNo]"
            SQL = SQL & " INTO " & X_GIISFTR_TMP
            SQL = SQL & " from FI_giisftr a "
            SQL = SQL & " where a.ref_no =" & XXX_Invoice_No.Trim
            ' Filters on RATE rather than Rate_WOT, and has no exception for a zero-value bill.
            If General_Variables.M_Company_Data.ZeroValueRequired = "No" Then
                SQL = SQL & " AND a.RATE <> 0"
            Else

            End If
            SQL = SQL & " group by a.ref_no,a.item_cd"
            SQL = SQL & " ,a.item_desc,a.rate,a.Service_Provider_ID"
            SQL = SQL & " having sum(qty) <> 0"
        Else
            SQL = "select a.ref_no,a.item_cd,a.item_desc"
            SQL = SQL & " ,a.Service_Provider_ID,a.qty "
            SQL = SQL & " ,a.rate "
            SQL = SQL & " ,Record_No as [RecordNo]"
            SQL = SQL & " INTO " & X_GIISFTR_TMP
            SQL = SQL & " from FI_giisftr a "
            SQL = SQL & " where a.ref_no =" & XXX_Invoice_No.Trim
            SQL = SQL & " order by a.Record_No"
        End If
        SQL1 = SQL
        SQL = "select a.ref_no,a.item_cd,a.item_desc"
        SQL = SQL & " ,a.Service_Provider_ID,a.qty "
        SQL = SQL & " ,a.rate "
        SQL = SQL & " ,Record_No as [RecordNo]"
        SQL = SQL & " INTO " & X_GIISFTR_TMP
        SQL = SQL & " from FI_giisftr a "
        SQL = SQL & " where a.ref_no =" & XXX_Invoice_No.Trim
        SQL = SQL & " order by a.Record_No"
        SqlForZeroAmountBill = SQL

        ' ERR_DESC is not checked here, so a failed copy surfaces only when the returned query
        ' fails to find the temp table.
        If General_Variables.M_Company_Data.Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            ExecuteSQL(SQL1, ERR_DESC)
        Else
            ExecuteSQL(SqlForZeroAmountBill, ERR_DESC)
        End If
        SQL = "select "
        SQL = SQL & " a.REF_NO"
        SQL = SQL & ",a.REF_DATE"
        SQL = SQL & ",a.PARTY_CD"
        SQL = SQL & ",Discount_Amount"
        SQL = SQL & ",Disc_Per"
        SQL = SQL & ",TOTAL_VALUE"
        SQL = SQL & ",CLEARED_AMOUNT"
        SQL = SQL & ",a.Party_Detail_Party_cd"
        SQL = SQL & ",a.StationID"
        SQL = SQL & ",a.StationName"
        SQL = SQL & ",a.userID"
        SQL = SQL & ",a.userName"
        SQL = SQL & ",a.PAX"
        SQL = SQL & ",a.D_C_P_REF_NO"
        SQL = SQL & ",a.D_C_P_MODE"
        SQL = SQL & ",b.ITEM_CD"
        SQL = SQL & ",b.QTY"
        SQL = SQL & ",b.Rate"
        SQL = SQL & ",b.item_desc"
        SQL = SQL & ",a.OrderType"
        SQL = SQL & ",a.CustomerID "
        SQL = SQL & ",a.Bill_Note "
        SQL = SQL & ",(select First_name from FI_Service_Provider where Service_Provider_ID=b.Service_Provider_ID) as [ServiceProviderName]"
        SQL = SQL & ",c.item_desc_sl  as [Desc_other_Language]  "
        SQL = SQL & ",Product_mode"
        SQL = SQL & ",a.Driver_Name"
        SQL = SQL & " from FI_giishead a "
        SQL = SQL & ", " & X_GIISFTR_TMP & " b"
        SQL = SQL & " ,fi_itmmast c "
        SQL = SQL & " where a.ref_no = b.ref_no"
        SQL = SQL & " and b.item_cd = c.item_cd"
        SQL = SQL & " and a.ref_no =" & XXX_Invoice_No.Trim
        ' With the summed copy, every RecordNo is 0, so the row order is left to the database.
        SQL = SQL & " order by b.RecordNo"
        Return SQL
    End Function
    ''' <summary>
    ''' Receipt builder that always reads the settled tables. It drops the temp table first, so it
    ''' can be called repeatedly with the same name.
    ''' </summary>
    Public Function M_Proc_Make_Receipt_String(ByVal X_GIISFTR_TMP As String) As String
        Dim SQL As String = ""
        Dim ERR_DESC As String = ""
        Dim M_DataSet As New DataSet
        Dim SQL1 As String = ""
        Dim SqlForZeroAmountBill As String = ""
        ' The drop's result is not checked. When the table does not exist yet, the error is simply
        ' carried on in ERR_DESC and later overwritten.
        SQL = "drop table " & X_GIISFTR_TMP
        ExecuteSQL(SQL, ERR_DESC)
        '  If Product_Mode Is NOT SINGLE
        SQL = "select itemid from fi_itmmast where Product_Mode <> 'Single' and " _
            & " itemid in (select distinct itemid from fi_giisftr_settled where" _
            & " ref_no =" & XXX_Invoice_No.Trim & ")"
        ' The same non-Single test as the invoice builder, but with no Rate <> 0 condition. Any
        ' non-Single item at any rate forces the line-by-line copy.
        M_DataSet = GetDataSet(SQL, ERR_DESC, "", True)
        If M_DataSet.Tables(0).Rows.Count = 0 Then
            SQL = "select ref_no,item_cd,item_desc,Service_Provider_ID"
            SQL = SQL & ",sum(qty) as [qty]"
            SQL = SQL & ",rate "
            SQL = SQL & ",IMEI1,IMEI2"
            SQL = SQL & ",0 as [RecordNo]"
            SQL = SQL & " ,a.Rate_WOT "
            SQL = SQL & " ,a.TAX_Price_Mode"
            SQL = SQL & " ,TAX1_RAmt"
            SQL = SQL & " ,TAX2_RAmt"
            SQL = SQL & " ,TAX1"
            SQL = SQL & " ,TAX2"
            SQL = SQL & " INTO " & X_GIISFTR_TMP
            SQL = SQL & " from FI_GIISFTR_SETTLED a"
            SQL = SQL & " where ref_no =" & XXX_Invoice_No.Trim
            ' Zero-quantity lines are removed before grouping. The HAVING clause then removes
            ' items whose lines net to zero.
            SQL = SQL & " AND Qty <> 0"
            SQL = SQL & " group by ref_no,item_cd,item_desc"
            SQL = SQL & ",rate,Service_Provider_ID"
            SQL = SQL & ",IMEI1,IMEI2"
            SQL = SQL & ",Rate_WOT,TAX_Price_Mode,TAX1_RAmt ,TAX2_RAmt,TAX1,TAX2 "
            SQL = SQL & " having sum(qty) <> 0"
        Else
            ' Line-by-line variant. SqlForZeroAmountBill set in this branch is replaced below.
            SQL = "select ref_no,item_cd,item_desc,Service_Provider_ID"
            SQL = SQL & ",qty,rate "
            SQL = SQL & ",IMEI1,IMEI2"
            SQL = SQL & ",Record_No as [RecordNo]"
            SQL = SQL & " ,TAX_Price_Mode"
            SQL = SQL & " ,TAX1_RAmt"
            SQL = SQL & " ,TAX2_RAmt"
            SQL = SQL & " ,TAX1"
            SQL = SQL & " ,TAX2"
            SQL = SQL & " INTO " & X_GIISFTR_TMP
            SQL = SQL & " from FI_GIISFTR_SETTLED "
            SQL = SQL & " where ref_no =" & XXX_Invoice_No.Trim
            SQL = SQL & " and qty <> 0"
            SQL = SQL & " order by Record_No"
            SqlForZeroAmountBill = SQL
        End If
        SQL1 = SQL
        ' This copy has no Rate_WOT column, so prints from it carry no pre-tax rate.
        SQL = "select ref_no,item_cd,item_desc,Service_Provider_ID"
        SQL = SQL & ",qty,rate "
        SQL = SQL & ",IMEI1,IMEI2"
        SQL = SQL & ",Record_No as [RecordNo]"
        SQL = SQL & " ,TAX_Price_Mode"
        SQL = SQL & " ,TAX1_RAmt"
        SQL = SQL & " ,TAX2_RAmt"
        SQL = SQL & " ,TAX1"
        SQL = SQL & " ,TAX2"
        SQL = SQL & " INTO " & X_GIISFTR_TMP
        SQL = SQL & " from FI_GIISFTR_SETTLED "
        SQL = SQL & " where ref_no =" & XXX_Invoice_No.Trim
        SQL = SQL & " and qty <> 0"
        SQL = SQL & " order by Record_No"
        SqlForZeroAmountBill = SQL

        ' For ItemSummary, the settled quantity total picks the copy. If lines of +2 and -2 total
        ' 0, the summed copy would be empty, so the line-by-line copy keeps both lines instead. On
        ' a query error, the summed copy runs.
        If General_Variables.M_Company_Data.Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            SQL = "SELECT SUM(QTY) FROM FI_GIISFTR_SETTLED WHERE REF_NO=" & XXX_Invoice_No.Trim
            M_DataSet = GetDataSet(SQL, ERR_DESC, "", True)
            If ERR_DESC.Trim = "" Then
                If M_DataSet.Tables(0).Rows.Count > 0 Then
                    If Val(M_DataSet.Tables(0).Rows(0).Item(0)) = 0 Then
                        ExecuteSQL(SqlForZeroAmountBill, ERR_DESC)
                    Else
                        ExecuteSQL(SQL1, ERR_DESC)
                    End If
                End If
            Else
                ExecuteSQL(SQL1, ERR_DESC)
            End If
        Else
            ExecuteSQL(SqlForZeroAmountBill, ERR_DESC)
        End If

        ' Removes zero-rate rows whose item master marks them non-barcode ('N'). Zero-rate
        ' barcoded items stay on the receipt.
        SQL = "delete from " & X_GIISFTR_TMP
        SQL = SQL & " where item_cd in (select a.item_cd "
        SQL = SQL & "  from " & X_GIISFTR_TMP & " a "
        SQL = SQL & " , FI_ITMMAST B  WHERE A.item_cd = B.item_cd "
        SQL = SQL & " and b.BAR_CODE_NON_BAR_CODE='N'"
        SQL = SQL & " )"
        SQL = SQL & " and rate = 0"
        ExecuteSQL(SQL, ERR_DESC)
        ' Header columns are repeated on every detail row. The caller reads header values from any
        ' row, such as row 0.
        SQL = "select "
        SQL = SQL & " a.REF_NO"
        SQL = SQL & ",a.REF_DATE"
        SQL = SQL & ",a.PARTY_CD"
        SQL = SQL & ",Discount_Amount"
        SQL = SQL & ",Disc_Per"
        SQL = SQL & ",TOTAL_VALUE"
        SQL = SQL & ",CLEARED_AMOUNT"
        SQL = SQL & ",a.Party_Detail_Party_cd"
        SQL = SQL & ",a.StationID"
        SQL = SQL & ",a.StationName"
        SQL = SQL & ",a.userID"
        SQL = SQL & ",a.userName"
        SQL = SQL & ",a.PAX"
        SQL = SQL & ",a.D_C_P_REF_NO"
        SQL = SQL & ",a.D_C_P_MODE"
        SQL = SQL & ",ITEM_CD"
        SQL = SQL & ",QTY"
        SQL = SQL & ",Rate"
        SQL = SQL & ",item_desc"
        SQL = SQL & ",a.Net_Amount"
        SQL = SQL & ",a.OrderType"
        SQL = SQL & ",a.Bill_Note"
        SQL = SQL & ",(select First_name from FI_Service_Provider" _
        & " where Service_Provider_ID=b.Service_Provider_ID) as [ServiceProviderName]"
        SQL = SQL & ",(SELECT item_desc_sl from fi_itmmast where item_cd = b.item_cd) as [Desc_Other_Language]"
        SQL = SQL & ",b.IMEI1"
        SQL = SQL & ",b.IMEI2"
        SQL = SQL & ",(SELECT Product_Mode from fi_itmmast where item_cd = b.item_cd) as [ProductMode]"
        SQL = SQL & ",a.Driver_Name "
        SQL = SQL & ",a.CustomerID"
        SQL = SQL & ",b.TAX_Price_Mode"
        SQL = SQL & ",b.TAX1_RAmt"
        SQL = SQL & ",b.TAX2_RAmt"
        SQL = SQL & ",a.INV_Amount_WT_TAX"
        SQL = SQL & ",a.Tax_Amount"
        SQL = SQL & ",a.Net_Amount"
        SQL = SQL & ",(SELECT Product_Mode from fi_itmmast where item_cd = b.item_cd) as [ProductMode]"
        SQL = SQL & " ,b.TAX1"
        SQL = SQL & " ,b.TAX2"
        SQL = SQL & " ,a.TRN"
        SQL = SQL & ",(select CallerID from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [CustomerNo]"
        SQL = SQL & ",(select FName from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [FiratName]"
        SQL = SQL & ",(select MName from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [MiddleName]"
        SQL = SQL & ",(select LName from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [LastName]"
        SQL = SQL & ",(select Addl1 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address1]"
        SQL = SQL & ",(select Addl2 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address2]"
        SQL = SQL & ",(select Addl3 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address3]"
        ' Header comes from the settled table and lines from the temp copy, matched on ref_no.
        SQL = SQL & " from FI_giishead_SETTLED a"
        SQL = SQL & " , " & X_GIISFTR_TMP & " b"
        SQL = SQL & " where a.ref_no = b.ref_no"
        SQL = SQL & " and a.ref_no =" & XXX_Invoice_No.Trim
        ' Summed rows all share RecordNo 0, so their order among themselves is not defined.
        SQL = SQL & " order by RecordNo"
        Return SQL
    End Function
End Module
