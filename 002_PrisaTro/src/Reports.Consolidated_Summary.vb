' Builds one three-column consolidated sales report by running several summary queries and copying
' their rows into a temporary session table, then reading that table back as the result.
' Consolidated_Summary creates the table (a text label, a quantity and a value) and appends these
' sections in turn: sale summary, hour summary, item menu summary with discount, item summary with
' total and discount, corporate outstanding, combo items and item categories. Each section after
' the first gets spacer rows and a heading row. It then selects the rows, drops the table and
' closes the transaction. Make_Indent prefixes a text column with non-breaking spaces according to
' the length of level_text. The group routine adds each row's totals into the rows named by its
' For_Grp_cd, processing the deepest rows first. Sql_Literal_Text doubles single quotes for SQL
' text literals.
Imports System.Data.OleDb
Imports DormeFenLib001.DormeFen_General_Routines
Imports DormeFenLib001.DormeFen_DataBase_Library
Imports DormeFenLib001.DormeFen_Reports_Library
Imports DormeFenLib001.DormeFen_General_Lib
Imports DormeFenLib001.DormeFen_General_Library
Imports PrisaTro.PrisaTro_General_Library
Imports DormeFenLib001.PrisaTro_General_Variables_Functions
Imports DormeFenLib001.DormeFen_General_Library.Math_General
Imports DormeFenLib001.DormeFen_General_Lib.General

