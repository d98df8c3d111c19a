' Builds the SQL that feeds a bill or receipt printout for one invoice, and supplies helpers for
' receipt layout, tax break-up, bill notes and KOT numbers. The invoice-string builders read the
' head row and company print settings first, then run a SELECT ... INTO that copies the invoice
' lines into the caller-named work table, then return a query joining the head table to either
' that work table or the live line table. "Receipt" mode rewrites every exact-case FI_GIISHEAD and
' FI_GIISFTR name to its _SETTLED table. The work table must be created before the returned query
' runs, so the caller has to execute the result only after the builder returns.
Imports System.IO
Imports System.Text
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Math
Imports FPZK4500
Partial Public Class PrisaTroTrans
    ''' <summary>
    ''' Returns the final report query, and creates X_GIISFTR_TMP in the database as a side effect.
    ''' Errors from the settings lookups are not fatal: defaults are kept and the query is still
    ''' returned, even when creating the work table failed and an error dialog was shown.
    ''' </summary>
    Public Function M_Proc_Make_Invoice_String( _
                        ByVal X_GIISFTR_TMP As String, _
                        ByVal X_Request_Mode As String, _
                        ByVal X_Invoice_No As Long) As String


        ' A blank mode is treated as "Bill", so only the exact value "Receipt" switches to the
        ' settled tables.
        If X_Request_Mode = "" Then
            X_Request_Mode = "Bill"
        End If
        Dim SQLQuery As String = ""
        Dim M_ErrorMessage As String = ""
        Dim M_DataSet_General As DataSet = New DataSet
        Dim M_Changed_By_Item_Level_Amt As Boolean = False
        Dim M_Item_Selection As String = ""
        Dim ZeroEntryRequired As String = ""
        Dim M_Changed_Group_By_Item_Cd As Boolean = False
        Dim IsExpanseCommission As Boolean = False
        Dim OrderType As Int16 = 0

        '==================Check Master amount Bracket==================================
        SQLQuery = "select Net_Amount,OrderType from FI_GIISHEAD WHERE REF_NO=" & X_Invoice_No
        ' String.Replace is case-sensitive, so lowercase names such as fi_giisftr or fi_itmmast
        ' are never redirected. This same rewrite is repeated after every query is built, because
        ' each query is assembled separately.
        If X_Request_Mode = "Receipt" Then
            SQLQuery = SQLQuery.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQLQuery = SQLQuery.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        M_DataSet_General = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLQuery, M_ErrorMessage, True)
        If M_DataSet_General.Tables(0).Rows.Count > 0 Then
            ' Val of an empty or DBNull-derived string gives 0, so a missing Net_Amount also sets
            ' the flag. With the flag set, zero-rate and zero-quantity lines are kept later,
            ' because the totals are carried by item-level amounts.
            If Val(M_DataSet_General.Tables(0).Rows(0).Item(0).ToString) = 0 Then
                M_Changed_By_Item_Level_Amt = True
            End If
            ' OrderType 6 is exempt from the zero-rate filter below. When no head row exists, it
            ' stays 0.
            OrderType = Val(M_DataSet_General.Tables(0).Rows(0).Item("OrderType"))
        End If

        '==================Check Master amount Bracket==================================
        Dim MyCompanySetting As DataSet = New DataSet
        ' These defaults apply when the settings query reports an error or the company table is
        ' empty.
        Dim M_Company_Setting_Bill_Receipt_Print_Style As String = "ItemSummary"
        Dim M_Company_Setting_Zero_value_entry As String = "No"
        SQLQuery = "select ZeroValueRequired,Bill_Receipt_Print_Style from fi_company_master"
        MyCompanySetting = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLQuery, M_ErrorMessage, True)
        If M_ErrorMessage.Trim = "" Then
            If MyCompanySetting.Tables(0).Rows.Count > 0 Then
                M_Company_Setting_Bill_Receipt_Print_Style = MyCompanySetting.Tables(0).Rows(0).Item("Bill_Receipt_Print_Style").ToString.Trim
                M_Company_Setting_Zero_value_entry = MyCompanySetting.Tables(0).Rows(0).Item("ZeroValueRequired").ToString.Trim
            End If
        End If
        MyCompanySetting.Dispose()
        MyCompanySetting = Nothing


        '===========================================
        '		Make a Temp file for Current Ref_no
        '===========================================
        M_Item_Selection = ""
        ' Probe for lines whose item is not a 'Single' product and whose Rate is non-zero. Any
        ' such row switches to line-by-line copying further down, instead of grouping by item.
        SQLQuery = "select ITEM_CD" _
        & ",Rate" _
        & " from FI_GIISFTR" _
        & " where REF_NO = " & X_Invoice_No _
        & " and  ItemID in (select itemid from fi_itmmast where Product_Mode <> 'Single')" _
        & " and Rate <> 0"
        If X_Request_Mode = "Receipt" Then
            SQLQuery = SQLQuery.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQLQuery = SQLQuery.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        M_DataSet_General = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLQuery, M_ErrorMessage, True)
        ' No such lines: identical items are collapsed into one row each with summed qty and
        ' RecordNo fixed at 0. For example, two lines of item A at rate 10 with qty 2 and 3 become
        ' one row with qty 5.
        If M_DataSet_General.Tables(0).Rows.Count = 0 Then
            SQLQuery = "select a.ref_no,a.item_cd,a.item_desc" _
            & " ,a.Service_Provider_ID,sum(a.qty) as [qty]" _
            & " ,a.rate " _
            & " ,a.Rate_WOT " _
            & " ,0 as [RecordNo]" _
            & " ,a.TAX_Price_Mode" _
            & " ,TAX1_RAmt" _
            & " ,TAX2_RAmt" _
            & " ,TAX1" _
            & " ,TAX2" _
            & " ,IMEI1" _
            & " ,IMEI2" _
            & ",Org_Rate" _
             & " INTO " & X_GIISFTR_TMP _
             & " from FI_GIISFTR a "
            SQLQuery = SQLQuery & " where a.ref_no =" & X_Invoice_No

            ' Zero-rate lines are dropped only when all three hold: the company does not require
            ' zero entries, the head Net_Amount is non-zero, and OrderType is not 6.
            If M_Company_Setting_Zero_value_entry = "No" Then
                If M_Changed_By_Item_Level_Amt = True Then
                Else
                    If OrderType <> 6 Then
                        SQLQuery = SQLQuery & " AND a.Rate_WOT <> 0"
                    End If
                End If
            Else
            End If
            ' Every non-aggregated column is in the GROUP BY, so lines differing in rate, tax,
            ' provider or IMEI stay as separate rows.
            SQLQuery = SQLQuery & " group by a.ref_no,a.item_cd" _
            & " ,a.item_desc,a.Rate,a.Rate_WOT,a.Service_Provider_ID,a.TAX_Price_Mode,a.TAX1_RAmt,a.TAX2_RAmt,a.IMEI1,a.IMEI2,TAX1,TAX2,org_rate"

            ' Unless the head amount is zero, groups whose quantities cancel out are dropped. For
            ' example, qty +2 and -2 of the same item and rate sum to 0 and vanish from the print.
            If M_Changed_By_Item_Level_Amt = True Then
            Else
                SQLQuery = SQLQuery & " having sum(qty) <> 0"
            End If
        Else
            ' Combo items present: each line is copied as-is with its Record_No and ComboID, so
            ' combo components keep their original order and grouping key.
            M_Changed_Group_By_Item_Cd = True
            SQLQuery = "select a.ref_no,a.item_cd,a.item_desc" _
            & " ,a.Service_Provider_ID,a.qty " _
            & " ,a.rate " _
            & " ,a.Rate_WOT " _
            & " ,Record_No as [RecordNo]" _
            & " ,TAX_Price_Mode" _
            & " ,TAX1_RAmt" _
            & " ,TAX2_RAmt" _
            & " ,TAX1" _
            & " ,TAX2" _
            & " ,IMEI1" _
            & " ,IMEI2" _
            & ",Org_Rate" _
            & ",ComboID" _
             & " INTO " & X_GIISFTR_TMP _
             & " from FI_GIISFTR a "
            SQLQuery = SQLQuery & " where a.ref_no =" & X_Invoice_No

            SQLQuery = SQLQuery & " order by a.Record_No"
            ' Makes the final ItemSummary query order by the copied RecordNo instead of item
            ' description.
            IsExpanseCommission = True
        End If
        If X_Request_Mode = "Receipt" Then
            SQLQuery = SQLQuery.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQLQuery = SQLQuery.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        ' The chosen grouping query is kept here. It runs below only for the "ItemSummary" print
        ' style.
        M_Item_Selection = SQLQuery


        ' Per-line copy used for every print style other than "ItemSummary". The returned query
        ' reads FI_GIISFTR directly in those styles, so this table is created but not joined
        ' there.
        SQLQuery = "select a.ref_no,a.item_cd,a.item_desc" _
        & " ,a.Service_Provider_ID,a.qty " _
        & " ,a.rate " _
        & " ,a.Rate_WOT " _
        & " ,Record_No as [RecordNo]" _
        & " ,IMEI1" _
        & " ,IMEI2" _
        & ",Org_Rate" _
        & ",ComboID" _
         & " INTO " & X_GIISFTR_TMP _
         & " from FI_GIISFTR a "
        SQLQuery = SQLQuery & " where a.ref_no =" & X_Invoice_No

        SQLQuery = SQLQuery & " order by a.Record_No"
        If X_Request_Mode = "Receipt" Then
            SQLQuery = SQLQuery.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQLQuery = SQLQuery.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        ' SELECT ... INTO creates a new table, so X_GIISFTR_TMP must not already exist when either
        ' statement runs.
        ZeroEntryRequired = SQLQuery


        '================
        If M_Company_Setting_Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            ' Exactly one of the two copy statements is executed, chosen by the company print
            ' style. On failure a modal dialog shows the error with the SQL text, and building
            ' continues.
            ExecuteSQL_Current_Session_NEW(M_Item_Selection, M_ErrorMessage)
            If M_ErrorMessage.Trim <> "" Then
                Dim MyMsgbox As MsgBoxThinkSoft = New MsgBoxThinkSoft(M_MsgBox_Title, M_ErrorMessage & " At : " & M_Item_Selection, "", True)
                MyMsgbox.ShowDialog()
                MyMsgbox.Dispose()
                MyMsgbox = Nothing
            End If
        Else
            '================
            ExecuteSQL_Current_Session_NEW(ZeroEntryRequired, M_ErrorMessage)
            If M_ErrorMessage.Trim <> "" Then
                Dim MyMsgbox As MsgBoxThinkSoft = New MsgBoxThinkSoft(M_MsgBox_Title, M_ErrorMessage & " At : " & ZeroEntryRequired, "", True)
                MyMsgbox.ShowDialog()
                MyMsgbox.Dispose()
                MyMsgbox = Nothing
            End If
        End If
        '=======================


        SQLQuery = "select " _
        & " a.REF_NO" _
        & ",a.REF_DATE" _
        & ",a.PARTY_CD" _
        & ",Discount_Amount" _
        & ",Disc_Per" _
        & ",Gross_Amount" _
        & ",CLEARED_AMOUNT" _
        & ",a.Party_Detail_Party_cd" _
        & ",a.StationID" _
        & ",a.StationName" _
        & ",a.userID" _
        & ",a.userName" _
        & ",a.PAX" _
        & ",a.D_C_P_REF_NO" _
        & ",a.D_C_P_MODE" _
        & ",b.ITEM_CD" _
        & ",b.QTY" _
        & ",b.Rate" _
        & ",b.Rate_WOT " _
        & ",b.item_desc" _
        & ",a.OrderType" _
        & ",a.CustomerID " _
        & ",a.Bill_Note " _
        & ",(select First_name from FI_Service_Provider where Service_Provider_ID=b.Service_Provider_ID) as [ServiceProviderName]" _
        & ",(select item_desc_sl from fi_itmmast where item_cd=b.item_cd) as [Desc_other_Language]  " _
        & ",(select Product_mode from fi_itmmast where item_cd=b.item_cd) as [Product_mode]  " _
        & ",a.Driver_Name" _
        & ",b.TAX_Price_Mode" _
        & ",b.TAX1_RAmt" _
        & ",b.TAX2_RAmt" _
        & ",a.INV_Amount_WT_TAX" _
        & ",a.Tax_Amount" _
        & ",b.IMEI1" _
        & ",b.IMEI2" _
        & ",a.Net_Amount" _
        & ",(SELECT Product_Mode from fi_itmmast where item_cd = b.item_cd) as [ProductMode]" _
         & " ,b.TAX1" _
        & " ,b.TAX2" _
        & " ,a.TRN" _
        & ",(select CallerID from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [CustomerNo]" _
        & ",(select FName from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [FiratName]" _
        & ",(select MName from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [MiddleName]" _
        & ",(select Addl1 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address1]" _
        & ",(select Addl2 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address2]" _
        & ",(select Addl3 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address3]" _
        & ",(select Addl4 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address4]" _
        & ",(select Addl5 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address5]" _
        & ",TAX1_AMOUNT as [Total_TAXAmount_1]" _
        & ",TAX2_AMOUNT as [Total_TAXAmount_2]"
        ' In ItemSummary the work table has no Ftr_Ref_Date, so the current time is embedded as a
        ' quoted literal in the local culture's format. The other styles take each line's own
        ' date.
        If M_Company_Setting_Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            SQLQuery = SQLQuery & ",'" & Now & "' as [FtrRefDate]"
        Else
            SQLQuery = SQLQuery & ",b.Ftr_Ref_Date as [FtrRefDate]"
        End If
        ' The item-master lookups use correlated subqueries on item_cd, so each must return at
        ' most one row per item code or the query fails at run time.
        SQLQuery = SQLQuery & ",(SELECT TYPE_OF_ITEM from fi_itmmast where item_cd = b.item_cd)  as [item_Category]"
        SQLQuery = SQLQuery & ",a.ref_no_with_ps"
        SQLQuery = SQLQuery & ",Org_Rate" _
        & ",INV_Amount_WO_TAX" _
        & ",INV_Amount_WO_TAX"

        ' Only the "RecordNo" style exposes the line number as a column. The ItemSummary work
        ' table already carries RecordNo, but the query uses it only for ordering.
        If M_Company_Setting_Bill_Receipt_Print_Style.Trim = "RecordNo" Then
            SQLQuery = SQLQuery & ",b.Record_no as [RecordNo]"
        End If
        ' ComboID exists in the work table only when the per-line branch was taken, which is
        ' exactly when this flag is set.
        If M_Changed_Group_By_Item_Cd = True Then
            SQLQuery = SQLQuery & ",ComboID"
        End If
        '==================================
        SQLQuery = SQLQuery & " from FI_GIISHEAD a "
        ' Alias b is the work table for ItemSummary and the live line table otherwise. This is why
        ' FtrRefDate and the ordering column differ between the styles.
        If M_Company_Setting_Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            SQLQuery = SQLQuery & ", " & X_GIISFTR_TMP & " b"
        Else
            SQLQuery = SQLQuery & ", FI_GIISFTR b"
        End If
        SQLQuery = SQLQuery & " where a.ref_no = b.ref_no"
        SQLQuery = SQLQuery & " and a.ref_no =" & X_Invoice_No
        ' Grouped summaries print alphabetically by description. Combo copies and the other styles
        ' print in original line order.
        If M_Company_Setting_Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            If IsExpanseCommission = False Then
                SQLQuery = SQLQuery & " order by b.item_desc asc"
            Else
                SQLQuery = SQLQuery & " order by b.RecordNo asc"
            End If
        Else
            SQLQuery = SQLQuery & " order by b.Record_No"
        End If
        ' The work table name is also rewritten here if it happens to contain the exact text
        ' FI_GIISFTR.
        If X_Request_Mode = "Receipt" Then
            SQLQuery = SQLQuery.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQLQuery = SQLQuery.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If


        Return SQLQuery
    End Function
    ''' <summary>
    ''' Builds the same report query by the same steps, using GetDataSet and ExecuteSQL for the
    ''' invoice-specific queries instead of the session helpers. It has no OrderType exemption and
    ''' no ComboID column.
    ''' </summary>
    Public Function M_Proc_Make_Invoice_String_BackUp2022_02_17( _
                        ByVal X_GIISFTR_TMP As String, _
                        ByVal X_Request_Mode As String, _
                        ByVal X_Invoice_No As Long) As String


        If X_Request_Mode = "" Then
            X_Request_Mode = "Bill"
        End If
        Dim SQLQuery As String = ""
        Dim M_ErrorMessage As String = ""
        Dim M_DataSet_General As DataSet = New DataSet
        Dim M_Changed_By_Item_Level_Amt As Boolean = False
        Dim M_Item_Selection As String = ""
        Dim ZeroEntryRequired As String = ""
        Dim M_Changed_Group_By_Item_Cd As Boolean = False

        '==================Check Master amount Bracket==================================
        SQLQuery = "select Net_Amount from FI_GIISHEAD WHERE REF_NO=" & X_Invoice_No
        ' The head query selects only Net_Amount, so zero-rate filtering here depends solely on
        ' the amount and the company setting.
        If X_Request_Mode = "Receipt" Then
            SQLQuery = SQLQuery.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQLQuery = SQLQuery.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        M_DataSet_General = GetDataSet(SQLQuery, M_ErrorMessage, "")
        If M_DataSet_General.Tables(0).Rows.Count > 0 Then
            If Val(M_DataSet_General.Tables(0).Rows(0).Item(0).ToString) = 0 Then
                M_Changed_By_Item_Level_Amt = True
            End If
        End If

        '==================Check Master amount Bracket==================================
        Dim MyCompanySetting As DataSet = New DataSet
        Dim M_Company_Setting_Bill_Receipt_Print_Style As String = "ItemSummary"
        Dim M_Company_Setting_Zero_value_entry As String = "No"
        SQLQuery = "select ZeroValueRequired,Bill_Receipt_Print_Style from fi_company_master"
        MyCompanySetting = GetDataSet_FROM_CURRENT_SESSION_NEW(SQLQuery, M_ErrorMessage, True)
        If M_ErrorMessage.Trim = "" Then
            If MyCompanySetting.Tables(0).Rows.Count > 0 Then
                M_Company_Setting_Bill_Receipt_Print_Style = MyCompanySetting.Tables(0).Rows(0).Item("Bill_Receipt_Print_Style").ToString.Trim
                M_Company_Setting_Zero_value_entry = MyCompanySetting.Tables(0).Rows(0).Item("ZeroValueRequired").ToString.Trim
            End If
        End If
        MyCompanySetting.Dispose()
        MyCompanySetting = Nothing

        '===========================================
        '		Make a Temp file for Current Ref_no
        '===========================================
        M_Item_Selection = ""
        ' The combo probe checks the item master for any non-'Single' item used on the invoice,
        ' whatever its rate. Because fi_itmmast is lowercase, only the inner FI_GIISFTR is
        ' switched in Receipt mode.
        SQLQuery = "select itemid from fi_itmmast where Product_Mode <> 'Single' and  itemid in (select distinct itemid from FI_GIISFTR where ref_no =" & X_Invoice_No & ")"
        If X_Request_Mode = "Receipt" Then
            SQLQuery = SQLQuery.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQLQuery = SQLQuery.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        M_DataSet_General = GetDataSet(SQLQuery, M_ErrorMessage, "")
        If M_DataSet_General.Tables(0).Rows.Count = 0 Then
            SQLQuery = "select a.ref_no,a.item_cd,a.item_desc" _
            & " ,a.Service_Provider_ID,sum(a.qty) as [qty]" _
            & " ,a.rate " _
            & " ,a.Rate_WOT " _
            & " ,0 as [RecordNo]" _
            & " ,a.TAX_Price_Mode" _
            & " ,TAX1_RAmt" _
            & " ,TAX2_RAmt" _
            & " ,TAX1" _
            & " ,TAX2" _
            & " ,IMEI1" _
            & " ,IMEI2" _
            & ",Org_Rate" _
             & " INTO " & X_GIISFTR_TMP _
             & " from FI_GIISFTR a "
            SQLQuery = SQLQuery & " where a.ref_no =" & X_Invoice_No

            ' Zero-rate lines are removed whenever zero entries are not required and the head
            ' amount is non-zero, regardless of order type.
            If M_Company_Setting_Zero_value_entry = "No" Then
                If M_Changed_By_Item_Level_Amt = True Then
                Else
                    SQLQuery = SQLQuery & " AND a.Rate_WOT <> 0"
                End If
            Else
            End If
            SQLQuery = SQLQuery & " group by a.ref_no,a.item_cd" _
            & " ,a.item_desc,a.Rate,a.Rate_WOT,a.Service_Provider_ID,a.TAX_Price_Mode,a.TAX1_RAmt,a.TAX2_RAmt,a.IMEI1,a.IMEI2,TAX1,TAX2,org_rate"

            If M_Changed_By_Item_Level_Amt = True Then
            Else
                SQLQuery = SQLQuery & " having sum(qty) <> 0"
            End If
        Else
            ' This flag drives both the per-line copy and the final ordering by RecordNo, since
            ' this function keeps no separate ordering flag.
            M_Changed_Group_By_Item_Cd = True
            SQLQuery = "select a.ref_no,a.item_cd,a.item_desc" _
            & " ,a.Service_Provider_ID,a.qty " _
            & " ,a.rate " _
            & " ,a.Rate_WOT " _
            & " ,Record_No as [RecordNo]" _
            & " ,TAX_Price_Mode" _
            & " ,TAX1_RAmt" _
            & " ,TAX2_RAmt" _
            & " ,TAX1" _
            & " ,TAX2" _
            & " ,IMEI1" _
            & " ,IMEI2" _
            & ",Org_Rate" _
             & " INTO " & X_GIISFTR_TMP _
             & " from FI_GIISFTR a "
            SQLQuery = SQLQuery & " where a.ref_no =" & X_Invoice_No

            SQLQuery = SQLQuery & " order by a.Record_No"
        End If

        If X_Request_Mode = "Receipt" Then
            SQLQuery = SQLQuery.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQLQuery = SQLQuery.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        M_Item_Selection = SQLQuery


        ' Per-line copy for non-ItemSummary styles, without tax or ComboID columns. The returned
        ' query then reads FI_GIISFTR itself.
        SQLQuery = "select a.ref_no,a.item_cd,a.item_desc" _
        & " ,a.Service_Provider_ID,a.qty " _
        & " ,a.rate " _
        & " ,a.Rate_WOT " _
        & " ,Record_No as [RecordNo]" _
        & " ,IMEI1" _
        & " ,IMEI2" _
        & ",Org_Rate" _
         & " INTO " & X_GIISFTR_TMP _
         & " from FI_GIISFTR a "
        SQLQuery = SQLQuery & " where a.ref_no =" & X_Invoice_No

        SQLQuery = SQLQuery & " order by a.Record_No"
        If X_Request_Mode = "Receipt" Then
            SQLQuery = SQLQuery.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQLQuery = SQLQuery.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If
        ZeroEntryRequired = SQLQuery


        '================
        If M_Company_Setting_Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            ' Runs the chosen SELECT ... INTO through ExecuteSQL. An error is shown to the user
            ' and building continues.
            ExecuteSQL(M_Item_Selection, M_ErrorMessage)
            If M_ErrorMessage.Trim <> "" Then
                Dim MyMsgbox As MsgBoxThinkSoft = New MsgBoxThinkSoft(M_MsgBox_Title, M_ErrorMessage & " At : " & M_Item_Selection, "", True)
                MyMsgbox.ShowDialog()
                MyMsgbox.Dispose()
                MyMsgbox = Nothing
            End If
        Else
            '================
            ExecuteSQL(ZeroEntryRequired, M_ErrorMessage)
            If M_ErrorMessage.Trim <> "" Then
                Dim MyMsgbox As MsgBoxThinkSoft = New MsgBoxThinkSoft(M_MsgBox_Title, M_ErrorMessage & " At : " & ZeroEntryRequired, "", True)
                MyMsgbox.ShowDialog()
                MyMsgbox.Dispose()
                MyMsgbox = Nothing
            End If
        End If
        '=======================


        SQLQuery = "select " _
        & " a.REF_NO" _
        & ",a.REF_DATE" _
        & ",a.PARTY_CD" _
        & ",Discount_Amount" _
        & ",Disc_Per" _
        & ",Gross_Amount" _
        & ",CLEARED_AMOUNT" _
        & ",a.Party_Detail_Party_cd" _
        & ",a.StationID" _
        & ",a.StationName" _
        & ",a.userID" _
        & ",a.userName" _
        & ",a.PAX" _
        & ",a.D_C_P_REF_NO" _
        & ",a.D_C_P_MODE" _
        & ",b.ITEM_CD" _
        & ",b.QTY" _
        & ",b.Rate" _
        & ",b.Rate_WOT " _
        & ",b.item_desc" _
        & ",a.OrderType" _
        & ",a.CustomerID " _
        & ",a.Bill_Note " _
        & ",(select First_name from FI_Service_Provider where Service_Provider_ID=b.Service_Provider_ID) as [ServiceProviderName]" _
        & ",(select item_desc_sl from fi_itmmast where item_cd=b.item_cd) as [Desc_other_Language]  " _
        & ",(select Product_mode from fi_itmmast where item_cd=b.item_cd) as [Product_mode]  " _
        & ",a.Driver_Name" _
        & ",b.TAX_Price_Mode" _
        & ",b.TAX1_RAmt" _
        & ",b.TAX2_RAmt" _
        & ",a.INV_Amount_WT_TAX" _
        & ",a.Tax_Amount" _
        & ",b.IMEI1" _
        & ",b.IMEI2" _
        & ",a.Net_Amount" _
        & ",(SELECT Product_Mode from fi_itmmast where item_cd = b.item_cd) as [ProductMode]" _
         & " ,b.TAX1" _
        & " ,b.TAX2" _
        & " ,a.TRN" _
        & ",(select CallerID from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [CustomerNo]" _
        & ",(select FName from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [FiratName]" _
        & ",(select MName from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [MiddleName]" _
        & ",(select Addl1 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address1]" _
        & ",(select Addl2 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address2]" _
        & ",(select Addl3 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address3]" _
        & ",(select Addl4 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address4]" _
        & ",(select Addl5 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Address5]" _
        & ",TAX1_AMOUNT as [Total_TAXAmount_1]" _
        & ",TAX2_AMOUNT as [Total_TAXAmount_2]"
        If M_Company_Setting_Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            SQLQuery = SQLQuery & ",'" & Now & "' as [FtrRefDate]"
        Else
            SQLQuery = SQLQuery & ",b.Ftr_Ref_Date as [FtrRefDate]"
        End If
        SQLQuery = SQLQuery & ",(SELECT TYPE_OF_ITEM from fi_itmmast where item_cd = b.item_cd)  as [item_Category]"
        SQLQuery = SQLQuery & ",a.ref_no_with_ps"
        SQLQuery = SQLQuery & ",Org_Rate" _
        & ",INV_Amount_WO_TAX" _
        & ",INV_Amount_WO_TAX"

        ' No ComboID column is appended here, so the returned query has the same column set
        ' whether or not combo lines were found.
        If M_Company_Setting_Bill_Receipt_Print_Style.Trim = "RecordNo" Then
            SQLQuery = SQLQuery & ",b.Record_no as [RecordNo]"
        End If

        '==================================
        SQLQuery = SQLQuery & " from FI_GIISHEAD a "
        If M_Company_Setting_Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            SQLQuery = SQLQuery & ", " & X_GIISFTR_TMP & " b"
        Else
            SQLQuery = SQLQuery & ", FI_GIISFTR b"
        End If
        SQLQuery = SQLQuery & " where a.ref_no = b.ref_no"
        SQLQuery = SQLQuery & " and a.ref_no =" & X_Invoice_No
        If M_Company_Setting_Bill_Receipt_Print_Style.Trim = "ItemSummary" Then
            ' Summaries are sorted by description. Per-line combo copies keep their line order
            ' through RecordNo.
            If M_Changed_Group_By_Item_Cd = False Then
                SQLQuery = SQLQuery & " order by b.item_desc asc"
            Else
                SQLQuery = SQLQuery & " order by b.RecordNo asc"
            End If
        Else
            SQLQuery = SQLQuery & " order by b.Record_No"
        End If
        If X_Request_Mode = "Receipt" Then
            SQLQuery = SQLQuery.Replace("FI_GIISHEAD", "FI_GIISHEAD_SETTLED")
            SQLQuery = SQLQuery.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        End If


        Return SQLQuery
    End Function
    ''' <summary>
    ''' The DataSet is always serialised with its schema into the returned string, even when a file
    ''' is also written.
    ''' </summary>
    Public Function M_Proc_DataSet_TO_XML_With_Schema(ByVal X_Ds As DataSet, ByRef X_FileNameWithPath As String) As String
        Dim objStringwriter As New StringWriter()

        X_Ds.WriteXml(objStringwriter, XmlWriteMode.WriteSchema)

        ' A blank path writes no file. Otherwise any existing file is deleted first, and the same
        ' schema-plus-data XML is written again through a StreamWriter. The ByRef path is never
        ' changed.
        If X_FileNameWithPath.Trim <> "" Then
            If File.Exists(X_FileNameWithPath) Then
                File.Delete(X_FileNameWithPath)
            End If
            Dim objStreamWriter As New StreamWriter(X_FileNameWithPath)
            X_Ds.WriteXml(objStreamWriter, XmlWriteMode.WriteSchema)
            objStreamWriter.Close()
        End If
        Return objStringwriter.ToString

    End Function
    ''' <summary>
    ''' Linear search of the chosen table: the first row whose trimmed F_NAME equals x_Filed_Name
    ''' wins, and its x_Filed_Value column is returned trimmed. Returns "" when nothing matches. The
    ''' search name itself is not trimmed.
    ''' </summary>
    Private Function M_Sub_Proc_Get_Value_From_Text(ByVal x_ds As DataSet, ByVal X_TableID As Short, ByVal x_Filed_Name As String, ByVal x_Filed_Value As String) As String
        For xcounter As Int16 = 0 To x_ds.Tables(X_TableID).Rows.Count - 1
            If x_ds.Tables(X_TableID).Rows.Item(xcounter).Item("F_NAME").ToString.Trim = x_Filed_Name Then
                Return x_ds.Tables(X_TableID).Rows.Item(xcounter).Item(x_Filed_Value).ToString.Trim
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Fills the ByRef drawing settings from the first layout row whose F_NAME matches. With no
    ''' match, only the caption is reset to "", and the font, brush, position and alignment keep the
    ''' caller's values.
    ''' </summary>
    Private Sub M_Proc_Print_Receipt_02(ByVal x_Ds As DataSet, _
                ByVal X_Filed_Name As String, _
                ByRef X_Font As Font, _
                ByRef X_top As Double, _
                ByRef x_left As Double, _
                ByRef X_Font_Color As Brush, _
                ByRef X_Font_Direction As StringFormat, _
                ByRef X_Text_Caption As String _
                )

        Dim PFontName As String = "Arial", PFontSize As Single = 11
        Dim PFontStyle As FontStyle = FontStyle.Regular
        X_Text_Caption = ""
        For xpos As Int16 = 0 To x_Ds.Tables(0).Rows.Count - 1
            If x_Ds.Tables(0).Rows(xpos).Item("F_NAME").ToString.Trim = X_Filed_Name.Trim Then
                X_Text_Caption = x_Ds.Tables(0).Rows(xpos).Item("F_TEXT").ToString.Trim
                PFontName = x_Ds.Tables(0).Rows(xpos).Item("F_FONT_NAME").ToString.Trim
                ' CSng requires a numeric F_FONT_SIZE text, so a blank or non-numeric size throws
                ' here.
                PFontSize = CSng(x_Ds.Tables(0).Rows(xpos).Item("F_FONT_SIZE").ToString.Trim)
                ' F_FONT_ALIGN is compared untrimmed, so only exactly "Right" sets right-to-left
                ' drawing. Any other value clears all format flags.
                If x_Ds.Tables(0).Rows(xpos).Item("F_FONT_ALIGN").ToString = "Right" Then
                    X_Font_Direction.FormatFlags = StringFormatFlags.DirectionRightToLeft
                Else
                    X_Font_Direction.FormatFlags = 0
                End If
                If x_Ds.Tables(0).Rows(xpos).Item("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                    PFontStyle = FontStyle.Bold
                Else
                    PFontStyle = FontStyle.Regular
                End If
                ' Color.FromName resolves the stored text as a known colour name. A new brush is
                ' created for each matched field.
                Dim PFontColor As Brush = New SolidBrush(Color.FromName(x_Ds.Tables(0).Rows(xpos).Item("F_FONT_COLOR").ToString.Trim))

                X_Font = New Font(PFontName, PFontSize, PFontStyle)
                ' F_LEFT and F_TOP are converted implicitly from text to Double, so they must
                ' parse in the current culture's number format.
                x_left = x_Ds.Tables(0).Rows(xpos).Item("F_LEFT").ToString.Trim
                X_top = x_Ds.Tables(0).Rows(xpos).Item("F_TOP").ToString.Trim
                X_Font_Color = PFontColor
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Groups the invoice lines by their pair of tax rates and totals quantity-weighted amounts per
    ''' pair. For example, lines with TAX1 5 at Rate_WOT 100 qty 2 and Rate_WOT 50 qty 1 give
    ''' TaxableAmt 250. True reads the live table and False reads the settled one.
    ''' </summary>
    Private Function Create_DataSet_FOR_TAX_BreakUp(ByVal x_Ref_No As Long, ByVal X_Before_Settlement As Boolean) As DataSet
        Dim SQLQuery As String = ""
        Dim M_ErrorMessage As String = ""
        '================
        SQLQuery = "select " _
          & " TAX1 as [TAX1Per]" _
          & ",sum(Rate_WOT*qty) as [TaxableAmt]" _
          & ",sum(TAX1_RAmt*qty) as [TAX01Amount]" _
          & ",TAX2 as [TAX2Per]" _
          & ",sum(TAX2_RAmt*qty) as [TAX02Amount]" _
          & ",sum(Rate_WTT*qty) as [TotalAmount]"
        If X_Before_Settlement Then
            SQLQuery = SQLQuery & " from  fi_giisftr"
        Else
            SQLQuery = SQLQuery & " from  fi_giisftr_settled"
        End If
        SQLQuery = SQLQuery & " where ref_no = " & x_Ref_No
        SQLQuery = SQLQuery & " group by tax1,tax2"
        SQLQuery = SQLQuery & " order by tax1,tax2"
        Dim X_DataSet_FOR_TAX_BreakUp As DataSet = New DataSet
        X_DataSet_FOR_TAX_BreakUp = GetDataSet(SQLQuery, M_ErrorMessage, "")
        ' On a query error the message is shown and Nothing is returned, so callers must check for
        ' Nothing before using the result.
        If M_ErrorMessage.Trim <> "" Then
            Dim MyMsgbox As MsgBoxThinkSoft = New MsgBoxThinkSoft(M_MsgBox_Title, M_ErrorMessage & " at : Create_Data_FOR_TAX_BreakUp", "", True)
            MyMsgbox.ShowDialog()
            MyMsgbox.Dispose()
            MyMsgbox = Nothing
            Return Nothing
        End If
        Return X_DataSet_FOR_TAX_BreakUp
    End Function
    ''' <summary>
    ''' Returns the text of BillRemark.txt from the application folder, or "" when the file is
    ''' absent.
    ''' </summary>
    Public Function Get_Bill_Notes() As String
        Dim FileName As String = ""
        Dim M_ErrorMessage As String = ""

        FileName = My.Application.Info.DirectoryPath & "\BillRemark.txt"
        Dim M_Bill_Notes As String = ""
        If File.Exists(FileName) = True Then
            Dim bytesToRead As Integer = 1024
            Dim fstr As FileStream = File.Open(FileName, FileMode.Open, FileAccess.Read)
            ' Byte(1024) holds 1025 bytes. The char buffer is sized from the encoding's maximum
            ' for that length, so one decode call always fits.
            Dim byteBuffer As Byte() = New Byte(bytesToRead) {}
            Dim encoding As New UTF8Encoding(True)
            ' A single Decoder is reused across reads, so a multi-byte UTF-8 character split
            ' between two chunks is still decoded correctly.
            Dim textDecoder As Decoder = encoding.GetDecoder()
            Dim charBuffer As Char() = New Char(encoding.GetMaxCharCount(byteBuffer.Length)) {}
            Dim bytesRead As Integer = fstr.Read(byteBuffer, 0, byteBuffer.Length)
            While (bytesRead > 0)
                Dim charCount As Integer = textDecoder.GetChars(byteBuffer, 0, bytesRead, charBuffer, 0)
                M_Bill_Notes = M_Bill_Notes & New String(charBuffer, 0, charCount)
                bytesRead = fstr.Read(byteBuffer, 0, byteBuffer.Length)
            End While
            fstr.Close()
        End If
        ' Any occurrence of CAR in any case replaces the whole note with the fixed caption "Car
        ' No". For example, "Scar tissue" also becomes "Car No".
        If InStr(M_Bill_Notes.ToUpper, "CAR") > 0 Then
            M_Bill_Notes = "Car No"
        End If
        Return M_Bill_Notes
    End Function

    ''' <summary>
    ''' Returns the distinct KOT numbers on the invoice as one comma-separated string. True reads
    ''' the live line table and False the settled one. No rows gives "".
    ''' </summary>
    Public Function Get_KOT_No_Against_Bill(ByVal X_Ref_no As Long, ByVal Is_Before_Settled As Boolean) As String
        Dim SQLQuery As String = ""
        Dim M_ErrorMessage As String = ""
        Dim M_KOT_Numbers As String = ""

        If Is_Before_Settled Then
            SQLQuery = "select distinct KOTNO from fi_giisftr where ref_no=" & X_Ref_no
        Else
            SQLQuery = "select distinct KOTNO from fi_giisftr_settled where ref_no=" & X_Ref_no
        End If
        M_KOT_Numbers = ""
        Dim MydataSetKOT As DataSet = GetDataSet(SQLQuery, M_ErrorMessage, "")
        If MydataSetKOT IsNot Nothing Then
            If MydataSetKOT.Tables(0).Rows.Count > 0 Then
                For KOTCount As Int16 = 0 To MydataSetKOT.Tables(0).Rows.Count - 1
                    M_KOT_Numbers = M_KOT_Numbers & MydataSetKOT.Tables(0).Rows(KOTCount).Item(0).ToString.Trim & ","
                Next
                ' Each value is appended with a trailing comma, and the last character is cut off
                ' here. For example, 12 and 15 give "12,15," and then "12,15".
                M_KOT_Numbers = M_KOT_Numbers.Substring(0, M_KOT_Numbers.Trim.Length - 1)
            End If
        End If
        MydataSetKOT.Dispose()
        MydataSetKOT = Nothing
        Return M_KOT_Numbers
    End Function

End Class
