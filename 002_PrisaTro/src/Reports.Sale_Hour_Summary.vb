' Builds an hourly sales report for five order types inside one transaction and returns it as a
' DataSet. A main temp table is seeded with 24 hour rows. For each type in turn,
' Sale_Hour_Summary_01 refills a scratch table, first from fi_giishead when unpaid bills are
' included and then from fi_giishead_settled, and each refill is merged into the main table by
' RecordID before the next call overwrites it. Hours with no sales are then deleted, amount
' columns whose sum is zero or NULL are dropped, and a Total row is appended. The final select
' names only the surviving columns and adds a per-row Total, after which both temp tables are
' dropped and the transaction is closed.
#Region ".86 Sale Hours Summary"
Imports PrisaTro.PrisaTro_General_Variables
Partial Public Class Reports

    ''' <summary>
    ''' Builds the hourly sales grid for the five order types and returns it with a Total row.
    ''' Returns Nothing when the transaction cannot start or when no order type has any sales.
    ''' X_Result_Str goes to BeginTrans and CloseTrans.
    ''' </summary>
    Public Function Sale_Hour_Summary(ByVal X_From As String, ByVal X_To As String, ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Int64, ByVal X_Loc_Code_String As String, ByVal X_Include_UnPaid_Bills As Boolean, ByRef X_Result_Str As String, ByVal Record_ID_FI_Cashier_IN_OUT_Log As Long) As DataSet

        Dim X_ds_Return As New DataSet
        Dim X_ds_result_4 As New DataSet
        Dim X_Temp_Tbl As String = ""
        Dim X_Temp_Tbl_Main As String
        ' Main table holding one row per hour slot, plus the Total row later. It is dropped
        ' before returning.
        X_Temp_Tbl_Main = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Time")
        Dim X_Temp_Tbl_Temp As String
        ' Scratch table that Sale_Hour_Summary_01 refills on each call. The updates below read
        ' RecordID, Sale_Amt and TotalTrans from it.
        X_Temp_Tbl_Temp = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")


        Dim X_Kitchen_Group As String = "============="
        Dim X_Kitchen_Group_SQL_STR As String = ""
        ' XTIme12F and XTIme24F receive the labels for the current hour from X_Proc_Return_Format
        ' on each seeding pass, and are reused for every hour.
        Dim XTIme12F As String = ""
        Dim XTIme24F As String = ""

        ' These five hold the nonzero column sums found after the empty hours are removed. A value
        ' left at 0 means its amount column was dropped, and both the Total row insert and the
        ' final column list skip that type because of it.
        Dim XDine_IN_Amt As Double = 0
        Dim XCounter_Amt As Double = 0
        Dim XDelivery_Amt As Double = 0
        Dim XCorprate_Sale_Amt As Double = 0
        Dim XDrive_Through_Amt As Double = 0

        Dim X_Dine_IN_Total As Double = 0
        Dim X_Counter_Total As Double = 0
        Dim X_Delivery_Total As Double = 0
        Dim X_Corprate_Total As Double = 0
        Dim X_Drive_Total As Double = 0

        ' The transaction starts before any temp table exists, so this early return leaves nothing
        ' to drop. X_Str and X_Error are not declared in this method, so every statement below
        ' reuses the same outer variables, and each step rebuilds X_Str before running it.
        If BeginTrans(X_Result_Str) = False Then Return Nothing


        ' There is one amount and TotalTrans pair per order type, plus RecordID as the hour key
        ' that every join, delete and the final ordering rely on.
        X_Str = "Create table tempX(Time_12F varchar(20)"
        X_Str = X_Str & ",Time_24F varchar(20)"
        X_Str = X_Str & ",Dine_IN_Amt float"
        X_Str = X_Str & ",Dine_IN_TotalTrans float"

        X_Str = X_Str & ",Counter_Amt float"
        X_Str = X_Str & ",Counter_TotalTrans float"

        X_Str = X_Str & ",Delivery_Amt float"
        X_Str = X_Str & ",Delivery_TotalTrans float"

        X_Str = X_Str & ",Corporate_Sale_Amt float"
        X_Str = X_Str & ",Corporate_TotalTrans float"

        X_Str = X_Str & ",Drive_Through_Amt float"
        X_Str = X_Str & ",Drive_Through_TotalTrans float"

        X_Str = X_Str & ",RecordID int"
        X_Str = X_Str & ") "
        ' The SQL is written against the placeholder "tempX" and then renamed. String.Replace
        ' is case-sensitive and replaces every occurrence, so no column name may contain
        ' "tempX".
        X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
        ' Every statement in this method goes through ExecuteSQL_Current_Session or
        ' GetDataSet_FROM_CURRENT_SESSION, between BeginTrans and CloseTrans.
        Me.ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Seeds all 24 hours up front, so the join-updates only have to fill existing rows.
        For t As Integer = 0 To 23
            ' For example, t = 0 gives "00 AM -01 AM" and "00-01". Both labels are inserted inside
            ' single quotes, so they must not contain a quote character.
            X_Proc_Return_Format(t, XTIme12F, XTIme24F)
            X_Str = "insert into tempX(Time_12F,Time_24F,Dine_IN_Amt,Counter_Amt,Delivery_Amt,Corporate_Sale_Amt,Drive_Through_Amt,RecordID) values("
            X_Str = X_Str & "'" & XTIme12F & "'"
            X_Str = X_Str & ",'" & XTIme24F & "'"
            ' The five amounts start at 0 because the updates add to them, and NULL plus a
            ' value stays NULL in SQL. The TotalTrans columns start as NULL.
            X_Str = X_Str & ",0,0,0,0,0"
            ' RecordID is the hour index 0-23. The scratch table's RecordID must use the same
            ' numbering for the join to match.
            X_Str = X_Str & "," & t
            X_Str = X_Str & ")"

            ' The rename is done on every pass because X_Str is rebuilt for each hour.
            X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
            Me.ExecuteSQL_Current_Session(X_Str, X_Error)
        Next t

        ' SQL Server needs UPDATE ... FROM. The other branch uses the multi-table "update a,b
        ' set" form for the same steps.
        If M_MS_Sql_Database Then
            ' ss selects the order type by the column it fills: 1 dine-in, 2 counter, 3
            ' delivery, 4 corporate, 5 drive-through.
            For ss As Short = 1 To 5
                ' Only one of the five If blocks matches per pass, so the types run in order 1 to
                ' 5. Each refill of the scratch table is merged before the next call replaces it.
                If ss = 1 Then
                    If X_Include_UnPaid_Bills = True Then
                        ' Unpaid bills come from fi_giishead and are applied first. The
                        ' settled pass that follows adds its amount on top.
                        Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                        ' Only hours that are present in the scratch table match the RecordID
                        ' join. All other hours keep their current amounts.
                        X_Str = "update tempX set tempX.Dine_IN_Amt=tempX.Dine_IN_Amt + X_Temp_Table.Sale_Amt  "
                        X_Str = X_Str & " from X_Temp_Table  "
                        X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                        X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                        ' The placeholder "X_Temp_Table" does not contain "tempX" (Replace is
                        ' case-sensitive), so the first Replace leaves it intact for the second.
                        X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                        Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If


                    ' Settled bills from fi_giishead_settled. This call replaces the scratch
                    ' contents, so the previous update must already have run.
                    Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead_settled", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                    ' For example, if the unpaid pass put 40 into hour 13 and the settled scratch
                    ' has Sale_Amt 60 for RecordID 13, Dine_IN_Amt becomes 100 for that hour.
                    X_Str = "update tempX set tempX.Dine_IN_Amt=tempX.Dine_IN_Amt + X_Temp_Table.Sale_Amt  "
                    ' The transaction count is assigned, not added. Hours with no settled row
                    ' for this type keep a NULL count.
                    X_Str = X_Str & ",tempX.Dine_IN_TotalTrans=X_Temp_Table.TotalTrans"
                    X_Str = X_Str & " from X_Temp_Table  "
                    X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                    X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                    X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                    Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                If ss = 2 Then
                    If X_Include_UnPaid_Bills = True Then
                        Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                        ' Counter_Amt still holds its seeded 0 here because type 2 has not been
                        ' touched yet. For matched hours, assigning Sale_Amt therefore gives the
                        ' same value that adding it would.
                        X_Str = "update tempX set tempX.Counter_Amt=X_Temp_Table.Sale_Amt "
                        X_Str = X_Str & " from X_Temp_Table  "
                        X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                        X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                        X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                        Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If

                    Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead_settled", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                    ' Settled amounts are added on top of whatever the unpaid pass left. For
                    ' matched hours, the count is replaced by the settled TotalTrans.
                    X_Str = "update tempX set tempX.Counter_Amt=tempX.Counter_Amt + X_Temp_Table.Sale_Amt "
                    X_Str = X_Str & ",tempX.Counter_TotalTrans=X_Temp_Table.TotalTrans"
                    X_Str = X_Str & " from X_Temp_Table  "
                    X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                    X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                    X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                    Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                If ss = 3 Then
                    If X_Include_UnPaid_Bills = True Then
                        Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                        ' As with counter sales, Delivery_Amt is still 0 before this assignment,
                        ' so only the hours in the unpaid scratch take a value.
                        X_Str = "update tempX set tempX.Delivery_Amt=X_Temp_Table.Sale_Amt "
                        X_Str = X_Str & " from X_Temp_Table  "
                        X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                        X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                        X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                        Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If

                    Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead_settled", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                    X_Str = "update tempX set tempX.Delivery_Amt=tempX.Delivery_Amt + X_Temp_Table.Sale_Amt "
                    X_Str = X_Str & ",tempX.Delivery_TotalTrans=X_Temp_Table.TotalTrans"
                    X_Str = X_Str & " from X_Temp_Table  "
                    X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                    X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                    X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                    Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                ' Corporate sales follow the same two-pass pattern: an optional unpaid assignment,
                ' then the settled addition together with the count.
                If ss = 4 Then
                    If X_Include_UnPaid_Bills = True Then
                        Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)


                        X_Str = "update tempX set tempX.Corporate_Sale_Amt=X_Temp_Table.Sale_Amt "
                        X_Str = X_Str & " from X_Temp_Table  "
                        X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                        X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                        X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                        Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If

                    Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead_settled", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)


                    X_Str = "update tempX set tempX.Corporate_Sale_Amt=tempX.Corporate_Sale_Amt + X_Temp_Table.Sale_Amt "
                    X_Str = X_Str & ",tempX.Corporate_TotalTrans=X_Temp_Table.TotalTrans"
                    X_Str = X_Str & " from X_Temp_Table  "
                    X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                    X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                    X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                    Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                ' Drive-through is the last type. After this block the scratch table holds the
                ' settled type 5 rows until it is emptied near the end.
                If ss = 5 Then
                    If X_Include_UnPaid_Bills = True Then
                        Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                        X_Str = "update tempX set tempX.Drive_Through_Amt=X_Temp_Table.Sale_Amt "
                        X_Str = X_Str & " from X_Temp_Table  "
                        X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                        X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                        X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                        Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If
                    Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead_settled", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)


                    X_Str = "update tempX set tempX.Drive_Through_Amt=tempX.Drive_Through_Amt + X_Temp_Table.Sale_Amt "
                    X_Str = X_Str & ",tempX.Drive_Through_TotalTrans=X_Temp_Table.TotalTrans"
                    X_Str = X_Str & " from X_Temp_Table  "
                    X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                    X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                    X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                    Me.ExecuteSQL_Current_Session(X_Str, X_Error)

                End If
            Next
        Else
            ' Same sequence as the SQL Server branch, with the multi-table update syntax.
            For ss As Short = 1 To 5
                If ss = 1 Then
                    If X_Include_UnPaid_Bills = True Then
                        Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                        ' Both tables are named in the update list and are joined by the WHERE
                        ' clause, which plays the role of the FROM clause in the other branch.
                        X_Str = "update tempX,X_Temp_Table  set tempX.Dine_IN_Amt=tempX.Dine_IN_Amt + X_Temp_Table.Sale_Amt  "
                        X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                        X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                        X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                        Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If


                    Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead_settled", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                    X_Str = "update tempX,X_Temp_Table set tempX.Dine_IN_Amt=tempX.Dine_IN_Amt + X_Temp_Table.Sale_Amt  "
                    X_Str = X_Str & ",tempX.Dine_IN_TotalTrans=X_Temp_Table.TotalTrans"
                    X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                    X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                    X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                    Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                If ss = 2 Then
                    If X_Include_UnPaid_Bills = True Then

                        Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                        ' In this branch the unpaid pass for counter sales also sets
                        ' Counter_TotalTrans. The settled update that follows replaces the count
                        ' for any hour present in the settled scratch, so the unpaid count remains
                        ' only in hours that have no settled row.
                        X_Str = "update tempX,X_Temp_Table set tempX.Counter_Amt=X_Temp_Table.Sale_Amt "
                        X_Str = X_Str & ",tempX.Counter_TotalTrans=X_Temp_Table.TotalTrans"
                        X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                        X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                        X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                        Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If

                    Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead_settled", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                    X_Str = "update tempX,X_Temp_Table set tempX.Counter_Amt=tempX.Counter_Amt + X_Temp_Table.Sale_Amt "
                    X_Str = X_Str & ",tempX.Counter_TotalTrans=X_Temp_Table.TotalTrans"
                    X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                    X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                    X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                    Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                If ss = 3 Then
                    If X_Include_UnPaid_Bills = True Then
                        Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                        ' Delivery works the same way here. The unpaid count stays only in hours
                        ' that are missing from the settled scratch.
                        X_Str = "update tempX,X_Temp_Table set tempX.Delivery_Amt=X_Temp_Table.Sale_Amt "
                        X_Str = X_Str & ",tempX.Delivery_TotalTrans=X_Temp_Table.TotalTrans"
                        X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                        X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                        X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                        Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If

                    Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead_settled", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                    X_Str = "update tempX,X_Temp_Table set tempX.Delivery_Amt=tempX.Delivery_Amt + X_Temp_Table.Sale_Amt "
                    X_Str = X_Str & ",tempX.Delivery_TotalTrans=X_Temp_Table.TotalTrans"
                    X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                    X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                    X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                    Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                If ss = 4 Then
                    If X_Include_UnPaid_Bills = True Then
                        Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                        ' As in the SQL Server branch, the corporate and drive-through unpaid
                        ' passes set only the amount and leave the counts to the settled pass.
                        X_Str = "update tempX,X_Temp_Table set tempX.Corporate_Sale_Amt=X_Temp_Table.Sale_Amt "
                        X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                        X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                        X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                        Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If

                    Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead_settled", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                    X_Str = "update tempX,X_Temp_Table set tempX.Corporate_Sale_Amt=tempX.Corporate_Sale_Amt + X_Temp_Table.Sale_Amt "
                    X_Str = X_Str & ",tempX.Corporate_TotalTrans=X_Temp_Table.TotalTrans"
                    X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                    X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                    X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                    Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                End If

                If ss = 5 Then
                    If X_Include_UnPaid_Bills = True Then
                        Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                        X_Str = "update tempX,X_Temp_Table set tempX.Drive_Through_Amt=X_Temp_Table.Sale_Amt "
                        X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                        X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                        X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                        Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                    End If
                    Sale_Hour_Summary_01(X_Temp_Tbl_Temp, X_From, X_To, ss, "fi_giishead_settled", Record_ID_FI_Cashier_IN_OUT_Log, X_Loc_Code_String)

                    ' After this last update every hour row holds its final amounts and counts for
                    ' all five types.
                    X_Str = "update tempX,X_Temp_Table set tempX.Drive_Through_Amt=tempX.Drive_Through_Amt + X_Temp_Table.Sale_Amt "
                    X_Str = X_Str & ",tempX.Drive_Through_TotalTrans=X_Temp_Table.TotalTrans"
                    X_Str = X_Str & " WHERE tempX.RecordID = X_Temp_Table.RecordID "
                    X_Str = X_Str.Replace("tempX", X_Temp_Tbl_Main)
                    X_Str = X_Str.Replace("X_Temp_Table", X_Temp_Tbl_Temp)
                    Me.ExecuteSQL_Current_Session(X_Str, X_Error)

                End If
            Next
        End If


        ' Rereads the filled grid so empty hours can be removed row by row.
        X_Str = "select * from " & X_Temp_Tbl_Main
        ' The first table holds one row per hour that was seeded above, in whatever order the
        ' database returns them.
        X_ds_result_4 = Me.GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        If X_ds_result_4.Tables(0).Rows.Count > 0 Then
            ' Deletes go to the database table by RecordID, so the in-memory rows being looped
            ' over do not shift while the loop runs. For example, if only hours 12 and 13 had
            ' sales, the other 22 rows are deleted.
            For t As Short = 0 To X_ds_result_4.Tables(0).Rows.Count - 1
                ' Val of a NULL turned to text gives 0, so NULL and 0 amounts both count as
                ' empty. An hour is deleted only when all five amounts are empty.
                If Val(X_ds_result_4.Tables(0).Rows(t)("Dine_IN_Amt").ToString.Trim) = 0 And Val(X_ds_result_4.Tables(0).Rows(t)("Counter_Amt").ToString.Trim) = 0 And Val(X_ds_result_4.Tables(0).Rows(t)("Delivery_Amt").ToString.Trim) = 0 And Val(X_ds_result_4.Tables(0).Rows(t)("Corporate_Sale_Amt").ToString.Trim) = 0 And Val(X_ds_result_4.Tables(0).Rows(t)("Drive_Through_Amt").ToString.Trim) = 0 Then
                    ' RecordID is read back from the row as text and placed unquoted, since the
                    ' column is an int.
                    X_Str = "delete from " & X_Temp_Tbl_Main & " where RecordID = " & X_ds_result_4.Tables(0).Rows(t)("RecordID").ToString.Trim
                    Me.ExecuteSQL_Current_Session(X_Str, X_Error)
                End If
            Next t
        End If

        ' After the empty hours are removed, SUM returns NULL if no rows remain, or 0 if the
        ' type had no sales. Either way the column is dropped.
        X_Str = "select sum(Dine_IN_Amt) from " & X_Temp_Tbl_Main
        ' SUM runs over the rows left after the deletes. For example, dine-in amounts of 40 and 60
        ' give 100, which keeps the column. Amounts of 50 and -50 net to 0, so that column is
        ' dropped just like one with no sales.
        X_ds_result_4 = Me.GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        ' An aggregate with no GROUP BY always returns one row, so Rows(0) exists even when the
        ' table is empty.
        If IsDBNull(X_ds_result_4.Tables(0).Rows(0)(0)) Then
            X_Str = "alter table " & X_Temp_Tbl_Main & " drop column Dine_IN_Amt"
            Me.ExecuteSQL_Current_Session(X_Str, X_Error)
        Else
            If Val(X_ds_result_4.Tables(0).Rows(0)(0)) = 0 Then
                X_Str = "alter table " & X_Temp_Tbl_Main & " drop column Dine_IN_Amt"
                Me.ExecuteSQL_Current_Session(X_Str, X_Error)
            Else
                ' A nonzero sum is kept for the Total row. That also marks the column as still
                ' present in the table.
                XDine_IN_Amt = Val(X_ds_result_4.Tables(0).Rows(0)(0))
            End If
        End If

        ' Counter, delivery, corporate and drive-through repeat the same test. Only the amount
        ' column is dropped. Its TotalTrans column stays in the table but is selected later only
        ' when the amount survives.
        X_Str = "select sum(Counter_Amt) from " & X_Temp_Tbl_Main
        X_ds_result_4 = Me.GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        If IsDBNull(X_ds_result_4.Tables(0).Rows(0)(0)) Then
            X_Str = "alter table " & X_Temp_Tbl_Main & " drop column Counter_Amt"
            Me.ExecuteSQL_Current_Session(X_Str, X_Error)
        Else
            If Val(X_ds_result_4.Tables(0).Rows(0)(0)) = 0 Then
                X_Str = "alter table " & X_Temp_Tbl_Main & " drop column Counter_Amt"
                Me.ExecuteSQL_Current_Session(X_Str, X_Error)
            Else
                XCounter_Amt = Val(X_ds_result_4.Tables(0).Rows(0)(0))
            End If
        End If

        X_Str = "select sum(Delivery_Amt) from " & X_Temp_Tbl_Main
        X_ds_result_4 = Me.GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        If IsDBNull(X_ds_result_4.Tables(0).Rows(0)(0)) Then
            X_Str = "alter table " & X_Temp_Tbl_Main & " drop column Delivery_Amt"
            Me.ExecuteSQL_Current_Session(X_Str, X_Error)
        Else
            If Val(X_ds_result_4.Tables(0).Rows(0)(0)) = 0 Then
                X_Str = "alter table " & X_Temp_Tbl_Main & " drop column Delivery_Amt"
                Me.ExecuteSQL_Current_Session(X_Str, X_Error)
            Else
                XDelivery_Amt = Val(X_ds_result_4.Tables(0).Rows(0)(0))
            End If
        End If

        X_Str = "select sum(Corporate_Sale_Amt) from " & X_Temp_Tbl_Main
        X_ds_result_4 = Me.GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        If IsDBNull(X_ds_result_4.Tables(0).Rows(0)(0)) Then
            X_Str = "alter table " & X_Temp_Tbl_Main & " drop column Corporate_Sale_Amt"
            Me.ExecuteSQL_Current_Session(X_Str, X_Error)
        Else
            If Val(X_ds_result_4.Tables(0).Rows(0)(0)) = 0 Then
                X_Str = "alter table " & X_Temp_Tbl_Main & " drop column Corporate_Sale_Amt"
                Me.ExecuteSQL_Current_Session(X_Str, X_Error)
            Else
                XCorprate_Sale_Amt = Val(X_ds_result_4.Tables(0).Rows(0)(0))
            End If
        End If

        X_Str = "select sum(Drive_Through_Amt) from " & X_Temp_Tbl_Main
        X_ds_result_4 = Me.GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        If IsDBNull(X_ds_result_4.Tables(0).Rows(0)(0)) Then
            X_Str = "alter table " & X_Temp_Tbl_Main & " drop column Drive_Through_Amt"
            Me.ExecuteSQL_Current_Session(X_Str, X_Error)
        Else
            If Val(X_ds_result_4.Tables(0).Rows(0)(0)) = 0 Then
                X_Str = "alter table " & X_Temp_Tbl_Main & " drop column Drive_Through_Amt"
                Me.ExecuteSQL_Current_Session(X_Str, X_Error)
            Else
                XDrive_Through_Amt = Val(X_ds_result_4.Tables(0).Rows(0)(0))
            End If
        End If


        'Count The Total Now
        Dim X_Arr As New ArrayList
        ' X_Str builds the column list and X_Str_1 the matching values list. Each If below must
        ' therefore add the same number of names and values, in the same order.
        Dim X_Str_1, X_Str_2 As String
        X_Str_1 = ""
        ' Total row. Time_24F stays NULL.
        X_Str = "insert into " & X_Temp_Tbl_Main & "(Time_12F,RecordID"
        X_Str_1 = "'Total'"
        ' RecordID 99 is above the hour indexes 0-23, so "order by RecordID asc" puts the
        ' Total row last.
        X_Str_1 = X_Str_1 & ",99"

        ' X_Arr is filled in this fixed order, so the returned columns come out as Corporate,
        ' Counter, Delivery, Dine-in, Drive-through. Each amount is followed by its count
        ' column.
        If XCorprate_Sale_Amt <> 0 Then
            X_Str = X_Str & ",Corporate_Sale_Amt,Corporate_TotalTrans"
            ' The column sum becomes the Total row's amount, and the count column gets 0 on that
            ' row.
            X_Str_1 = X_Str_1 & "," & XCorprate_Sale_Amt & ",0"
            X_Arr.Add("Corporate_Sale_Amt")
            X_Arr.Add("Corporate_TotalTrans")
        End If
        If XCounter_Amt <> 0 Then
            X_Str = X_Str & ",Counter_Amt,Counter_TotalTrans"
            X_Str_1 = X_Str_1 & "," & XCounter_Amt & ",0"
            X_Arr.Add("Counter_Amt")
            X_Arr.Add("Counter_TotalTrans")
        End If
        If XDelivery_Amt <> 0 Then
            X_Str = X_Str & ",Delivery_Amt,Delivery_TotalTrans"
            X_Str_1 = X_Str_1 & "," & XDelivery_Amt & ",0"
            X_Arr.Add("Delivery_Amt")
            X_Arr.Add("Delivery_TotalTrans")
        End If
        If XDine_IN_Amt <> 0 Then
            X_Str = X_Str & ",Dine_IN_Amt,Dine_IN_TotalTrans"
            X_Str_1 = X_Str_1 & "," & XDine_IN_Amt & ",0"
            X_Arr.Add("Dine_IN_Amt")
            X_Arr.Add("Dine_IN_TotalTrans")
        End If
        If XDrive_Through_Amt <> 0 Then
            X_Str = X_Str & ",Drive_Through_Amt,Drive_Through_TotalTrans"
            X_Str_1 = X_Str_1 & "," & XDrive_Through_Amt & ",0"
            X_Arr.Add("Drive_Through_Amt")
            X_Arr.Add("Drive_Through_TotalTrans")
        End If

        X_Str = X_Str & ") values("
        X_Str = X_Str & X_Str_1 & ")"
        ' This insert runs even when X_Arr is empty. In that case it names only Time_12F and
        ' RecordID, and the table is dropped immediately afterwards.
        Me.ExecuteSQL_Current_Session(X_Str, X_Error)
        ' No order type had sales, so there is nothing to return.
        If X_Arr.Count = 0 Then
            ' Both temp tables are dropped before the transaction is closed, the same as on the
            ' normal exit path below.
            X_Str = "drop table " & X_Temp_Tbl_Main
            Me.ExecuteSQL_Current_Session(X_Str, X_Error)
            X_Str = "drop table " & X_Temp_Tbl_Temp
            Me.ExecuteSQL_Current_Session(X_Str, X_Error)
            CloseTrans(X_Result_Str)
            Return Nothing
        End If

        ' Only columns listed in X_Arr are selected. Amount columns with a zero or NULL sum
        ' were dropped above and cannot be named here.
        X_Str = "select Time_12F,Time_24F"
        X_Str_2 = ""
        ' For example, with X_Arr = Counter_Amt, Counter_TotalTrans, Dine_IN_Amt,
        ' Dine_IN_TotalTrans, the select gains all four names and X_Str_2 becomes
        ' "Counter_Amt+Dine_IN_Amt+".
        For K_1 As Short = 0 To X_Arr.Count - 1
            X_Str = X_Str & "," & X_Arr(K_1)
            ' Only amount columns go into the row total. Count columns are selected but not
            ' summed.
            If InStr(X_Arr(K_1), "TotalTrans") = 0 Then
                X_Str_2 = X_Str_2 & X_Arr(K_1) & "+"
            End If
        Next
        ' This removes the trailing "+", turning "Counter_Amt+Dine_IN_Amt+" into
        ' "Counter_Amt+Dine_IN_Amt". Because of the early return above, X_Arr holds at least one
        ' amount here, so X_Str_2 is never empty at this point.
        X_Str_2 = Left(X_Str_2, X_Str_2.Trim.Length - 1)
        ' The per-row Total adds the hour's amounts across the kept types. On the Total row it
        ' adds the column sums: for example, 120 counter plus 80 dine-in gives 200.
        X_Str_2 = ",(" & X_Str_2 & ") as [Total]"
        ' Hours come out in ascending order from 0 to 23, with gaps where rows were deleted, and
        ' the Total row (RecordID 99) comes last. RecordID itself is not among the selected
        ' columns.
        X_Str = X_Str & X_Str_2 & " from " & X_Temp_Tbl_Main & " order by RecordID asc"
        ' The result is read before the tables are dropped. The DataSet does not depend on
        ' them afterwards.
        X_ds_Return = Me.GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        ' The scratch table still holds the last settled refill. It is emptied here and then
        ' dropped below.
        X_Str = "delete from " & X_Temp_Tbl_Temp
        Me.ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Both temp tables are dropped inside the same transaction, before CloseTrans.
        X_Str = "drop table " & X_Temp_Tbl_Main
        Me.ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "drop table " & X_Temp_Tbl_Temp
        Me.ExecuteSQL_Current_Session(X_Str, X_Error)

        ' CloseTrans receives X_Result_Str, the same ByRef string that the caller passed in and
        ' that BeginTrans received.
        CloseTrans(X_Result_Str)
        Return X_ds_Return

    End Function

    ''' <summary>
    ''' Maps hour index t (0-23) to a 12-hour and a 24-hour label. For example, t = 13 gives "01
    ''' PM -02 PM" and "13-14". Any other t leaves both ByRef strings unchanged, and the caller
    ''' passes the same variables every loop.
    ''' </summary>
    Private Sub X_Proc_Return_Format(ByVal t As Integer, ByRef XTime12F As String, ByRef XTime24F As String)
        ' Each branch assigns both labels together, so the pair always describes the same hour.
        If t = 0 Then
            ' Midnight starts at "00 AM" in the 12-hour label, not "12 AM".
            XTime12F = "00 AM -01 AM"
            XTime24F = "00-01"
        ElseIf t = 1 Then
            XTime12F = "01 AM -02 AM"
            XTime24F = "01-02"
        ElseIf t = 2 Then
            XTime12F = "02 AM -03 AM"
            XTime24F = "02-03"
        ElseIf t = 3 Then
            XTime12F = "03 AM -04 AM"
            XTime24F = "03-04"
        ElseIf t = 4 Then
            XTime12F = "04 AM -05 AM"
            XTime24F = "04-05"
        ElseIf t = 5 Then
            XTime12F = "05 AM -06 AM"
            XTime24F = "05-06"
        ElseIf t = 6 Then
            XTime12F = "06 AM -07 AM"
            XTime24F = "06-07"
        ElseIf t = 7 Then
            XTime12F = "07 AM -08 AM"
            XTime24F = "07-08"
        ElseIf t = 8 Then
            XTime12F = "08 AM -09 AM"
            XTime24F = "08-09"
        ElseIf t = 9 Then
            XTime12F = "09 AM -10 AM"
            XTime24F = "09-10"
        ElseIf t = 10 Then
            XTime12F = "10 AM -11 AM"
            XTime24F = "10-11"
        ElseIf t = 11 Then
            ' Hour 11 ends at noon, so its 12-hour label switches from AM to PM while the 24-hour
            ' label reads "11-12".
            XTime12F = "11 AM -12 PM"
            XTime24F = "11-12"
        ElseIf t = 12 Then
            ' Noon is written "12 PM", unlike midnight at t = 0, which uses "00 AM".
            XTime12F = "12 PM -01 PM"
            XTime24F = "12-13"
        ElseIf t = 13 Then
            XTime12F = "01 PM -02 PM"
            XTime24F = "13-14"
        ElseIf t = 14 Then
            XTime12F = "02 PM -03 PM"
            XTime24F = "14-15"
        ElseIf t = 15 Then
            XTime12F = "03 PM -04 PM"
            XTime24F = "15-16"
        ElseIf t = 16 Then
            XTime12F = "04 PM -05 PM"
            XTime24F = "16-17"
        ElseIf t = 17 Then
            XTime12F = "05 PM -06 PM"
            XTime24F = "17-18"
        ElseIf t = 18 Then
            XTime12F = "06 PM -07 PM"
            XTime24F = "18-19"
        ElseIf t = 19 Then
            XTime12F = "07 PM -08 PM"
            XTime24F = "19-20"
        ElseIf t = 20 Then
            XTime12F = "08 PM -09 PM"
            XTime24F = "20-21"
        ElseIf t = 21 Then
            XTime12F = "09 PM -10 PM"
            XTime24F = "21-22"
        ElseIf t = 22 Then
            XTime12F = "10 PM -11 PM"
            XTime24F = "22-23"
        ElseIf t = 23 Then
            ' The last hour ends at midnight, written "12 AM" in the 12-hour label and "24" in the
            ' 24-hour label.
            XTime12F = "11 PM -12 AM"
            XTime24F = "23-24"
        End If
    End Sub

End Class
#End Region