Partial Public Class Reports

    ''' <summary>
    ''' Returns a DataSet with columns Type, Qty and Value, or Nothing in several cases: a session
    ''' transaction cannot be started (the reason is in X_Result_Str), the sale or hour summary
    ''' reports an error, the hour summary is empty, or the group-wise item summary returns Nothing.
    ''' X_From and X_To are date strings placed between # delimiters in the SQL built below, so they
    ''' must be in a form the database accepts as a date literal.
    ''' </summary>
    Public Function Consolidated_Summary(ByVal X_From As String _
                                     , ByVal X_To As String _
                                     , ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long _
                                     , ByVal X_Loc_Code_String As String _
                                     , ByVal X_Called_From_LOCAL_POS As Boolean _
                                     , ByVal X_Filt_Cashier_Date_OR_Settled_Date As String _
                                     , ByRef X_Result_Str As String _
                                     , ByVal X_Item_Group_Summary_Required As Boolean _
                                     , ByVal OnlyCashReport As Boolean) As DataSet

        Dim X_Ds As New DataSet
        Dim X_Ds_01 As New DataSet
        Dim X_Ds_02 As New DataSet

        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If
        Dim X_Temp_File_Name_01 As String
        ' The generated name is used by every insert below and by the final select and drop, so it
        ' must stay the same for the whole run.
        X_Temp_File_Name_01 = M_Proc_Generate_Temp_File_Name("sa", True, "")

        ' Access gets varchar and other databases get nvarchar, so Unicode labels keep their
        ' characters. para02 holds quantities and Para03 holds values, both stored to three
        ' decimal places.
        If M_MS_Access_Database Then
            X_Str = "create table " & X_Temp_File_Name_01 & "(PARA01 varchar(80),para02 decimal(18,3),Para03 decimal(18,3))"
        Else
            X_Str = "create table " & X_Temp_File_Name_01 & "(PARA01 nvarchar(80),para02 decimal(18,3),Para03 decimal(18,3))"
        End If
        ExecuteSQL_Current_Session(X_Str, X_Error)


        '===================================================
        '[1] Category Wise Summary
        '===================================================
        X_Ds = Sale_Summary2(X_From _
                               , X_To _
                               , 0 _
                               , X_Loc_Code_String _
                               , False _
                               , "Cashier Date" _
                               , X_Error _
                               , True _
                               , False)

        ' Each section calls BeginTrans again before it writes to the temp table. If that call
        ' fails, the function returns Nothing and the reason is in X_Result_Str.
        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If
        ' The sale summary reports failure only through X_Error. Any text there is shown to the
        ' user and stops the report.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Return Nothing
        End If

        X_Ds.Tables(0).TableName = "SaleSummary"
        ' Each sale-summary row becomes one temp row: column 0 is the label, and columns 1 and 2
        ' are the quantity and value. Blank cells are written as Null. Non-blank cells are written
        ' unquoted, so they must already be text the database parses as a number.
        For X_ii As Long = 0 To X_Ds.Tables(0).Rows.Count - 1
            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01,para02,para03) values("
            ' On Access the label is a plain literal; elsewhere it gets the N prefix so it is sent
            ' as Unicode.
            If M_MS_Access_Database Then
                X_Str += "'" & Sql_Literal_Text(X_Ds.Tables(0).Rows(X_ii).Item(0).ToString.Trim) & "'"
            Else
                X_Str += "N'" & Sql_Literal_Text(X_Ds.Tables(0).Rows(X_ii).Item(0).ToString.Trim) & "'"
            End If
            If X_Ds.Tables(0).Rows(X_ii).Item(1).ToString.Trim <> "" Then
                X_Str += "," & X_Ds.Tables(0).Rows(X_ii).Item(1).ToString.Trim
            Else
                X_Str += ",Null"
            End If

            If X_Ds.Tables(0).Rows(X_ii).Item(2).ToString.Trim <> "" Then
                X_Str += "," & X_Ds.Tables(0).Rows(X_ii).Item(2).ToString.Trim
            Else
                X_Str += ",Null"
            End If
            X_Str += ")"
            ExecuteSQL_Current_Session(X_Str, X_Error)
        Next
        ' X_Error is cleared so the hour-summary check below reacts only to that call, not to text
        ' left over from the inserts above.
        X_Error = ""
        X_Ds_01 = Sale_Hour_Summary(X_From _
                                     , X_To _
                                     , 0 _
                                     , X_Loc_Code_String _
                                     , False _
                                     , X_Error _
                                     , 0)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Return Nothing
        End If
        ' An empty hour summary shows a "record not found" dialog and ends the report, so no later
        ' section runs.
        If X_Ds_01 Is Nothing Then
            Dim DormeFen_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Heading, "Sorry record not found.....!", "", True)
            DormeFen_MsgBox.ShowDialog()
            DormeFen_MsgBox.Dispose()
            Return Nothing
        End If

        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If
        If X_Ds_01 IsNot Nothing Then
            X_Ds_01.Tables(0).TableName = "HourSummary"
        End If
        Dim X_Total_Value As Double = 0.0

        ' The hour section is written only when hour rows exist. It starts with two spacer rows
        ' whose label is two non-breaking spaces (ChrW(160)), then a heading row.
        If X_Ds_01.Tables(0).Rows.Count > 0 Then
            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "'" & ChrW(160) & ChrW(160) & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)


            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "'" & ChrW(160) & ChrW(160) & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "'Hour Summary')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            For X_i As Long = 0 To X_Ds_01.Tables(0).Rows.Count - 1
                ' The total is reset for each hour so that each row shows only that hour's sum.
                X_Total_Value = 0.0

                X_Str = "insert into " & X_Temp_File_Name_01 & "(para01,para03) values("
                X_Str += "'" & X_Ds_01.Tables(0).Rows(X_i)("Time_12F").ToString.Trim & "'"
                ' Columns.IndexOf returns -1 when a column is absent, so a missing channel column
                ' is skipped rather than read. For example, Dine_IN_Amt 40 plus Delivery_Amt 10
                ' with no Counter_Amt column writes 50 to para03. The quantity column is left Null
                ' for hour rows.
                If Val(X_Ds_01.Tables(0).Columns.IndexOf("Dine_IN_Amt").ToString) > 0 Then
                    X_Total_Value += Val(X_Ds_01.Tables(0).Rows(X_i)("Dine_IN_Amt").ToString)
                End If
                If Val(X_Ds_01.Tables(0).Columns.IndexOf("Counter_Amt").ToString) > 0 Then
                    X_Total_Value += Val(X_Ds_01.Tables(0).Rows(X_i)("Counter_Amt").ToString)
                End If
                If Val(X_Ds_01.Tables(0).Columns.IndexOf("Delivery_Amt").ToString) > 0 Then
                    X_Total_Value += Val(X_Ds_01.Tables(0).Rows(X_i)("Delivery_Amt").ToString)
                End If
                If Val(X_Ds_01.Tables(0).Columns.IndexOf("Corporate_Sale_Amt").ToString) > 0 Then
                    X_Total_Value += Val(X_Ds_01.Tables(0).Rows(X_i)("Corporate_Sale_Amt").ToString)
                End If
                If Val(X_Ds_01.Tables(0).Columns.IndexOf("Drive_Through_Amt").ToString) > 0 Then
                    X_Total_Value += Val(X_Ds_01.Tables(0).Rows(X_i)("Drive_Through_Amt").ToString)
                End If
                X_Str += "," & X_Total_Value
                X_Str += ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            Next

        End If
        '============================================================================================
        'Item Group vise 
        '============================================================================================
        X_Ds.Clear()
        ' The previous DataSet is released before the variable is reused for the next query.
        X_Ds.Dispose()
        Dim X_Filt_Code As String
        X_Filt_Code = ""
        ' The empty X_Filt_Code is passed here and reused by the combo-item section further down.
        X_Ds = M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT(X_From, X_To, "", "", X_Filt_Code _
                                                                  , "No" _
                                                                  , False _
                                                                  , False _
                                                                  , "Collection" _
                                                                  , X_Error _
                                                                  , False _
                                                                  , 0 _
                                                                  , X_Loc_Code_String _
                                                                  , False _
                                                                  , False)

        ' A Nothing result stops the report with the failing call's name and its error in
        ' X_Result_Str. Unlike the earlier checks, no message box is shown.
        If X_Ds Is Nothing Then
            X_Result_Str = "At : M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT " & X_Error
            Return Nothing
        End If
        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If


        If X_Ds.Tables(0).Rows.Count > 0 Then
            '==============================================================================================
            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "'" & ChrW(160) & ChrW(160) & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)


            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "'" & ChrW(160) & ChrW(160) & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "'Item Menu Summary')"
            ExecuteSQL_Current_Session(X_Str, X_Error)
            X_Total_Value = 0.0
            ' Columns 0, 1 and 2 go to label, quantity and value. Quantity and value are written
            ' unquoted with no blank check, so each must be non-empty and numeric for the insert
            ' to succeed.
            For X_Ctr As Long = 0 To X_Ds.Tables(0).Rows.Count - 1
                X_Str = "insert into " & X_Temp_File_Name_01 & "(para01,para02,para03) values("
                ' Here the N prefix depends on M_MS_Sql_Database, whereas the sale-summary rows
                ' above use M_MS_Access_Database.
                If M_MS_Sql_Database Then
                    X_Str += "N'" & Sql_Literal_Text(X_Ds.Tables(0).Rows(X_Ctr).Item(0).ToString) & "'"
                Else
                    X_Str += "'" & Sql_Literal_Text(X_Ds.Tables(0).Rows(X_Ctr).Item(0).ToString) & "'"
                End If
                X_Str += "," & X_Ds.Tables(0).Rows(X_Ctr).Item(1).ToString.Trim
                X_Str += "," & X_Ds.Tables(0).Rows(X_Ctr).Item(2).ToString.Trim
                X_Str += ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                X_Total_Value += IIf(IsNumeric(X_Ds.Tables(0).Rows(X_Ctr).Item(2).ToString.Trim), X_Ds.Tables(0).Rows(X_Ctr).Item(2).ToString.Trim, 0)
            Next


            ' The discount is the sum of discount_amount over settled heads in the date range,
            ' negated so that it appears as a deduction. For example, discounts of 5 and 3 give
            ' -8. The Item_Name and Total_Qty columns give the row the same layout as the item
            ' rows.
            X_Str = " select "
            X_Str += "'Discount Amount' as [Item_Name]"
            X_Str += ",0 as [Total_Qty]"
            X_Str += ",sum(discount_amount)*-1 as [Total_Value]"
            X_Str += " From  FI_giishead_SETTLED "
            ' # delimits dates for Access. On SQL Server every # is turned into a single quote
            ' below. This query always filters on Cashier_Settled_Date.
            X_Str += " WHERE Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str += " and   Cashier_Settled_Date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If


            X_Ds.Clear()
            X_Ds.Dispose()
            X_Ds = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)


            ' A discount row is written only when the negated sum is nonzero, so a period without
            ' discounts adds no Discount Amount line. Item(2) is the Total_Value column.
            If Val(X_Ds.Tables(0).Rows.Count) > 0 Then
                If Val(X_Ds.Tables(0).Rows(0).Item("Total_Value")) <> 0 Then
                    X_Str = "insert into " & X_Temp_File_Name_01 & "(para01,para03) values("
                    X_Str += "'Discount Amount'"
                    X_Str += "," & X_Ds.Tables(0).Rows(0).Item(2).ToString.Trim
                    X_Str += ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                    X_Total_Value += Val(X_Ds.Tables(0).Rows(0).Item("Total_Value").ToString.Trim)
                End If

            End If

            '==============================================================================================
        End If
        '============================================================================================
        'Item wise
        '============================================================================================
        X_Ds = Item_Summary(X_From _
                     , X_To _
                     , True _
                     , X_Filt_Cashier_Date_OR_Settled_Date _
                     , "" _
                     , X_Error _
                     , X_Loc_Code_String _
                     , False _
                     , True _
                     )

        ' The item summary's own rows are written under an "Item Summary" heading, followed by a
        ' Total row and then the discount row.
        If X_Ds.Tables(0).Rows.Count > 0 Then
            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "'" & ChrW(160) & ChrW(160) & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)


            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "'" & ChrW(160) & ChrW(160) & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "'Item Summary')"
            ExecuteSQL_Current_Session(X_Str, X_Error)
            X_Total_Value = 0.0
            ' Column 1 is the label and columns 2 and 3 are the quantity and value. Column 0 of
            ' this result is not written.
            For X_Ctr As Long = 0 To X_Ds.Tables(0).Rows.Count - 1
                X_Str = "insert into " & X_Temp_File_Name_01 & "(para01,para02,para03) values("
                If M_MS_Sql_Database Then
                    X_Str += "N'" & Sql_Literal_Text(X_Ds.Tables(0).Rows(X_Ctr).Item(1).ToString) & "'"
                Else
                    X_Str += "'" & Sql_Literal_Text(X_Ds.Tables(0).Rows(X_Ctr).Item(1).ToString) & "'"
                End If
                X_Str += "," & X_Ds.Tables(0).Rows(X_Ctr).Item(2).ToString.Trim
                X_Str += "," & X_Ds.Tables(0).Rows(X_Ctr).Item(3).ToString.Trim
                X_Str += ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                ' Non-numeric values count as 0 in the running total. For example, values 12.5,
                ' blank and 7 give a Total of 19.5.
                X_Total_Value += IIf(IsNumeric(X_Ds.Tables(0).Rows(X_Ctr).Item(3).ToString.Trim), X_Ds.Tables(0).Rows(X_Ctr).Item(3).ToString.Trim, 0)
            Next

            ' The Total row is written before the discount row, so the printed Total covers only
            ' the item rows.
            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01,para03) values("
            X_Str += "'Total'"
            X_Str += "," & X_Total_Value
            X_Str += ")"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "'" & ChrW(160) & ChrW(160) & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = " select "
            X_Str += "'Discount Amount' as [Item_Name]"
            X_Str += ",0 as [Total_Qty]"
            X_Str += ",sum(discount_amount)*-1 as [Total_Value]"
            X_Str += " From  FI_giishead_SETTLED "
            X_Str += " WHERE Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str += " and   Cashier_Settled_Date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str += " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            ' Unlike the item-menu discount above, this filter follows the caller's date choice:
            ' "Sale Date" uses REF_DATE, "Settled Date" uses Settle_DT, and any other value keeps
            ' Cashier_Settled_Date.
            If X_Filt_Cashier_Date_OR_Settled_Date = "Sale Date" Then X_Str = X_Str.Replace("Cashier_Settled_Date", "REF_DATE")
            If X_Filt_Cashier_Date_OR_Settled_Date = "Settled Date" Then X_Str = X_Str.Replace("Cashier_Settled_Date", "Settle_DT")
            If M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If

            X_Ds.Clear()
            X_Ds.Dispose()
            X_Ds = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)


            If Val(X_Ds.Tables(0).Rows.Count) > 0 Then
                If Val(X_Ds.Tables(0).Rows(0).Item("Total_Value")) <> 0 Then
                    X_Str = "insert into " & X_Temp_File_Name_01 & "(para01,para03) values("
                    X_Str += "'Discount Amount'"
                    X_Str += "," & X_Ds.Tables(0).Rows(0).Item(2).ToString.Trim
                    X_Str += ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                    X_Total_Value += Val(X_Ds.Tables(0).Rows(0).Item("Total_Value").ToString.Trim)
                End If

            End If
        End If

        '============================================================================================


        '============================================================================================
        'Corporate Account Outstanding
        '============================================================================================
        X_Ds = Bill_Pending_For_Corporate_Customer("01-Jan-2000" _
                                                        , X_To _
                                                        , "All" _
                                                        , "Yes" _
                                                        , X_Error)
        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If
        ' Corporate outstanding covers bills from a fixed early start date up to X_To. Column 0
        ' becomes the label and column 1 the amount in para03.
        If X_Ds.Tables(0).Rows.Count > 0 Then
            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "' " & ChrW(160) & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
            X_Str += "'Corporate Client Outstanding" & ChrW(160) & "')"
            ExecuteSQL_Current_Session(X_Str, X_Error)
            For X_Ctr As Int16 = 0 To X_Ds.Tables(0).Rows.Count - 1
                X_Str = "insert into " & X_Temp_File_Name_01 & "(para01,para03) values("
                X_Str += "'" & Sql_Literal_Text(X_Ds.Tables(0).Rows(X_Ctr).Item(0).ToString.Trim) & "'"
                X_Str += "," & X_Ds.Tables(0).Rows(X_Ctr).Item(1).ToString.Trim
                X_Str += ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            Next
        End If
        '============================================================================================


        '============================================================================================
        'Combo Item Sale Detail
        '============================================================================================
        X_Ds = Combo_Item_Sale_Detail(X_From _
                                    , X_To _
                                    , "" _
                                    , "" _
                                    , X_Filt_Code _
                                    , 0 _
                                    , X_Loc_Code_String _
                                    , "Collection" _
                                    , X_Error _
                                    )
        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If
        ' This section and the category section below are skipped silently when their call returns
        ' Nothing.
        If X_Ds IsNot Nothing Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
                X_Str += "' " & ChrW(160) & "')"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
                X_Str += "'Combo Item Sale Detail" & ChrW(160) & "')"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                ' Combo rows copy columns 0, 1 and 2 straight into label, quantity and value.
                For X_Ctr As Int16 = 0 To X_Ds.Tables(0).Rows.Count - 1
                    X_Str = "insert into " & X_Temp_File_Name_01 & "(para01,para02,para03) values("
                    X_Str += "'" & Sql_Literal_Text(X_Ds.Tables(0).Rows(X_Ctr).Item(0).ToString) & "'"
                    X_Str += "," & X_Ds.Tables(0).Rows(X_Ctr).Item(1).ToString.Trim
                    X_Str += "," & X_Ds.Tables(0).Rows(X_Ctr).Item(2).ToString.Trim
                    X_Str += ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                Next
            End If
        End If
        '============================================================================================


        '============================================================================================
        'Item Category Summary
        '============================================================================================
        X_Ds = Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(X_From _
                                                        , X_To _
                                                        , X_Loc_Code_String _
                                                        , False _
                                                        , "Cashier Date" _
                                                        , "Category Summary" _
                                                        , False _
                                                        , X_Error _
                                                        , "" _
                                                        )
        If X_Ds IsNot Nothing Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
                X_Str += "' " & ChrW(160) & "')"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "insert into " & X_Temp_File_Name_01 & "(para01) values("
                X_Str += "'Item Category Summary" & ChrW(160) & "')"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                For X_Ctr As Int16 = 0 To X_Ds.Tables(0).Rows.Count - 1
                    X_Str = "insert into " & X_Temp_File_Name_01 & "(para01,para03) values("
                    X_Str += "'" & Sql_Literal_Text(X_Ds.Tables(0).Rows(X_Ctr).Item(0).ToString) & "'"
                    ' The category value is read by its column name, TotalValue, rather than by
                    ' position. The quantity column is left Null.
                    X_Str += "," & X_Ds.Tables(0).Rows(X_Ctr).Item("TotalValue").ToString.Trim
                    X_Str += ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                Next
            End If
        End If
        '============================================================================================

        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If

        ' Maps the generic columns to the report's Type, Qty and Value headings. The statement has
        ' no ORDER BY.
        X_Str = "SELECT para01 as [Type],para02 as [Qty], para03 as [Value] FROM " & X_Temp_File_Name_01

        ' The rows are read before the table is dropped, and the transaction is closed only after
        ' the drop.
        X_Ds_02 = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        X_Str = "drop table " & X_Temp_File_Name_01
        ExecuteSQL_Current_Session(X_Str, X_Error)
        CloseTrans(X_Error)


        Return X_Ds_02

    End Function
    ''' <summary>
    ''' Indents X_Field_Name in X_Table_Name by level depth. Each distinct trimmed length of
    ''' level_text forms one level. Rows whose length is 5 or less get no prefix. Each later length
    ''' that differs from the previous one adds three non-breaking spaces, in the order the DISTINCT
    ''' rows come back. For example, lengths 3, 5, 8 and 11 returned in that order give prefixes of
    ''' 0, 0, 3 and 6 spaces.
    ''' </summary>
    Public Sub Make_Indent(ByVal X_Field_Name As String, ByVal X_Table_Name As String)
        Dim X_Sql As String
        Dim X_error As String = ""
        Dim X_Str As String
        Dim X_Level As Long
        Dim X_Tab As Long = 0
        Dim X_Ds As New DataSet
        If M_MS_Access_Database Then
            ' Access measures the trimmed level_text. Other databases drop '-' characters first,
            ' so "01-02" counts as length 4 there and 5 on Access.
            X_Sql = "SELECT DISTINCT LEN(TRIM(level_text)) FROM  " & X_Table_Name
        Else
            X_Sql = "SELECT DISTINCT LEN(Rtrim(LTRIM(replace(level_text,'-','')))) FROM " & X_Table_Name
        End If

        X_Ds = GetDataSet_FROM_CURRENT_SESSION(X_Sql, X_error, True)
        If X_Ds.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        X_Str = ""
        For X_Ctr As Integer = 0 To X_Ds.Tables(0).Rows.Count - 1
            X_Level = X_Ds.Tables(0).Rows(X_Ctr).Item(0)
            If X_Level <= 5 Then
                X_Str = ""
            ElseIf X_Level <> X_Tab Then
                X_Str += ChrW(160) & ChrW(160) & ChrW(160)
            End If
            X_Tab = X_Ds.Tables(0).Rows(X_Ctr).Item(0)
            If M_MS_Access_Database Then
                ' The statement is written against the names temp_account and acc_code_desc. The
                ' Replace calls below swap in the caller's table and field.
                X_Sql = "update temp_account set acc_code_desc ='" & X_Str & "'+TRIM(acc_code_desc) "
                X_Sql += " where len(trim(level_text)) = " & X_Ds.Tables(0).Rows(X_Ctr).Item(0)
            Else
                X_Sql = "update temp_account set acc_code_desc ='" & X_Str & "'+ Rtrim(LTRIM(acc_code_desc)) "
                X_Sql += " where len(Rtrim(Ltrim(replace(level_text,'-','')))) = " & X_Ds.Tables(0).Rows(X_Ctr).Item(0)
            End If

            X_Sql = Replace(X_Sql, "temp_account", X_Table_Name)
            X_Sql = Replace(X_Sql, "acc_code_desc", X_Field_Name)
            ExecuteSQL_Current_Session(X_Sql, X_error)
            ' An error on one level is shown to the user, and the loop continues with the
            ' remaining levels.
            If Trim(X_error) <> "" Then
                MsgBox(X_error & vbCrLf & "Error created at Make_Indent", MsgBoxStyle.Information, M_MsgBox_Title)
            End If


        Next
    End Sub
    ''' <summary>
    ''' Adds a taken flag column and indexes, then repeatedly takes the unflagged row with the
    ''' longest trimmed level_text. It adds that row's quantity and amount to every row whose grp_cd
    ''' equals its For_Grp_cd, then flags it 'D'. Deeper rows are processed first, so a parent holds
    ''' its children's totals before passing them up. For example, a child with qty 3 and amount 30
    ''' adds 3 and 30 to its parent. Errors end the loop and are returned in X_Error.
    ''' </summary>
    Public Sub M_Proc_Group_Summary_Calculation_for_FI_GRP_MASTER_Second(ByVal X_Item_Group_Mast_File_Name As String, ByRef X_Error As String)
        Dim X_Sql As String
        Dim X_Ds_rec As New DataSet
        Dim X_Qty As Double
        Dim X_Value As Double
        Dim X_From_Grp_Cd As String = ""
        Dim X_For_Grp_Cd As String = ""
        Dim X_From_Item_ID As String = ""
        Dim X_Last_Item_ID As String = Nothing

        ' Errors from these setup statements are not checked. X_Error is cleared at the start of
        ' every loop pass.
        X_Sql = "alter table temp_table add taken varchar(1)"
        X_Sql = Replace(X_Sql, "temp_table", X_Item_Group_Mast_File_Name)
        ExecuteSQL_Current_Session(X_Sql, X_Error)

        X_Sql = "update temp_table set taken=''"
        X_Sql = Replace(X_Sql, "temp_table", X_Item_Group_Mast_File_Name)
        ExecuteSQL_Current_Session(X_Sql, X_Error)

        X_Sql = "create index " & X_Item_Group_Mast_File_Name & "_level on " & X_Item_Group_Mast_File_Name & "(level_text)"
        ExecuteSQL_Current_Session(X_Sql, X_Error)

        X_Sql = "create index " & X_Item_Group_Mast_File_Name & "_level_taken on " & X_Item_Group_Mast_File_Name & "(level_text,taken)"
        ExecuteSQL_Current_Session(X_Sql, X_Error)
        
        X_Sql = "create index " & X_Item_Group_Mast_File_Name & "grp_cd on " & X_Item_Group_Mast_File_Name & "(grp_cd)"
        ExecuteSQL_Current_Session(X_Sql, X_Error)

        Try

            Do While 1 = 1
                X_Sql = "SELECT TOP 1 * "
                X_Sql += " FROM temp_test01 "
                X_Sql += " WHERE TAKEN <>'D'  "
                If M_MS_Access_Database Then
                    ' Sorting by 250 minus the length puts the longest level_text first. Ties are
                    ' broken by level_text in descending order.
                    X_Sql += " ORDER BY (250-LEN(TRIM(level_text)))"
                Else
                    X_Sql += " ORDER BY (250-LEN(RTRIM(LTRIM(level_text))))"
                End If
                X_Sql += ",level_text desc"

                X_Error = ""
                X_Sql = Replace(X_Sql, "temp_test01", X_Item_Group_Mast_File_Name)

                X_Ds_rec = GetDataSet_FROM_CURRENT_SESSION(X_Sql, X_Error, True)
                If X_Ds_rec.Tables(0).Rows.Count > 0 Then
                    X_From_Item_ID = X_Ds_rec.Tables(0).Rows(0).Item("item_cd").ToString.Trim
                    ' If the same item_cd comes back twice in a row, the flag update did not
                    ' remove it. The loop then stops with an error instead of repeating forever.
                    If X_Last_Item_ID IsNot Nothing AndAlso X_From_Item_ID = X_Last_Item_ID Then
                        X_Error = "Item code not found : " & X_From_Item_ID
                        Exit Do
                    End If
                    X_Last_Item_ID = X_From_Item_ID
                    ' The quantity text is converted to Double implicitly. Non-numeric text raises
                    ' an exception, which the Catch below turns into X_Error.
                    X_Qty = X_Ds_rec.Tables(0).Rows(0).Item("total_sold_qty").ToString.Trim
                    ' A Null amount counts as 0.
                    X_Value = IIf(IsDBNull(X_Ds_rec.Tables(0).Rows(0).Item("Total_Sold_Amount")), 0, Val(X_Ds_rec.Tables(0).Rows(0).Item("Total_Sold_Amount").ToString.Trim))
                    X_From_Grp_Cd = X_Ds_rec.Tables(0).Rows(0).Item("grp_cd").ToString.Trim
                    X_For_Grp_Cd = X_Ds_rec.Tables(0).Rows(0).Item("For_Grp_cd").ToString.Trim
                Else
                    Exit Do
                End If


                X_Sql = "update  temp_test01 set "
                X_Sql += " total_sold_qty = (total_sold_qty + " & Val(X_Qty) & ") "
                X_Sql += ",Total_Sold_Amount = Total_Sold_Amount + " & Val(X_Value)
                X_Sql += " where grp_cd = '" & Sql_Literal_Text(X_For_Grp_Cd.Trim) & "'"
                X_Sql = Replace(X_Sql, "temp_test01", X_Item_Group_Mast_File_Name)
                ExecuteSQL_Current_Session(X_Sql, X_Error)
                If X_Error.Trim <> "" Then Exit Do


                ' Every row sharing this item_cd is flagged, so duplicate item codes are rolled up
                ' only once.
                X_Sql = "update  temp_test01 set taken ='D' where item_cd = '" & Sql_Literal_Text(X_From_Item_ID.Trim) & "'"
                X_Sql = Replace(X_Sql, "temp_test01", X_Item_Group_Mast_File_Name)
                ExecuteSQL_Current_Session(X_Sql, X_Error)
                If X_Error.Trim <> "" Then Exit Do


            Loop
        Catch ex As Exception
            X_Error = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal. For example,
    ''' Chef's Special becomes Chef''s Special. Nothing becomes an empty string.
    ''' </summary>
    Private Function Sql_Literal_Text(ByVal X_Value As String) As String
        If X_Value Is Nothing Then
            Return ""
        End If
        Return X_Value.Replace("'", "''")
    End Function

End Class
