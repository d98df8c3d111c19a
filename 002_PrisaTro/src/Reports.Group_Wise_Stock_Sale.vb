' Builds a restaurant item-sale report from settled bill lines. It first sums quantity and amount
' per item into a per-user temp table, then grafts those item rows onto the group tree from
' FI_GRP_MASTER so that ordering by level_text lists each group followed by its items. Every step
' is a SQL statement run on the session opened by BeginTrans, with the literal name Temp_Table
' swapped for the generated table name before execution; a failed step reports through X_Error and
' the function returns Nothing. When X_Deduct_Discount_In_Sale_Price_YN is set, each bill's
' discount is first spread over its lines through DISCOUNT_FACTOR. When ModeGrpRequired is set,
' the result is instead a second table of sales per top-level group and order type, and a
' Try/Finally drops the temp tables on any exit that has not already dropped them.
Partial Public Class Reports

    ''' <summary>
    ''' The date strings are pasted between M_Dt_S delimiters, so they must be in a form the
    ''' database parses as a date literal. X_Loc_Code_String is placed inside IN (...) as given, so
    ''' it must already be a list of quoted codes. X_Filter "Collection" selects
    ''' Cashier_Settled_Date and any other value selects ftr_Ref_date_x.
    ''' </summary>
    Public Function M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT(ByVal X_Fr_Date_DD_MMM_YYYY As String, ByVal X_TO_Date_DD_MMM_YYYY As String, _
                                       ByVal P_Testr1 As String, _
                                       ByVal X_Item_cd_Table As String, _
                                       ByRef X_Return_Table_Name As String, _
                                       ByVal X_Summary As String, _
                                       ByVal X_With_Zero As Boolean, _
                                       ByVal X_OutPut_For_Report As Boolean, _
                                       ByVal X_Filter As String, _
                                      ByRef X_Error As String, _
                                      ByVal X_Deduct_Discount_In_Sale_Price_YN As Boolean, _
                                      ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Integer, _
                                      ByVal X_Loc_Code_String As String, _
                                      ByVal ModeGrpRequired As Boolean, _
                                      ByVal ModeGrpRequiredSummaryOnly As Boolean) As DataSet


        Dim M_DataSet As New DataSet
        Dim M_DataSet_ForGrp As New DataSet
        Dim M_Str_Sql As String = ""
        Dim M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X As String = ""
        Dim M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_Mode_X As String = ""
        Dim X_Total_Discount_Amt As Double = 0
        Dim X_Record_Count As Double = 0

        ' Date literals are wrapped in # for MS Access and in single quotes otherwise; M_Dt_S is
        ' shared state that every date filter below reads.
        If M_MS_Access_Database Then
            M_Dt_S = "#"
        Else
            M_Dt_S = "'"
        End If


        ' All later statements run in the session transaction; if it cannot start, X_Error already
        ' holds the reason and nothing is created.
        If BeginTrans(X_Error) = False Then
            Return Nothing
        End If

        ' Two names are generated up front: the first is for the per-item table, and the second is
        ' created only when order-type grouping is requested.
        M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_Mode_X = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")

        ' The bill discount is spread over its lines as a factor of 1 minus discount/gross. For
        ' example, a bill with gross 200 and discount 20 gives 0.9, so a line of qty 3 at rate 10
        ' counts as 27 in the sale amount below.
        If X_Deduct_Discount_In_Sale_Price_YN = True Then

            If M_MS_Access_Database Then
                M_Str_Sql = "UPDATE FI_GIISFTR_SETTLED,FI_giishead_SETTLED SET FI_GIISFTR_SETTLED.DISCOUNT_FACTOR"
                M_Str_Sql = M_Str_Sql & "   = (1-(FI_giishead_SETTLED.Discount_Amount/FI_giishead_SETTLED.Gross_Amount))"
                M_Str_Sql = M_Str_Sql & "         WHERE FI_GIISFTR_SETTLED.REF_NO = FI_giishead_SETTLED.REF_NO"
                M_Str_Sql = M_Str_Sql & "         AND FI_GIISFTR_SETTLED.LOC_CODE = FI_giishead_SETTLED.LOC_CODE"
                M_Str_Sql = M_Str_Sql & "         AND FI_giishead_SETTLED.Discount_Amount > 0 and FI_giishead_SETTLED.Gross_Amount <> 0 "
            Else
                ' SQL Server uses UPDATE ... FROM for the join, and CONVERT keeps the factor to
                ' three decimals: a discount of 1 on a gross of 3 gives 0.667.
                M_Str_Sql = "UPDATE FI_GIISFTR_SETTLED SET FI_GIISFTR_SETTLED.DISCOUNT_FACTOR"
                M_Str_Sql = M_Str_Sql & "   = CONVERT(DECIMAL(12,3),(1-(FI_giishead_SETTLED.Discount_Amount/FI_giishead_SETTLED.Gross_Amount)))"
                M_Str_Sql = M_Str_Sql & "         FROM FI_giishead_SETTLED "
                M_Str_Sql = M_Str_Sql & "         WHERE FI_GIISFTR_SETTLED.REF_NO = FI_giishead_SETTLED.REF_NO"
                M_Str_Sql = M_Str_Sql & "         AND FI_GIISFTR_SETTLED.LOC_CODE = FI_giishead_SETTLED.LOC_CODE"
                M_Str_Sql = M_Str_Sql & "         AND FI_giishead_SETTLED.Discount_Amount > 0 and FI_giishead_SETTLED.Gross_Amount <> 0  "

            End If

            ' Both discount updates filter only by the date range; they ignore the cashier log
            ' record ID and the location list, so they touch every location's bills in the period.
            If X_Filter = "Collection" Then
                M_Str_Sql = M_Str_Sql & " and Cashier_Settled_Date >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                M_Str_Sql = M_Str_Sql & " and Cashier_Settled_Date <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            Else
                M_Str_Sql = M_Str_Sql & " and ftr_Ref_date_x >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                M_Str_Sql = M_Str_Sql & " and ftr_ref_date_x <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            End If

            ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
            If X_Error.Trim <> "" Then
                Return Nothing
            End If

            ' Lines whose bill had no discount, or a zero gross, still have a null or zero factor
            ' after the first update. Setting those to 1 keeps sum(rate*qty*DISCOUNT_FACTOR) from
            ' dropping them from the totals.
            If M_MS_Access_Database Then
                M_Str_Sql = "UPDATE FI_GIISFTR_SETTLED  , FI_GIISHEAD_SETTLED  SET DISCOUNT_FACTOR = 1 "
                M_Str_Sql = M_Str_Sql & " WHERE FI_GIISFTR_SETTLED.REF_NO = FI_GIISHEAD_SETTLED.REF_NO"
                M_Str_Sql = M_Str_Sql & " AND  FI_GIISFTR_SETTLED.LOC_CODE = FI_GIISHEAD_SETTLED.LOC_CODE"
            Else
                M_Str_Sql = "UPDATE FI_GIISFTR_SETTLED   SET DISCOUNT_FACTOR = 1  "
                M_Str_Sql = M_Str_Sql & " FROM FI_GIISHEAD_SETTLED  "
                M_Str_Sql = M_Str_Sql & " WHERE FI_GIISFTR_SETTLED.REF_NO = FI_GIISHEAD_SETTLED.REF_NO "
                M_Str_Sql = M_Str_Sql & " AND FI_GIISFTR_SETTLED.LOC_CODE = FI_GIISHEAD_SETTLED.LOC_CODE "
            End If
            M_Str_Sql = M_Str_Sql & " AND (DISCOUNT_FACTOR Is NULL Or DISCOUNT_FACTOR = 0)"

            If X_Filter = "Collection" Then
                M_Str_Sql = M_Str_Sql & " and Cashier_Settled_Date >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                M_Str_Sql = M_Str_Sql & " and Cashier_Settled_Date <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            Else
                M_Str_Sql = M_Str_Sql & " and ftr_Ref_date_x >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                M_Str_Sql = M_Str_Sql & " and ftr_ref_date_x <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            End If

            ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
            If X_Error.Trim <> "" Then
                Return Nothing
            End If
        End If

        M_Str_Sql = "select count(*),sum(discount_amount) from fi_giishead_settled "
        M_Str_Sql = M_Str_Sql & " where discount_amount <> 0"
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            If X_Filter = "Collection" Then
                M_Str_Sql = M_Str_Sql & " and Cashier_Settled_Date >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                M_Str_Sql = M_Str_Sql & " and Cashier_Settled_Date <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            Else
                M_Str_Sql = M_Str_Sql & " and ftr_Ref_date_x >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                M_Str_Sql = M_Str_Sql & " and ftr_ref_date_x <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            End If
        Else
            M_Str_Sql = M_Str_Sql & " and  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
        End If
        If X_Loc_Code_String.Trim <> "" Then
            M_Str_Sql = M_Str_Sql & " and loc_code in (" & X_Loc_Code_String & ")"
        End If

        M_DataSet = GetDataSet_FROM_CURRENT_SESSION(M_Str_Sql, X_Error, True)
        If X_Error.Trim = "" Then
            If M_DataSet.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(M_DataSet.Tables(0).Rows(0)(1)) Then
                    X_Total_Discount_Amt = Val(M_DataSet.Tables(0).Rows(0)(1))
                End If
                If Not IsDBNull(M_DataSet.Tables(0).Rows(0)(0)) Then
                    X_Record_Count = Val(M_DataSet.Tables(0).Rows(0)(0))
                End If
            End If
        End If

        ' SELECT INTO creates the per-item table with one row per item code and description, and
        ' also per b.OrderType when ModeGrpRequired is set.
        M_Str_Sql = "Select item_cd "
        M_Str_Sql = M_Str_Sql & ",a.item_desc  [Item_Desc]"
        M_Str_Sql = M_Str_Sql & ",sum(qty) as [Total_sold_Qty]"
        ' With deduction, the amount is rate*qty*DISCOUNT_FACTOR. Otherwise it is the
        ' tax-inclusive unit price built from RATE_WOT, both tax amounts and MC_AMT, times qty.
        If X_Deduct_Discount_In_Sale_Price_YN = True Then
            M_Str_Sql = M_Str_Sql & ",sum(rate*qty*DISCOUNT_FACTOR) as [Total_Sold_Amount]"
        Else
            M_Str_Sql = M_Str_Sql & ",sum((RATE_WOT+TAX1_RAMT+TAX2_RAMT+MC_AMT)*qty) as [Total_Sold_Amount]"
        End If

        M_Str_Sql = M_Str_Sql & ",sum(b.discount_Amount) as [Total_Discount_Amt]"
        ' SELECT INTO types each literal column from the literal itself. The long strings give
        ' wide text columns for the codes and level text filled in later, the number gives a
        ' decimal wide enough for the sums, and the padded 'FI_ITMMAST     ' leaves room for
        ' 'FI_GRP_MASTER'. The long string also stays in place as a marker that the DDDDD step
        ' further down looks for.
        M_Str_Sql = M_Str_Sql & ",'111111111111111111111111111111111111111111111111111111111111111111111111111111111111' as [grp_cd]"
        M_Str_Sql = M_Str_Sql & ",'111111111111111111111111111111111111111111111111111111111111111111111111111111111111' as [for_grp_cd]"
        M_Str_Sql = M_Str_Sql & ",'111111111111111111111111111111111111111111111111111111111111111111111111111111111111' as [level_text]"
        M_Str_Sql = M_Str_Sql & ",'N' as [GROUP_YN]"
        M_Str_Sql = M_Str_Sql & ",9999999999.99 as [SUM_SOLD_QTY]"
        M_Str_Sql = M_Str_Sql & ",9999999999.99 as [SUM_SOLD_VALUE]"
        M_Str_Sql = M_Str_Sql & ",'FI_ITMMAST     ' AS [TableName]"
        If ModeGrpRequired = True Then
            M_Str_Sql = M_Str_Sql & ",b.OrderType"
        End If
        M_Str_Sql = M_Str_Sql & " into Temp_Table"
        M_Str_Sql = M_Str_Sql & " from FI_GIISFTR_SETTLED a , FI_GIISHEAD_SETTLED b"
        M_Str_Sql = M_Str_Sql & " where a.ref_no = b.ref_no "
        M_Str_Sql = M_Str_Sql & " and a.loc_code = b.loc_code"

        ' A nonzero cashier log record ID replaces the date range entirely. With zero, the range
        ' is used, and both bounds are inclusive.
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            If X_Filter = "Collection" Then
                M_Str_Sql = M_Str_Sql & " and Cashier_Settled_Date >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                M_Str_Sql = M_Str_Sql & " and Cashier_Settled_Date <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            Else
                M_Str_Sql = M_Str_Sql & " and ftr_Ref_date_x >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                M_Str_Sql = M_Str_Sql & " and ftr_ref_date_x <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            End If
        Else
            M_Str_Sql = M_Str_Sql & " and  a.Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
        End If
        ' Lines with zero quantity are left out, so an item appears only if it has at least one
        ' nonzero line.
        M_Str_Sql = M_Str_Sql & " and Qty <> 0"
        If X_Loc_Code_String.Trim <> "" Then
            M_Str_Sql = M_Str_Sql & " and B.LOC_CODE in (" & X_Loc_Code_String.Trim & ")"
        End If
        M_Str_Sql = M_Str_Sql & " group by item_cd,a.item_desc "

        If ModeGrpRequired = True Then
            M_Str_Sql = M_Str_Sql & ",b.OrderType"
        End If

        ' Replace matches case exactly by default, so the placeholder must be spelt the same in
        ' the SQL and in the call, as the lower-case pair further down shows.
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)

        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
        If X_Error.Trim <> "" Then
            Return Nothing
        End If

        ' M_Temp_Dropped is set just before each planned drop, and the Finally block drops the
        ' tables only while it is False. The Try starts only after the item table exists, so the
        ' earlier returns have nothing to drop.
        Dim M_Temp_Dropped As Boolean = False
        Try
        ' Later steps append '-AAAAA' to level_text and write group names with ' ==>' into
        ' item_desc, so both columns are widened to 254.
        M_Str_Sql = "alter table Temp_Table alter column item_desc nvarchar(254) "
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)

        M_Str_Sql = "alter table Temp_Table alter column level_text varchar(254) "
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)

        ' DISCOUNT_FACTOR is added so the synthetic DDDDD row inserted further down, which names
        ' that column, has it to fill; every item row gets 1.
        M_Str_Sql = "alter table Temp_Table add DISCOUNT_FACTOR float "
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)

        M_Str_Sql = "update Temp_Table set  DISCOUNT_FACTOR=1"
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)

        ' An empty table means nothing matched the filters. X_Error is set to "Record not found"
        ' and the Finally block drops the table.
        M_Str_Sql = "select item_cd from Temp_Table"
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        M_DataSet = GetDataSet_FROM_CURRENT_SESSION(M_Str_Sql, X_Error, True)

        If X_Error.Trim <> "" Then
            Return Nothing
        End If

        If M_DataSet Is Nothing Then
            Return Nothing
        End If
        If M_DataSet.Tables(0).Rows.Count = 0 Then
            X_Error = "Record not found"
            Return Nothing
        End If


        ' Lines that carried no description are labelled 'Deleted'; further down they are given a
        ' fixed level and placed under group '00001'.
        M_Str_Sql = "update temp_table set item_desc ='Deleted' where item_desc is null"
        M_Str_Sql = Replace(M_Str_Sql, "temp_table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
        If X_Error.Trim <> "" Then
            Return Nothing
        End If

        ' The two 9999999999.99 placeholders are reset to 0 before any totals go into them.
        M_Str_Sql = "UPDATE Temp_Table SET SUM_SOLD_QTY=0,SUM_SOLD_VALUE=0"
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
        If X_Error.Trim <> "" Then
            Return Nothing
        End If

        ' SQL Server takes UPDATE ... FROM joins, while the Access branch uses the multi-table
        ' UPDATE form for the same lookups. Item codes not found in fi_itmmast keep the
        ' placeholder grp_cd.
        If M_MS_Sql_Database = True Then

            M_Str_Sql = "update Temp_Table set grp_cd =fi_itmmast.grp_cd "
            M_Str_Sql = M_Str_Sql & " from fi_itmmast where  Temp_Table.item_cd =fi_itmmast.item_cd "
            M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
            ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
            If X_Error.Trim <> "" Then
                Return Nothing
            End If


            ' The leaf group (GROUP_YN='N') with the lowest code is taken as the fallback group.
            ' If the group master has no leaf group, the user is asked to run updates and the
            ' report is abandoned.
            M_DataSet = GetDataSet_FROM_CURRENT_SESSION("select top 1 grp_cd from fi_grp_master where GROUP_YN='N' order by grp_cd ", X_Error, True)
            If X_Error.Trim <> "" Then
                Return Nothing
            End If
            If M_DataSet.Tables(0).Rows.Count = 0 Then

                Dim MsgBoxDormeFen As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Run Updates........!", "", True)
                MsgBoxDormeFen.ShowDialog()
                MsgBoxDormeFen.Dispose()
                Return Nothing
            End If

            M_Str_Sql = "update Temp_Table set grp_Cd = '" & Replace(M_DataSet.Tables(0).Rows(0)(0).ToString.Trim, "'", "''") & "'"
            M_Str_Sql = M_Str_Sql & " where grp_Cd='111111111111111'"
            M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
            ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
            If X_Error.Trim <> "" Then
                Return Nothing
            End If

            ' Parent code and level_text are copied from the group master for each row's group;
            ' rows whose group is not in the master keep the placeholders.
            M_Str_Sql = "update Temp_Table set for_grp_cd =fi_grp_master.for_grp_cd "
            M_Str_Sql = M_Str_Sql & ",level_text = fi_grp_master.level_text"
            M_Str_Sql = M_Str_Sql & " from fi_grp_master where  Temp_Table.grp_cd =fi_grp_master.grp_cd "
            M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
            ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
            If X_Error.Trim <> "" Then
                Return Nothing
            End If



        Else
            M_Str_Sql = "update Temp_Table,FI_ITMMAST set Temp_Table.grp_cd =fi_itmmast.grp_cd "
            M_Str_Sql = M_Str_Sql & "  where  Temp_Table.item_cd =fi_itmmast.item_cd "
            M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
            ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
            If X_Error.Trim <> "" Then
                Return Nothing
            End If

            M_Str_Sql = "update Temp_Table,fi_grp_master set Temp_Table.for_grp_cd =fi_grp_master.for_grp_cd "
            M_Str_Sql = M_Str_Sql & ",Temp_Table.level_text = fi_grp_master.level_text"
            M_Str_Sql = M_Str_Sql & "  where  Temp_Table.grp_cd =fi_grp_master.grp_cd "
            M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
            ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
            If X_Error.Trim <> "" Then
                Return Nothing
            End If

        End If

        ' These two updates turn each item row into a child node: its parent becomes the group it
        ' belonged to, and its own node code becomes the item code. The order matters because the
        ' second update overwrites grp_cd. For example, item X1 in group G5 ends with for_grp_cd
        ' G5 and grp_cd X1.
        M_Str_Sql = "update Temp_Table set for_grp_cd = grp_cd "
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
        If X_Error.Trim <> "" Then
            Return Nothing
        End If

        M_Str_Sql = "update Temp_Table set grp_cd = item_cd "
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
        If X_Error.Trim <> "" Then
            Return Nothing
        End If

        M_Str_Sql = "update Temp_Table set level_text='11111',for_grp_cd='00001' where Item_Desc='Deleted' "
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)


        ' Trimming first removes padding, so the suffix follows the text directly. A group with
        ' level_text L has its items at L-AAAAA, which sorts right after L.
        If M_MS_Sql_Database = True Then
            M_Str_Sql = "update Temp_Table set level_text = rtrim(ltrim(level_text)) + '-AAAAA'"
        Else
            M_Str_Sql = "update Temp_Table set level_text = trim(level_text) + '-AAAAA'"
        End If
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
        If X_Error.Trim <> "" Then
            Return Nothing
        End If


        ' Every group in FI_GRP_MASTER is added as a node row. Its code goes into both item_cd and
        ' grp_cd, its trimmed short name plus ' ==>' becomes the description, its totals are zero,
        ' and TableName is 'FI_GRP_MASTER', which the summary query uses to pick group rows.
        M_Str_Sql = "INSERT INTO Temp_Table"
        M_Str_Sql = M_Str_Sql & "("
        M_Str_Sql = M_Str_Sql & "item_cd"
        M_Str_Sql = M_Str_Sql & ",Item_Desc"
        M_Str_Sql = M_Str_Sql & ",Total_sold_Qty"
        M_Str_Sql = M_Str_Sql & ",Total_Sold_Amount"
        M_Str_Sql = M_Str_Sql & ",Total_Discount_Amt"
        M_Str_Sql = M_Str_Sql & ",grp_cd"
        M_Str_Sql = M_Str_Sql & ",for_grp_cd"
        M_Str_Sql = M_Str_Sql & ",level_text"
        M_Str_Sql = M_Str_Sql & ",GROUP_YN"
        M_Str_Sql = M_Str_Sql & ",SUM_SOLD_QTY"
        M_Str_Sql = M_Str_Sql & ",SUM_SOLD_VALUE "
        M_Str_Sql = M_Str_Sql & ",TableName "
        M_Str_Sql = M_Str_Sql & ")"
        M_Str_Sql = M_Str_Sql & "SELECT"
        M_Str_Sql = M_Str_Sql & " GRP_CD"
        If M_MS_Access_Database Then
            M_Str_Sql = M_Str_Sql & ",trim(GRP_SNAME)+ ' ==>'"
        Else
            M_Str_Sql = M_Str_Sql & ",ltrim(rtrim(GRP_SNAME))+ ' ==>'"
        End If
        M_Str_Sql = M_Str_Sql & ",0"
        M_Str_Sql = M_Str_Sql & ",0"
        M_Str_Sql = M_Str_Sql & ",0"
        M_Str_Sql = M_Str_Sql & ",grp_cd"
        M_Str_Sql = M_Str_Sql & ",for_grp_cd"
        M_Str_Sql = M_Str_Sql & ",level_text"
        M_Str_Sql = M_Str_Sql & ",GROUP_YN"
        M_Str_Sql = M_Str_Sql & ",0"
        M_Str_Sql = M_Str_Sql & ",0"
        M_Str_Sql = M_Str_Sql & ",'FI_GRP_MASTER' "
        M_Str_Sql = M_Str_Sql & " FROM FI_GRP_MASTER "
        M_Str_Sql = Replace(M_Str_Sql, "Temp_Table", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
        If X_Error.Trim <> "" Then
            Return Nothing
        End If

        ' A synthetic node 'DDDDD' under '00001' collects item rows whose group was never
        ' resolved; after the shift above, those rows still carry the long placeholder in
        ' for_grp_cd. The level_text update must run before the for_grp_cd update, because both
        ' find their rows by that placeholder.
        M_Str_Sql = "insert into " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X & "(item_cd,item_desc, TOTAL_SOLD_QTY, TOTAL_SOLD_AMOUNT, Total_Discount_Amt, for_grp_cd, grp_cd, level_text, group_yn, sum_sold_qty, sum_sold_value, TableName, discount_Factor) values  ('DDDDD','Deleted item from Item Master ==>',0,0,0,'00001','DDDDD','00001-AAAAA','Y',0,0,'FI_GRP_MASTER',1)"

        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
        M_Str_Sql = "update " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X & " set level_text='00001-DDDDD-AAAAA' where for_grp_cd='111111111111111111111111111111111111111111111111111111111111111111111111111111111111'"
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
        M_Str_Sql = "update " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X & " set for_grp_cd='DDDDD' where for_grp_cd='111111111111111111111111111111111111111111111111111111111111111111111111111111111111'"
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)

        Make_Indent("item_desc", M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X)

        ' The group roll-up runs only for the plain report. The order-type path below reads item
        ' rows (group_yn 'N') directly and needs no group totals.
        If ModeGrpRequired = False Then
            M_Proc_Group_Summary_Calculation_for_FI_GRP_MASTER_Second(M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X, X_Error)
            If X_Error.Trim <> "" Then
                Return Nothing
            End If
        End If

        ' The second table holds one row per top-level group (the children of '00001' other than
        ' itself) and order type when ModeGrpRequiredSummaryOnly is set. Otherwise it holds one
        ' row per item with quantity and amount.
        If ModeGrpRequired = True Then
            If ModeGrpRequiredSummaryOnly Then
                M_Str_Sql = "create table " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_Mode_X & " (Name varchar(70),Mode varchar(70),SaleValue decimal(18,4) )"
                ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
            Else
                M_Str_Sql = "create table " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_Mode_X & " (Name varchar(70),Mode varchar(70),item_desc varchar(100),Qty decimal(18,4) , SaleValue decimal(18,4) )"
                ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
            End If

            ' Items are matched to a top-level group by finding its code anywhere in their
            ' level_text. The order type is shown by its mode_master name, and OrderType 0 or
            ' below is left out.
            M_Str_Sql = "select grp_cd,grp_sname from fi_grp_master where for_grp_cd='00001' and grp_cd<>'00001'"
            M_DataSet = GetDataSet_FROM_CURRENT_SESSION(M_Str_Sql, X_Error, True)
            If M_DataSet.Tables(0).Rows.Count > 0 Then
                For iCount As Int16 = 0 To M_DataSet.Tables(0).Rows.Count - 1
                    If ModeGrpRequiredSummaryOnly = True Then
                        M_Str_Sql = " insert into " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_Mode_X & "(Name,Mode,SaleValue)"
                        M_Str_Sql = M_Str_Sql & " Select '" & Replace(M_DataSet.Tables(0).Rows(iCount)("grp_sname").ToString.Trim, "'", "''") & "' as [Name]"
                        M_Str_Sql = M_Str_Sql & ",(select mode_name from mode_master where mode_code=a.OrderType) as [Mode]"
                        M_Str_Sql = M_Str_Sql & ",sum(Total_Sold_Amount) as [SaleValue]"
                        M_Str_Sql = M_Str_Sql & " from " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X & " a"
                        M_Str_Sql = M_Str_Sql & " where group_yn='N' "
                        M_Str_Sql = M_Str_Sql & " And level_text Like'%" & Replace(M_DataSet.Tables(0).Rows(iCount)("Grp_cd").ToString.Trim, "'", "''") & "%' "
                        M_Str_Sql = M_Str_Sql & " and OrderType > 0"
                        M_Str_Sql = M_Str_Sql & " group by OrderType"

                        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
                    Else
                        M_Str_Sql = " insert into " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_Mode_X & "(Name,Mode,item_desc,Qty,SaleValue)"
                        M_Str_Sql = M_Str_Sql & " Select '" & Replace(M_DataSet.Tables(0).Rows(iCount)("grp_sname").ToString.Trim, "'", "''") & "' as [Name]"
                        M_Str_Sql = M_Str_Sql & ",(select mode_name from mode_master where mode_code=a.OrderType) as [Mode]"
                        M_Str_Sql = M_Str_Sql & ",item_desc"
                        M_Str_Sql = M_Str_Sql & ",Total_sold_Qty"
                        M_Str_Sql = M_Str_Sql & ",Total_Sold_Amount as [SaleValue]"
                        M_Str_Sql = M_Str_Sql & " from " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X & " a"
                        M_Str_Sql = M_Str_Sql & " where group_yn='N' "
                        M_Str_Sql = M_Str_Sql & " And level_text Like'%" & Replace(M_DataSet.Tables(0).Rows(iCount)("Grp_cd").ToString.Trim, "'", "''") & "%' "
                        M_Str_Sql = M_Str_Sql & " and OrderType > 0"
                        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
                    End If
                    If X_Error.Trim <> "" Then Return Nothing
                Next
            End If

            ' This path returns the order-type table and drops both temp tables itself, after
            ' setting M_Temp_Dropped so the Finally block does not drop them again.
            ' X_Return_Table_Name is left unchanged here.
            M_Str_Sql = "select * from " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_Mode_X
            M_DataSet_ForGrp = GetDataSet_FROM_CURRENT_SESSION(M_Str_Sql, X_Error, True)
            M_Temp_Dropped = True

            M_Str_Sql = "drop table " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X
            ExecuteSQL_Current_Session(M_Str_Sql, X_Error)

            M_Str_Sql = "drop table " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_Mode_X
            ExecuteSQL_Current_Session(M_Str_Sql, X_Error)

            Return M_DataSet_ForGrp

        End If

        X_Return_Table_Name = M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X

        ' The node with code '00001' has its quantity and amount halved and is then relabelled
        ' 'Total'; for example, 200 units and 5000 become 100 and 2500.
        M_Str_Sql = "UPDATE " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X & " SET Total_sold_Qty=(Total_sold_Qty/2),Total_Sold_Amount=(Total_Sold_Amount/2) WHERE ITEM_CD='00001'"
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
        If X_Error.Trim <> "" Then
            Return Nothing
        End If

        M_Str_Sql = "UPDATE " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X & " SET Item_Desc='Total' WHERE ITEM_CD='00001'"
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)
        If X_Error.Trim <> "" Then
            Return Nothing
        End If


        ' With X_Summary "Yes", only the group rows are returned. Otherwise every row with a
        ' nonzero quantity or amount is returned, group or item. Both are ordered by level_text,
        ' which gives the tree order built above.
        If X_Summary = "Yes" Then

            M_DataSet = GetDataSet_FROM_CURRENT_SESSION("select item_desc as [Item Name],total_sold_qty as [Total Qty],Total_Sold_Amount as [Total Amount] from " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X & "  where TableName='FI_GRP_MASTER'  order by level_text", X_Error, True)
        Else
            M_Str_Sql = "select "
            M_Str_Sql = M_Str_Sql & " item_desc as [Item Name]"
            M_Str_Sql = M_Str_Sql & ",total_sold_qty as [Total Qty]"
            M_Str_Sql = M_Str_Sql & ",Total_Sold_Amount as [Total Amount] "
            M_Str_Sql = M_Str_Sql & " from " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X
            M_Str_Sql = M_Str_Sql & " where total_sold_qty <> 0 or total_sold_Amount <> 0"
            M_Str_Sql = M_Str_Sql & " order by level_text"

            M_DataSet = GetDataSet_FROM_CURRENT_SESSION(M_Str_Sql, X_Error, True)

        End If

        ' The flag is set before the drop so the Finally block does not repeat it.
        M_Temp_Dropped = True
        M_Str_Sql = "drop table " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X
        ExecuteSQL_Current_Session(M_Str_Sql, X_Error)


        Return M_DataSet
        Finally
            ' This is the cleanup for an early return or an exception. The drops may overwrite
            ' X_Error, so the earlier error is saved and restored for the caller.
            If Not M_Temp_Dropped Then
                Dim M_Saved_Error As String = X_Error
                ExecuteSQL_Current_Session("drop table " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_X, X_Error)
                If ModeGrpRequired Then ExecuteSQL_Current_Session("drop table " & M_Temp_Table_Name_FI_Proc_Group_Wise_Stock_Summary_Mode_X, X_Error)
                X_Error = M_Saved_Error
            End If
        End Try


    End Function


End Class
