' Builds a restaurant item sales summary for a date range or a cashier log, with totals rolled up
' through the item group tree. It does this by running a chain of SQL statements against one
' scratch table whose name is generated per call. The main function can first stamp a discount
' factor on settled bill lines. It then aggregates the lines per item into the scratch table,
' attaches each item to its group and a level_text sort key, and appends every group master row.
' Indenting and group totalling follow, then the result is read and the table dropped. Most SQL
' texts name the placeholder Temp_Table or temp_test01, which is replaced with the real name just
' before execution, and errors travel back through the ByRef X_Error string.
Imports ADODB
Imports C1.Win.C1FlexGrid
Imports System
Imports System.Data
Imports System.Math
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports VelriTia


Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Returns item and group rows ordered by level_text, or Nothing with X_Error set (or a message
    ''' box shown) when a step fails. X_Filter = "Collection" filters on Cashier_Settled_Date, and
    ''' any other value filters on ftr_Ref_date_x. A nonzero X_Record_ID_FI_Cashier_IN_OUT_Log
    ''' replaces that date filter, except in the discount-factor updates. X_Location is a single
    ''' code wrapped in quotes, while X_Loc_Code_String goes into an IN list as-is, so it must
    ''' arrive already quoted and comma separated.
    ''' </summary>
    Public Function M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT(ByVal X_Location As String _
                                               , ByVal X_Fr_Date_DD_MMM_YYYY As String _
                                               , ByVal X_TO_Date_DD_MMM_YYYY As String _
                                               , ByVal P_Testr1 As String _
                                               , ByVal X_Item_cd_Table As String _
                                               , ByRef X_Return_Table_Name As String _
                                               , ByVal X_Summary As String _
                                               , ByVal X_With_Zero As Boolean _
                                               , ByVal X_OutPut_For_Report As Boolean _
                                               , ByVal X_Filter As String _
                                               , ByRef X_Error As String _
                                               , ByVal X_Deduct_Discount_In_Sale_Price_YN As Boolean _
                                               , ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Integer _
                                               , ByVal X_Loc_Code_String As String) As DataSet

        Dim Ds_List As DataSet = New DataSet
        Dim FI_HEAD_DataSet As DataSet = New DataSet
        Dim Z_SQL As String = ""
        Dim W_File_Name As String = ""
        Dim W_Total_Discount_All_Locs As Double = 0
        Dim W_No_OF_Dashes As Double = 0

        ' The generated name is the SELECT INTO target below and the table every later statement
        ' works on.
        W_File_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")

        ' Stores on each settled line the share of its bill left after the header discount, for
        ' use in the amount sum. Example: gross 200 and discount 20 give 1-(20/200)=0.9, so a line
        ' of rate 50 and qty 2 counts as 90. Access needs the comma-joined UPDATE form and SQL
        ' Server the UPDATE ... FROM form, where the value is rounded to three decimals. The
        ' Gross_Amount <> 0 test keeps the division from failing.
        If X_Deduct_Discount_In_Sale_Price_YN Then
            If M_MS_Access_Database Then
                Z_SQL = "UPDATE FI_GIISFTR_SETTLED,FI_giishead_SETTLED SET FI_GIISFTR_SETTLED.DISCOUNT_FACTOR"
                Z_SQL += "   = (1-(FI_giishead_SETTLED.Discount_Amount/FI_giishead_SETTLED.Gross_Amount))"
                Z_SQL += "         WHERE FI_GIISFTR_SETTLED.REF_NO = FI_giishead_SETTLED.REF_NO"
                Z_SQL += "         AND FI_GIISFTR_SETTLED.LOC_CODE = FI_giishead_SETTLED.LOC_CODE"
                Z_SQL += "         AND FI_giishead_SETTLED.Discount_Amount > 0 and FI_giishead_SETTLED.Gross_Amount <> 0 "
            Else
                Z_SQL = "UPDATE FI_GIISFTR_SETTLED SET FI_GIISFTR_SETTLED.DISCOUNT_FACTOR"
                Z_SQL += "   = CONVERT(DECIMAL(12,3),(1-(FI_giishead_SETTLED.Discount_Amount/FI_giishead_SETTLED.Gross_Amount)))"
                Z_SQL += "         FROM FI_giishead_SETTLED "
                Z_SQL += "         WHERE FI_GIISFTR_SETTLED.REF_NO = FI_giishead_SETTLED.REF_NO"
                Z_SQL += "         AND FI_GIISFTR_SETTLED.LOC_CODE = FI_giishead_SETTLED.LOC_CODE"
                Z_SQL += "         AND FI_giishead_SETTLED.Discount_Amount > 0 and FI_giishead_SETTLED.Gross_Amount <> 0  "
            End If
            If X_Filter = "Collection" Then
                Z_SQL += " and Cashier_Settled_Date >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                Z_SQL += " and Cashier_Settled_Date <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            Else
                Z_SQL += " and ftr_Ref_date_x >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                Z_SQL += " and ftr_ref_date_x <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            End If
            ExecuteSQL(Z_SQL, X_Error)
            If X_Error.Trim <> "" Then Return Nothing


            ' Lines of bills without a discount keep a null or zero factor after the first update;
            ' setting them to 1 keeps their full value instead of zeroing them in
            ' rate*qty*DISCOUNT_FACTOR.
            If M_MS_Access_Database Then
                Z_SQL = "UPDATE FI_GIISFTR_SETTLED  , FI_GIISHEAD_SETTLED  SET DISCOUNT_FACTOR = 1 "
                Z_SQL += " WHERE FI_GIISFTR_SETTLED.REF_NO = FI_GIISHEAD_SETTLED.REF_NO"
                Z_SQL += " AND  FI_GIISFTR_SETTLED.LOC_CODE = FI_GIISHEAD_SETTLED.LOC_CODE"
            Else
                Z_SQL = "UPDATE FI_GIISFTR_SETTLED   SET DISCOUNT_FACTOR = 1  "
                Z_SQL += " FROM FI_GIISHEAD_SETTLED  "
                Z_SQL += " WHERE FI_GIISFTR_SETTLED.REF_NO = FI_GIISHEAD_SETTLED.REF_NO "
                Z_SQL += " AND FI_GIISFTR_SETTLED.LOC_CODE = FI_GIISHEAD_SETTLED.LOC_CODE "
            End If
            Z_SQL += " AND (DISCOUNT_FACTOR Is NULL Or DISCOUNT_FACTOR = 0)"
            If X_Filter = "Collection" Then
                Z_SQL += " and Cashier_Settled_Date >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                Z_SQL += " and Cashier_Settled_Date <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            Else
                Z_SQL += " and ftr_Ref_date_x >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                Z_SQL += " and ftr_ref_date_x <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            End If
            ExecuteSQL(Z_SQL, X_Error)
            If X_Error.Trim <> "" Then Return Nothing
        End If

        ' Count and total of discounted bills for the same selection; the two values are stored
        ' only when the query succeeds and returns non-null results.
        Z_SQL = "select count(*),sum(discount_amount) from fi_giishead_settled "
        Z_SQL += " where discount_amount <> 0"
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            If X_Filter = "Collection" Then
                Z_SQL += " and Cashier_Settled_Date >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                Z_SQL += " and Cashier_Settled_Date <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            Else
                Z_SQL += " and ftr_Ref_date_x >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                Z_SQL += " and ftr_ref_date_x <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            End If
        Else
            Z_SQL += " and  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                Z_SQL += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        End If
        FI_HEAD_DataSet = GetDataSet(Z_SQL, X_Error, "")
        If X_Error.Trim = "" Then
            If FI_HEAD_DataSet.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(FI_HEAD_DataSet.Tables(0).Rows(0).Item(1)) Then W_Total_Discount_All_Locs = Val(FI_HEAD_DataSet.Tables(0).Rows(0).Item(1))
                If Not IsDBNull(FI_HEAD_DataSet.Tables(0).Rows(0).Item(0)) Then W_No_OF_Dashes = Val(FI_HEAD_DataSet.Tables(0).Rows(0).Item(0))
            End If
        End If


        ' SELECT INTO creates the scratch table with one row per item code. The long literal
        ' strings and 9999999999.99 values only fix each column's type and width, so later updates
        ' can store group codes, level text and totals. The run of ones left in grp_cd also marks
        ' items that have no item master row. 'FI_ITMMAST     ' is padded so the column can later
        ' hold 'FI_GRP_MASTER'.
        Z_SQL = "Select item_cd "
        Z_SQL += ",(select item_desc from fi_itmmast where item_cd = a.item_cd) as [Item_Desc]"
        Z_SQL += ",sum(qty) as [Total_sold_Qty]"
        ' With discount deduction, the gross rate is scaled by the bill's factor; otherwise
        ' Rate_WOT*qty is summed with no discount applied.
        If X_Deduct_Discount_In_Sale_Price_YN Then
            Z_SQL += ",sum(rate*qty*DISCOUNT_FACTOR) as [Total_Sold_Amount]"
        Else
            Z_SQL += ",sum(Rate_WOT*qty) as [Total_Sold_Amount]"
        End If
        Z_SQL += ",sum(b.discount_Amount) as [Total_Discount_Amt]"
        Z_SQL += ",'11111111111111111111111111111111111111111111111111111111111111111' as [grp_cd]"
        Z_SQL += ",'11111111111111111111111111111111111111111111111111111111111111111' as [for_grp_cd]"
        Z_SQL += ",'11111111111111111111111111111111111111111111111111111111111111111' as [level_text]"
        Z_SQL += ",'N' as [GROUP_YN]"
        Z_SQL += ",9999999999.99 as [SUM_SOLD_QTY]"
        Z_SQL += ",9999999999.99 as [SUM_SOLD_VALUE]"
        Z_SQL += ",'FI_ITMMAST     ' AS [TableName]"
        Z_SQL += " into Temp_Table"
        Z_SQL += " from FI_GIISFTR_SETTLED a , FI_GIISHEAD_SETTLED b"
        Z_SQL += " where a.ref_no = b.ref_no "
        Z_SQL += " and a.loc_code = b.loc_code"
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            If X_Filter = "Collection" Then
                Z_SQL += " and Cashier_Settled_Date >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                Z_SQL += " and Cashier_Settled_Date <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            Else
                Z_SQL += " and ftr_Ref_date_x >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                Z_SQL += " and ftr_ref_date_x <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            End If
        Else
            Z_SQL += " and  a.Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                Z_SQL += " and b.loc_code in (" & X_Loc_Code_String & ")"
            End If
        End If
        ' Lines with a zero or negative rate are left out of every total.
        Z_SQL += " and rate > 0"
        If X_Location.Trim <> "" Then
            Z_SQL += " and B.LOC_CODE in ('" & X_Location.Trim & "')"
        End If
        Z_SQL += " group by item_cd "
        Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
        ExecuteSQL(Z_SQL, X_Error)
        If X_Error.Trim <> "" Then Return Nothing

        ' From here on the scratch table exists, and the Finally block drops it on any exit unless
        ' the normal drop below has already been attempted.
        Dim Z_Dropped As Boolean = False
        Try
        Z_SQL = "alter table Temp_Table add DISCOUNT_FACTOR float "
        Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
        ExecuteSQL(Z_SQL, X_Error)
        Z_SQL = "update Temp_Table set  DISCOUNT_FACTOR=1"
        Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
        ExecuteSQL(Z_SQL, X_Error)

        Z_SQL = "select item_cd from Temp_Table"
        Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
        FI_HEAD_DataSet = GetDataSet(Z_SQL, X_Error, "")
        If X_Error.Trim <> "" Then Return Nothing
        If FI_HEAD_DataSet Is Nothing Then Return Nothing
        ' An empty scratch table means no sales matched, which is reported as "Record not found".
        If FI_HEAD_DataSet.Tables(0).Rows.Count = 0 Then
            X_Error = "Record not found"
            Return Nothing
        End If
        ' Items without a master row got a null description from the subquery; the 'Deleted' label
        ' is what the later step uses to move them under '00001'.
        Z_SQL = "update temp_table set item_desc ='Deleted' where item_desc is null"
        Z_SQL = Replace(Z_SQL, "temp_table", W_File_Name)
        ExecuteSQL(Z_SQL, X_Error)
        If X_Error.Trim <> "" Then Return Nothing

        'The Total values will be stored here
        Z_SQL = "UPDATE Temp_Table SET SUM_SOLD_QTY=0,SUM_SOLD_VALUE=0"
        Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
        ExecuteSQL(Z_SQL, X_Error)
        If X_Error.Trim <> "" Then Return Nothing

        'Proces summary
        If M_MS_Sql_Database Then
            Z_SQL = "update Temp_Table set grp_cd =fi_itmmast.grp_cd "
            Z_SQL += " from fi_itmmast where  Temp_Table.item_cd =fi_itmmast.item_cd "
            Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
            ExecuteSQL(Z_SQL, X_Error)
            If X_Error.Trim <> "" Then Return Nothing
            ' Items whose code has no master row keep the placeholder grp_cd, so they are given
            ' the lowest-coded leaf group (GROUP_YN='N'). If no leaf group exists, a message box
            ' is shown and the function returns Nothing with X_Error still blank.
            FI_HEAD_DataSet = GetDataSet("select top 1 grp_cd from fi_grp_master where GROUP_YN='N' order by grp_cd ", X_Error, "")
            If X_Error.Trim <> "" Then Return Nothing
            If FI_HEAD_DataSet.Tables(0).Rows.Count = 0 Then
                Dim KK As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Run Updates........!", "", True)
                KK.ShowDialog()
                KK.Dispose()
                Return Nothing
            End If


            Z_SQL = "update Temp_Table set grp_Cd = '" & FI_HEAD_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim & "'"
            Z_SQL += " where grp_Cd='11111111111111111111111111111111111111111111111111111111111111111'"
            Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
            ExecuteSQL(Z_SQL, X_Error)
            If X_Error.Trim <> "" Then Return Nothing


            ' level_text is taken from the item's group row so the item sorts alongside that
            ' group.
            Z_SQL = "update Temp_Table set for_grp_cd =fi_grp_master.for_grp_cd "
            Z_SQL += ",level_text = fi_grp_master.level_text"
            Z_SQL += " from fi_grp_master where  Temp_Table.grp_cd =fi_grp_master.grp_cd "
            Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
            ExecuteSQL(Z_SQL, X_Error)
            If X_Error.Trim <> "" Then Return Nothing
        Else
            ' The Access branch performs the same lookups with comma-joined UPDATEs but has no
            ' fallback group, so unknown items keep the placeholder codes until the 'Deleted' step
            ' below.
            Z_SQL = "update Temp_Table,FI_ITMMAST set Temp_Table.grp_cd =fi_itmmast.grp_cd "
            Z_SQL += "  where  Temp_Table.item_cd =fi_itmmast.item_cd "
            Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
            ExecuteSQL(Z_SQL, X_Error)
            If X_Error.Trim <> "" Then Return Nothing


            Z_SQL = "update Temp_Table,fi_grp_master set Temp_Table.for_grp_cd =fi_grp_master.for_grp_cd "
            Z_SQL += ",Temp_Table.level_text = fi_grp_master.level_text"
            Z_SQL += "  where  Temp_Table.grp_cd =fi_grp_master.grp_cd "
            Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
            ExecuteSQL(Z_SQL, X_Error)
            If X_Error.Trim <> "" Then Return Nothing
        End If

        ' The item's own group becomes its parent, and the item code then becomes its node code;
        ' this overwrites the parent copied above. Swapping the two updates would make each item
        ' its own parent.
        Z_SQL = "update Temp_Table set for_grp_cd = grp_cd "
        Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
        ExecuteSQL(Z_SQL, X_Error)
        If X_Error.Trim <> "" Then Return Nothing

        Z_SQL = "update Temp_Table set grp_cd = item_cd "
        Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
        ExecuteSQL(Z_SQL, X_Error)
        If X_Error.Trim <> "" Then Return Nothing

        ' Rows for unknown items are hung directly under '00001' with level_text '11111'.
        Z_SQL = "update Temp_Table set level_text='11111',for_grp_cd='00001' where Item_Desc='Deleted' "
        Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
        ExecuteSQL(Z_SQL, X_Error)


        ' Appending '-AAAAA' makes an item's level_text longer than its group's and sort right
        ' after it, e.g. a group 'A01' followed by items 'A01-AAAAA'. Access and SQL Server need
        ' different trim functions.
        If M_MS_Sql_Database Then
            Z_SQL = "update Temp_Table set level_text = rtrim(ltrim(level_text)) + '-AAAAA'"
        Else
            Z_SQL = "update Temp_Table set level_text = trim(level_text) + '-AAAAA'"
        End If
        Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
        ExecuteSQL(Z_SQL, X_Error)
        If X_Error.Trim <> "" Then Return Nothing

        ' Adds every group master row as a node with zero totals, with item_cd and grp_cd both set
        ' to the group code. TableName 'FI_GRP_MASTER' is what the summary query filters on.
        Z_SQL = "INSERT INTO Temp_Table"
        Z_SQL += "("
        Z_SQL += "item_cd"
        Z_SQL += ",Item_Desc"
        Z_SQL += ",Total_sold_Qty"
        Z_SQL += ",Total_Sold_Amount"
        Z_SQL += ",Total_Discount_Amt"
        Z_SQL += ",grp_cd"
        Z_SQL += ",for_grp_cd"
        Z_SQL += ",level_text"
        Z_SQL += ",GROUP_YN"
        Z_SQL += ",SUM_SOLD_QTY"
        Z_SQL += ",SUM_SOLD_VALUE "
        Z_SQL += ",TableName "
        Z_SQL += ")"
        Z_SQL += "SELECT"
        Z_SQL += " GRP_CD"
        Z_SQL += ",GRP_SNAME"
        Z_SQL += ",0"
        Z_SQL += ",0"
        Z_SQL += ",0"
        Z_SQL += ",grp_cd"
        Z_SQL += ",for_grp_cd"
        Z_SQL += ",level_text"
        Z_SQL += ",GROUP_YN"
        Z_SQL += ",0"
        Z_SQL += ",0"
        Z_SQL += ",'FI_GRP_MASTER' "
        Z_SQL += " FROM FI_GRP_MASTER "
        Z_SQL = Replace(Z_SQL, "Temp_Table", W_File_Name)
        ExecuteSQL(Z_SQL, X_Error)
        If X_Error.Trim <> "" Then Return Nothing

        ' Indenting and group totalling run only after both item rows and group rows are in the
        ' table.
        Make_Indent("item_desc", W_File_Name)
        M_Proc_Group_Summary_Calculation_for_FI_GRP_MASTER_Second(W_File_Name, X_Error)
        If X_Error.Trim <> "" Then Return Nothing
        X_Return_Table_Name = W_File_Name

        ' The row coded '00001' has its quantity and amount halved and is labelled 'Total'; for
        ' example, a rolled-up amount of 240 there is reported as 120.
        Z_SQL = "UPDATE " & W_File_Name & " SET Total_sold_Qty=(Total_sold_Qty/2),Total_Sold_Amount=(Total_Sold_Amount/2) WHERE ITEM_CD='00001'"
        ExecuteSQL(Z_SQL, X_Error)
        If X_Error.Trim <> "" Then Return Nothing
        Z_SQL = "UPDATE " & W_File_Name & " SET Item_Desc='Total' WHERE ITEM_CD='00001'"
        ExecuteSQL(Z_SQL, X_Error)
        If X_Error.Trim <> "" Then Return Nothing

        ' "Yes" keeps only group rows; otherwise items and groups come back together in level_text
        ' order, which places each item under its group.
        If X_Summary = "Yes" Then
            Ds_List = GetDataSet("select item_desc as [Item Name],total_sold_qty as [Total Qty],Total_Sold_Amount as [Total Amount] from " & W_File_Name & "  where TableName='FI_GRP_MASTER'  order by level_text", X_Error, "")
        Else
            Ds_List = GetDataSet("select item_desc as [Item Name],total_sold_qty as [Total Qty],Total_Sold_Amount as [Total Amount] from " & W_File_Name & " order by level_text", X_Error, "")
        End If

        ' Z_Dropped is set before the drop, so a drop that fails here is not retried by Finally.
        Z_Dropped = True
        Z_SQL = "drop table " & W_File_Name
        ExecuteSQL(Z_SQL, X_Error)

        Return Ds_List
        Finally
            ' The cleanup drop must not replace the error that caused the early exit, so X_Error
            ' is saved and restored around it.
            If Not Z_Dropped Then
                Dim Z_Saved_Error As String = X_Error
                ExecuteSQL("drop table " & W_File_Name, X_Error)
                X_Error = Z_Saved_Error
            End If
        End Try
    End Function

    ''' <summary>
    ''' Rolls totals up the group tree one row per pass. Each pass takes an untaken row with the
    ''' longest level_text and adds its quantity and amount into the rows whose grp_cd equals its
    ''' for_grp_cd. It then marks that item_cd as taken ('D'). Handling longest first completes a
    ''' parent's total before the parent is passed on, provided a child's level_text is longer than
    ''' its parent's. Example: item 'A01-AAAAA' with qty 3 and amount 150 under group G1 adds 3 and
    ''' 150 to G1 before G1's row with level_text 'A01' is handled.
    ''' </summary>
    Public Sub M_Proc_Group_Summary_Calculation_for_FI_GRP_MASTER(ByVal X_Item_Group_Mast_File_Name As String, ByRef X_Error As String)
        Dim Z_SQL As String
        Dim Cn_Temp As New ADODB.Connection
        Cn_Temp.ConnectionString = BuildSQLConnectionString()
        Cn_Temp.ConnectionTimeout = 1000
        Dim Rs_Temp As New Recordset
        Dim Taken_Rs_Temp As New Recordset
        Dim W_Sum_Qty, W_Sum_Value As Double
        Dim W_Grp_Cd As String = ""
        Dim W_For_Grp_Cd As String = ""
        Dim W_Item_CD As String = ""
        Dim W_Last_Item_CD As String = Nothing
        ' The taken column is cleared to '' before the loop; a row left null would never satisfy
        ' TAKEN <>'D' and would be skipped.
        Z_SQL = "alter table temp_table add taken varchar(1)"
        Z_SQL = Replace(Z_SQL, "temp_table", X_Item_Group_Mast_File_Name)
        ExecuteSQL(Z_SQL, X_Error)
        Z_SQL = "update temp_table set taken=''"
        Z_SQL = Replace(Z_SQL, "temp_table", X_Item_Group_Mast_File_Name)
        ExecuteSQL(Z_SQL, X_Error)

        Try


            ' Runs until no untaken row remains or a step fails. The connection is reopened and a
            ' new client-side static recordset built on every pass, so each selection sees the
            ' previous pass's updates.
            Do Until 1 = 2
                If Cn_Temp.State = 1 Then Cn_Temp.Close()
                Cn_Temp.Open()
                Z_SQL = "SELECT TOP 1 * "
                Z_SQL += " FROM temp_test01 "
                Z_SQL += " WHERE TAKEN <>'D'  "
                If M_MS_Access_Database Then
                    ' 250 minus the trimmed length puts the longest level_text first.
                    Z_SQL += " ORDER BY (250-LEN(TRIM(level_text)))"
                Else
                    Z_SQL += " ORDER BY (250-LEN(RTRIM(LTRIM(level_text))))"
                End If
                ' Clearing X_Error on each pass discards any error left by the alter and update
                ' before the loop.
                X_Error = ""
                Z_SQL = Replace(Z_SQL, "temp_test01", X_Item_Group_Mast_File_Name)
                Rs_Temp = New Recordset
                Rs_Temp.CursorLocation = CursorLocationEnum.adUseClient
                Rs_Temp.CursorType = CursorTypeEnum.adOpenStatic
                Rs_Temp.LockType = LockTypeEnum.adLockBatchOptimistic
                Rs_Temp.Open(Z_SQL, Cn_Temp)
                If Rs_Temp.RecordCount > 0 Then
                    W_Item_CD = Rs_Temp.Fields("item_cd").OriginalValue.ToString.Trim
                    ' Getting the same item code twice means the 'D' update did not mark it, so
                    ' the loop stops with an error instead of repeating forever.
                    If W_Last_Item_CD IsNot Nothing AndAlso W_Item_CD = W_Last_Item_CD Then
                        X_Error = "Item code not found : " & W_Item_CD
                        Exit Do
                    End If
                    W_Last_Item_CD = W_Item_CD
                    ' A null total makes this conversion throw; the Catch below returns the
                    ' message in X_Error.
                    W_Sum_Qty = CDbl(Rs_Temp.Fields("total_sold_qty").OriginalValue.ToString.Trim)
                    W_Sum_Value = CDbl(Rs_Temp.Fields("Total_Sold_Amount").OriginalValue.ToString.Trim)
                    W_Grp_Cd = Rs_Temp.Fields("grp_cd").OriginalValue.ToString.Trim
                    W_For_Grp_Cd = Rs_Temp.Fields("For_Grp_cd").OriginalValue.ToString.Trim
                Else
                    Exit Do
                End If
                ' A row whose for_grp_cd matches no grp_cd, such as a top group, updates nothing
                ' and is simply marked.
                Z_SQL = "update  temp_test01 set "
                Z_SQL += " total_sold_qty = (total_sold_qty + " & W_Sum_Qty & ") "
                Z_SQL += ",Total_Sold_Amount = Total_Sold_Amount + " & W_Sum_Value
                Z_SQL += " where grp_cd = '" & W_For_Grp_Cd.Trim & "'"
                Z_SQL = Replace(Z_SQL, "temp_test01", X_Item_Group_Mast_File_Name)
                ExecuteSQL(Z_SQL, X_Error)
                If X_Error.Trim <> "" Then Exit Do
                ' Marking by item_cd also marks any other row that shares the same code.
                Z_SQL = "update  temp_test01 set taken ='D' where item_cd = '" & W_Item_CD.Trim & "'"
                Z_SQL = Replace(Z_SQL, "temp_test01", X_Item_Group_Mast_File_Name)
                ExecuteSQL(Z_SQL, X_Error)
                If X_Error.Trim <> "" Then Exit Do
                System.Threading.Thread.Sleep(40)
            Loop
        Catch Ex As Exception
            X_Error = Ex.Message
        End Try
        Rs_Temp = Nothing
        Rs_Temp = Nothing

        ' State 1 is adStateOpen, so the connection is closed only if it is still open, including
        ' after an exception.
        If Cn_Temp.State = 1 Then Cn_Temp.Close()

    End Sub


End Class
