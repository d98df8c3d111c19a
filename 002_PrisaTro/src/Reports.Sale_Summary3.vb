' Builds a cashier sale summary as a two-column list of labelled rows (Type text, Amount float) in
' a scratch table, then returns those rows as a DataSet. Each section filters either by the range
' X_From to X_To or, when X_Record_ID_FI_Cashier_IN_OUT_Log is non-zero, by that single cashier
' session, optionally narrowed to a list of location codes. The sections run in fixed order:
' payment methods, order modes, item groups with gross, discount and net, returned items, then
' (for a session only) the cashier's open/close figures and other payments and receipts, then
' table groups and item-wise discounts. All SQL goes through ExecuteSQL_Current_Session and
' GetDataSet_FROM_CURRENT_SESSION, which share the X_Str and X_Error values. CloseTrans runs last,
' after both scratch tables are dropped.
Partial Public Class Reports


    ''' <summary>
    ''' Each section decides on its own between date range and single session by comparing
    ''' X_Record_ID_FI_Cashier_IN_OUT_Log with zero. X_Called_From_LOCAL_POS only changes how the
    ''' station name is found. X_Result_Str is handed to CloseTrans at the end.
    ''' </summary>
    Function Sale_Summary3(ByVal X_From As String _
                           , ByVal X_To As String _
                           , ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long _
                           , ByVal X_Loc_Code_String As String _
                           , ByVal X_Called_From_LOCAL_POS As Boolean _
                           , ByVal X_Filt_Cashier_Date_OR_Settled_Date As String _
                        , ByRef X_Result_Str As String) As DataSet

        ' DS_Rec is reused for several lookups. Its final value is the report table read back at
        ' the end of Try, and that value is what the function returns.
        Dim DS_Rec As New DataSet
        ' Holds only the returned-items probe. Its row count decides whether the Return Item/s
        ' section is written.
        Dim DS_Rec_Temp As New DataSet
        Dim X_Filt_Date_Column_Name As String
        X_Filt_Date_Column_Name = ""
        ' Sq names the report table the caller gets back. Sq1, on the next line, names a second
        ' scratch table with one row per sold item line, used only for the item group, gross,
        ' discount and net figures. Both names come from the current user name, with a different
        ' last argument for each.
        Dim Sq As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "")
        Dim Sq1 As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "Te")
        ' Separator text written into the Type column under section rows and around totals.
        Dim X_Line As String = "============="
        ' X_Str and X_Error are not declared in this method. Each statement overwrites X_Str, and
        ' X_Error is passed to every call. Heading, separator and spacer rows set only Type, so
        ' their Amount stays null.
        X_Str = "Create table tempX(type varchar(50),Amount float) "
        ' The tempX placeholder is swapped for the generated name, so the same CREATE text serves
        ' any user.
        X_Str = X_Str.Replace("tempX", Sq)
        ExecuteSQL_Current_Session(X_Str, X_Error)
        ' From here on, rows go into Sq in display order. The Finally block drops both scratch
        ' tables whether the body finishes or throws.
        Try


        ' A row with only Type set acts as a section heading.
        X_Str = "insert into " & Sq & "(Type) values('Payment Summary')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Writes one row per payment method. The correlated subquery turns Payment_Code into the
        ' method Name from FI_Payment_Method_Master, and BC_AmountPaid is summed per code. A code
        ' with no master entry gives a row with a null label.
        X_Str = "insert into " & Sq & "(Type,Amount) select"
        X_Str = X_Str & " (select Name  from FI_Payment_Method_Master where Code=a.Payment_Code) as [Payment Method]"
        X_Str = X_Str & ",sum(BC_AmountPaid) "
        X_Str = X_Str & " from FI_Payment_SETTLED a  "
        ' Zero means no cashier session was given, so the date range applies. Any other value
        ' keeps only payments tagged with that session and ignores X_From and X_To.
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            ' Dates are wrapped in # as Access/Jet date literals. For an MS SQL database each #
            ' becomes a single quote just before execution, so X_From and X_To are inserted
            ' exactly as the caller passed them.
            X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                ' X_Loc_Code_String is pasted unchanged inside IN ( ... ), so it has to be a
                ' ready-made SQL list, with quotes if loc_code is text. A blank string skips the
                ' filter.
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            ' In session mode the payment rows are picked by their own
            ' Record_ID_FI_Cashier_IN_OUT_Log column.
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        End If

        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If

        ' Grouping by Payment_Code gives one summed row per code, which the subquery above labels.
        X_Str = X_Str & " group by Payment_Code"

        ' The swap runs on the finished text, so every # becomes a quote, including any inside
        ' X_From, X_To or the location list.
        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)


        ' A separator row between the method rows and their total.
        X_Str = "insert into " & Sq & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' The total repeats the same filters without grouping, so it matches the sum of the method
        ' rows. For example, Cash 700 and Card 300 give Total 1000.
        X_Str = "insert into " & Sq & "(Type,Amount) select"
        X_Str = X_Str & " 'Total' "
        X_Str = X_Str & ",sum(BC_AmountPaid) "
        X_Str = X_Str & " from FI_Payment_SETTLED a  "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        End If
        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)



        X_Str = "insert into " & Sq & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)


        ' A label of three spaces makes a visually blank spacer row between sections.
        X_Str = "insert into " & Sq & "(Type) values('   ')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "insert into " & Sq & "(Type) values('Mode Summary')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Sums Net_Amount of settled invoice headers per orderType, labelled with MODE_NAME from
        ' MODE_MASTER. In date mode this section filters on cashier_settled_date rather than
        ' Payment_Date, so its total can differ from the payment total when settling and paying
        ' fall on different dates.
        X_Str = "insert into " & Sq & "(Type,Amount) "
        X_Str = X_Str & " SELECT (select MODE_NAME from "
        X_Str = X_Str & " MODE_MASTER  where MODE_Code=a.orderType)"
        X_Str = X_Str & ",SUM(Net_Amount)   "
        X_Str = X_Str & " from FI_giishead_SETTLED A "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            X_Str = X_Str & " where cashier_settled_date  >=#" & X_From & "#"
            X_Str = X_Str & " and cashier_settled_date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            ' In session mode the headers are matched by their own session column.
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        End If

        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If

        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ' The GROUP BY is appended after the # swap. It contains no #, so the order of these two
        ' steps does not matter here.
        X_Str = X_Str & " group by OrderType"
        ExecuteSQL_Current_Session(X_Str, X_Error)


        X_Str = "insert into " & Sq & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Total over the same headers and filters as the mode rows above it.
        X_Str = "insert into " & Sq & "(Type,Amount) "
        X_Str = X_Str & " select 'Total'"
        X_Str = X_Str & ",SUM(Net_Amount)   "
        X_Str = X_Str & " from FI_giishead_SETTLED A "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            X_Str = X_Str & " where cashier_settled_date  >=#" & X_From & "#"
            X_Str = X_Str & " and cashier_settled_date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        End If


        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If

        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)


        X_Str = "insert into " & Sq & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' SELECT ... INTO creates Sq1 on the fly with two columns. GrpName comes from the item
        ' master and group master through item_cd. Amount is qty*rate per invoice line, so 3 at 40
        ' gives 120, and lines with negative qty reduce their group. Sq1 must not exist yet when
        ' this runs.
        X_Str = "select "
        X_Str = X_Str & " (select GRP_SNAME from FI_grp_master x , FI_itmmast y "
        X_Str = X_Str & " where y.item_cd = a.item_cd and x.grp_cd=y.grp_cd) as [GrpName]  "
        X_Str = X_Str & ",(qty*rate) as [Amount]"
        X_Str = X_Str & " into " & Sq1
        X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
        ' In date mode, lines are joined to their headers on both ref_no and loc_code, because the
        ' settled date is on the header. In session mode the line table's own
        ' Record_ID_FI_Cashier_IN_OUT_Log is used and no join is made.
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            X_Str = X_Str & " ,FI_GIISHEAD_SETTLED b"
            X_Str = X_Str & " where a.ref_no = b.ref_no "
            X_Str = X_Str & " and a.loc_code = b.loc_code"
            X_Str = X_Str & " and  cashier_settled_date  >=#" & X_From & "#"
            X_Str = X_Str & " and cashier_settled_date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        End If

        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and a.loc_code in (" & X_Loc_Code_String & ")"
        End If

        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)
        ' Lines whose item has no group, where the subquery gave null, are relabelled so they form
        ' one named group.
        X_Str = "update " & Sq1 & " set GrpName='Not Available' where GrpName is null"
        ExecuteSQL_Current_Session(X_Str, X_Error)


        X_Str = "insert into " & Sq & "(Type) values('   ')"
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "insert into " & Sq & "(Type) values('   ')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Two spacers above this heading separate it from the mode total.
        X_Str = "insert into " & Sq & "(Type) values('Item Group Summary')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "insert into " & Sq & "(Type,Amount) "

        ' One row per group, sorted by group name, summing the line amounts held in Sq1.
        X_Str = X_Str & "select GrpName,sum(Amount) from " & Sq1
        X_Str = X_Str & " group by GrpName"
        X_Str = X_Str & " Order by GrpName"
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "insert into " & Sq & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "insert into " & Sq & "(Type,Amount) "
        ' Gross is read from Sq1 before the discount row is added to it, so it covers item lines
        ' only. Moving this below the insert into Sq1 would turn it into the net figure.
        X_Str = X_Str & "select 'Gross Amt.',sum(Amount) from " & Sq1
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "insert into " & Sq & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Header discounts are summed and negated so they show as a deduction; for example,
        ' discounts of 30 and 20 give -50. In date mode the invoices are chosen by payment date:
        ' ref_no must be among the Invoice_ID values of payments in range.
        X_Str = "insert into " & Sq & "(Type,Amount) "
        X_Str = X_Str & " select 'Discount Amount'"
        X_Str = X_Str & ",SUM(Discount_Amount)*-1   "
        X_Str = X_Str & " from FI_giishead_SETTLED A "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            X_Str = X_Str & " where ref_no in (select Invoice_ID  "
            X_Str = X_Str & " from FI_Payment_SETTLED"
            X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str = X_Str & ")"
        Else
            ' In session mode the headers' own session column picks the invoices.
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        End If

        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' The same negated discount is added to Sq1 as one extra row, so the Net Amt sum below
        ' includes it. For example, gross 1000 plus -50 gives Net Amt 950.
        X_Str = "insert into " & Sq1 & "(GrpName,Amount) "
        X_Str = X_Str & " select 'Discount Amount'"
        X_Str = X_Str & ",SUM(Discount_Amount)*-1   "
        X_Str = X_Str & " from FI_giishead_SETTLED A "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            X_Str = X_Str & " where ref_no in (select Invoice_ID  "
            X_Str = X_Str & " from FI_Payment_SETTLED"
            X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str = X_Str & ")"
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        End If
        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)


        X_Str = "insert into " & Sq & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)
        X_Str = "insert into " & Sq & "(Type,Amount) "
        ' Net is the sum of every Sq1 row: the item line amounts plus the single negative discount
        ' row.
        X_Str = X_Str & "select 'Net Amt.',sum(Amount) from " & Sq1
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "insert into " & Sq & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Probe for returned lines, meaning a negative qty with a non-zero rate. Only its row
        ' count is used, to decide whether the section and its heading appear at all.
        X_Str = "select item_Desc"
        X_Str = X_Str & ",qty "
        X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            X_Str = X_Str & " where ref_no in (select Invoice_ID  "
            X_Str = X_Str & " from FI_Payment_SETTLED"
            X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str = X_Str & ")"
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        End If
        ' These conditions come after the WHERE, or after the closing bracket of the subquery, so
        ' in both branches they apply to the line table itself.
        X_Str = X_Str & " and rate <> 0"
        X_Str = X_Str & " and qty < 0"
        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        DS_Rec_Temp = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        ' When the probe finds nothing, the Return Item/s heading and its spacers are left out.
        If DS_Rec_Temp.Tables(0).Rows.Count > 0 Then

            X_Str = "insert into " & Sq & "(Type) values('   ')"
            ExecuteSQL_Current_Session(X_Str, X_Error)
            X_Str = "insert into " & Sq & "(Type) values('   ')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "insert into " & Sq & "(Type) values('Return Item/s')"
            ExecuteSQL_Current_Session(X_Str, X_Error)
            ' Amount here holds a summed quantity, not money. For example, returns of -1 and -2 of
            ' one item give -3.
            X_Str = "insert into " & Sq & "(Type,Amount) "
            X_Str = X_Str & " select item_Desc"
            X_Str = X_Str & ",sum(qty) "
            X_Str = X_Str & "  from FI_GIISFTR_SETTLED a "
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                X_Str = X_Str & " where ref_no in (select Invoice_ID  "
                X_Str = X_Str & " from FI_Payment_SETTLED"
                X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
                X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then
                    X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
                End If
                X_Str = X_Str & ")"
            Else
                X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
                If X_Loc_Code_String.Trim <> "" Then
                    X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
                End If
            End If
            X_Str = X_Str & " and rate <> 0"
            X_Str = X_Str & " and qty < 0"
            X_Str = X_Str & " group by item_Desc"

            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If
            ExecuteSQL_Current_Session(X_Str, X_Error)

        End If

        ' The cashier block exists only in session mode, because it reads one
        ' FI_Cashier_IN_OUT_Log row by Record_ID.
        If X_Record_ID_FI_Cashier_IN_OUT_Log > 0 Then

            X_Str = "insert into " & Sq & "(Type) values('   ')"
            ExecuteSQL_Current_Session(X_Str, X_Error)
            X_Str = "insert into " & Sq & "(Type) values('   ')"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            Dim DS_YIN_OUT As New DataSet
            ' Also reads the cashier's first name from fi_usermast as UserName, for the Cashier
            ' row.
            X_Str = "select User_ID"
            X_Str = X_Str & " ,StationID,Cashier_IN_Datetime"
            X_Str = X_Str & ",Cashier_IN_Amount,Cashier_OUT_ID"
            X_Str = X_Str & ",Cashier_OUT_Datetime,Cashier_OUT_Amount"
            X_Str = X_Str & ",Sale_Amount,Cash_Sale_Amount_Only"
            X_Str = X_Str & ",(select First_Name from fi_usermast where user_id =a.user_id) as [UserName]"
            X_Str = X_Str & ",Other_Pay_Rec_Amount"
            ' A local POS call looks up the station name in FI_StationMaster. Otherwise the
            ' literal FROM POS is shown.
            If X_Called_From_LOCAL_POS = True Then
                X_Str = X_Str & ",(select StationName from  FI_StationMaster where StationID =a.StationID) as [StationName]"
            Else
                X_Str = X_Str & ",'FROM POS' as [StationName]"
            End If
            X_Str = X_Str & " from FI_Cashier_IN_OUT_Log a "
            X_Str = X_Str & " where Record_ID=" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If

            DS_YIN_OUT = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            ' The block is written only when the log row exists, the session has a
            ' Cashier_OUT_Datetime (so it was closed), and no earlier statement left text in
            ' X_Error.
            If DS_YIN_OUT.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(DS_YIN_OUT.Tables(0).Rows(0).Item("Cashier_OUT_Datetime")) Then
                    If X_Error.Trim = "" Then

                        X_Str = "insert into " & Sq & "(Type) values( "
                        ' Single quotes in the name are doubled so the text stays one SQL string
                        ' literal.
                        X_Str = X_Str & " 'Cashier: " & DS_YIN_OUT.Tables(0).Rows(0).Item("UserName").ToString.Trim.Replace("'", "''") & "')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        X_Str = "insert into " & Sq & "(Type) values( "
                        X_Str = X_Str & " 'St.Name: " & DS_YIN_OUT.Tables(0).Rows(0).Item("StationName").ToString.Trim.Replace("'", "''") & "'"
                        X_Str = X_Str & ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)


                        X_Str = "insert into " & Sq & "(Type) values( "
                        ' The timestamp is rendered as day, short month name, four-digit year,
                        ' then 12-hour time with AM/PM.
                        X_Str = X_Str & " 'In At: " & Format(DS_YIN_OUT.Tables(0).Rows(0).Item("Cashier_IN_Datetime"), "dd-MMM-yyyy hh:mm tt") & "'"
                        X_Str = X_Str & ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)

                        If Not IsDBNull(DS_YIN_OUT.Tables(0).Rows(0).Item("Cashier_OUT_Datetime")) Then
                            X_Str = "insert into " & Sq & "(Type) values( "
                            X_Str = X_Str & " 'OUT At: " & Format(DS_YIN_OUT.Tables(0).Rows(0).Item("Cashier_OUT_Datetime"), "dd-MMM-yyyy hh:mm tt") & "'"
                            X_Str = X_Str & ")"
                            ExecuteSQL_Current_Session(X_Str, X_Error)
                        End If

                        ' The amount is written as quoted text, and the database converts it into
                        ' the float column.
                        X_Str = "insert into " & Sq & "(Type,Amount) values( "
                        X_Str = X_Str & " 'Loan Amount'"
                        X_Str = X_Str & ",'" & DS_YIN_OUT.Tables(0).Rows(0).Item("Cashier_IN_Amount").ToString.Trim & "')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)

                        X_Str = "insert into " & Sq & "(Type,Amount) values( "
                        X_Str = X_Str & " 'Cash Sale Amount'"
                        X_Str = X_Str & ",'" & DS_YIN_OUT.Tables(0).Rows(0).Item("Cash_Sale_Amount_Only").ToString.Trim & "')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        ' The other pay/receipt row is shown only when its value is non-zero, but
                        ' the value is always part of the excess/short calculation below.
                        If Val(DS_YIN_OUT.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount").ToString.Trim) <> 0 Then
                            X_Str = "insert into " & Sq & "(Type,Amount) values( "
                            X_Str = X_Str & " 'Other Pay/Rec Amt'"
                            X_Str = X_Str & ",'" & DS_YIN_OUT.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount").ToString.Trim & "')"
                            ExecuteSQL_Current_Session(X_Str, X_Error)
                        End If


                        X_Str = "insert into " & Sq & "(Type,Amount) values( "
                        X_Str = X_Str & " 'Close Amount'"
                        X_Str = X_Str & ",'" & DS_YIN_OUT.Tables(0).Rows(0).Item("Cashier_OUT_Amount").ToString.Trim & "')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        Dim X_Excess_Short As Double
                        If Not IsDBNull(DS_YIN_OUT.Tables(0).Rows(0).Item("Cashier_OUT_Datetime")) Then
                            ' Excess/short is the close amount minus (loan + cash sales + other
                            ' pay/rec). For example, loan 500, cash sales 1200 and other -100 give
                            ' an expected 1600. A close of 1650 then gives 50, written as Excess;
                            ' a close of 1550 gives -50, written as Short. Exactly zero falls to
                            ' the Short branch and is written as 0.
                            X_Excess_Short = DS_YIN_OUT.Tables(0).Rows(0).Item("Cashier_OUT_Amount") - (DS_YIN_OUT.Tables(0).Rows(0).Item("Cashier_IN_Amount") + DS_YIN_OUT.Tables(0).Rows(0).Item("Cash_Sale_Amount_Only") + DS_YIN_OUT.Tables(0).Rows(0).Item("Other_Pay_Rec_Amount"))
                            If X_Excess_Short > 0 Then
                                X_Str = "insert into " & Sq & "(Type,Amount) values( "
                                X_Str = X_Str & " 'Excess Amount'"
                                X_Str = X_Str & "," & X_Excess_Short & ")"
                                ExecuteSQL_Current_Session(X_Str, X_Error)

                            Else
                                X_Str = "insert into " & Sq & "(Type,Amount) values( "
                                X_Str = X_Str & "'Short Amount'"
                                X_Str = X_Str & "," & X_Excess_Short & ")"
                                ExecuteSQL_Current_Session(X_Str, X_Error)

                            End If
                        End If
                    End If
                End If
            End If
        End If

        '------------------------------- PAY/REC
        If X_Record_ID_FI_Cashier_IN_OUT_Log > 0 Then
            ' Other payments and receipts of the session. In this table the session key column is
            ' Record_ID_FI_Cashier_ID.
            X_Str = "select Server_DateTime,Amount,Pay_To from FI_PAY_REC_OTHERS where Record_ID_FI_Cashier_ID=" & X_Record_ID_FI_Cashier_IN_OUT_Log

            DS_Rec = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If X_Error.Trim = "" Then
                ' The heading and entries are written only when the query succeeded and returned
                ' rows.
                If DS_Rec.Tables(0).Rows.Count > 0 Then
                    X_Str = "insert into " & Sq & "(Type) values('   ')"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                    X_Str = "insert into " & Sq & "(Type) values( "

                    X_Str = X_Str & "'Payment(-)/Receipt(+) Details'"
                    X_Str = X_Str & ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)

                    ' Each entry becomes four rows: Pay or Rec with the party, the server
                    ' timestamp, the amount, and a spacer.
                    For I As Integer = 0 To DS_Rec.Tables(0).Rows.Count - 1
                        X_Str = "insert into " & Sq & "(Type) values( "
                        ' The sign decides the label. Negative amounts are payments and zero or
                        ' positive amounts are receipts, matching the heading's (-)/(+).
                        If Val(DS_Rec.Tables(0).Rows(I).Item("Amount").ToString.Trim) < 0 Then
                            X_Str = X_Str & "'Pay : " & DS_Rec.Tables(0).Rows(I).Item("Pay_To").ToString.Trim.Replace("'", "''") & "'"
                        Else
                            X_Str = X_Str & "'Rec : " & DS_Rec.Tables(0).Rows(I).Item("Pay_To").ToString.Trim.Replace("'", "''") & "'"
                        End If
                        X_Str = X_Str & ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        X_Str = "insert into " & Sq & "(Type) values( "
                        X_Str = X_Str & "'" & Format(DS_Rec.Tables(0).Rows(I).Item("Server_DateTime"), "dd-MMM-yyyy hh:mm tt") & "'"
                        X_Str = X_Str & ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        X_Str = "insert into " & Sq & "(Type,Amount) values( "
                        X_Str = X_Str & "'Amount'"
                        ' FormatNumber uses 2 decimals, a leading zero, no parentheses for
                        ' negatives and no digit grouping. For example, -250.5 becomes -250.50 and
                        ' 1234 becomes 1234.00, so the text has no separators or brackets.
                        X_Str = X_Str & ",'" & FormatNumber(DS_Rec.Tables(0).Rows(I).Item("Amount").ToString.Trim, 2, TriState.True, TriState.False, TriState.False) & "'"

                        X_Str = X_Str & ")"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                        X_Str = "insert into " & Sq & "(Type) values('   ')"
                        ExecuteSQL_Current_Session(X_Str, X_Error)
                    Next
                End If
            End If

        End If

        '------------------------------- Table Grp Amount
        X_Str = "select count(*) from FI_giishead_SETTLED  "
        ' Grouped by Table_Grp_cd, this count query returns one row per distinct non-null table
        ' group, so its row count is the number of groups used.
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            X_Str = X_Str & " WHERE  Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Cashier_Settled_Date  <=#" & X_To & "#"
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
        End If
        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If
        ' The "and" continues the WHERE opened in either branch.
        X_Str = X_Str & " and Table_Grp_cd is not null"


        X_Str = X_Str & " group by Table_Grp_cd"
        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If


        DS_Rec = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        ' The table group detail is written only when more than one table group appears.
        If DS_Rec.Tables(0).Rows.Count > 1 Then
            Dim X_Table_Grp_Name As String = ""

            ' The heading is the name of mode code 1 followed by (Detail), taken from Rows(0) of
            ' this lookup.
            X_Str = "select MODE_NAME from mode_master where mode_code=1 "
            DS_Rec = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            X_Str = "insert into " & Sq & "(Type) values( "
            X_Str = X_Str & "'" & DS_Rec.Tables(0).Rows(0).Item(0).ToString.Trim.Replace("'", "''") & "(Detail)'"
            X_Str = X_Str & ")"
            ExecuteSQL_Current_Session(X_Str, X_Error)


            ' This query does not exclude a null Table_Grp_cd, so invoices without a table group
            ' form their own row, whose Name comes out empty.
            X_Str = "select Table_Grp_cd"
            X_Str = X_Str & ",(select TABLE_GRP_NAME from FI_TABLE_GROUP_MASTER where TABLE_GRP_CD=a.TABLE_GRP_CD  ) as [Name]"
            X_Str = X_Str & ",sum(Net_Amount) as [Amount]"
            X_Str = X_Str & " from FI_giishead_SETTLED a"
            If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
                X_Str = X_Str & " WHERE  Cashier_Settled_Date  >=#" & X_From & "#"
                X_Str = X_Str & " and Cashier_Settled_Date  <=#" & X_To & "#"
            Else
                X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            End If

            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If

            X_Str = X_Str & " group by Table_Grp_cd"
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If

            DS_Rec = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            If DS_Rec.Tables(0).Rows.Count > 0 Then
                For I As Integer = 0 To DS_Rec.Tables(0).Rows.Count - 1
                    X_Str = "insert into " & Sq & "(Type,Amount) values( "
                    ' Columns are read by position: 1 is the group name and 2 is the summed
                    ' amount, written unquoted as a number.
                    X_Str = X_Str & "'" & DS_Rec.Tables(0).Rows(I).Item(1).ToString.Trim.Replace("'", "''") & "'"
                    X_Str = X_Str & "," & DS_Rec.Tables(0).Rows(I).Item(2).ToString.Trim
                    X_Str = X_Str & ")"

                    ExecuteSQL_Current_Session(X_Str, X_Error)
                Next
            End If

        End If

        '---------------- Item wise discount
        X_Str = " select item_desc,sum(org_rate-rate) as [TotalDiscount] from fi_giisftr_settled "
        ' For each item description, sums org_rate-rate over lines whose rate was changed, on
        ' invoices chosen by settled date or by session. For example, one line at 100 sold for 90
        ' and another at 100 sold for 95 give 15. The per-unit differences are not multiplied by
        ' qty.
        X_Str = X_Str & " where ref_no in (select ref_no from fi_giishead_settled "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            X_Str = X_Str & " WHERE  Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Cashier_Settled_Date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str = X_Str & ")"
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
            X_Str = X_Str & ")"
        End If

        ' Appended after the subquery's closing bracket, so it filters the line rows.
        X_Str = X_Str & " and (org_Rate <> Rate)"

        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If

        X_Str = X_Str & " group by item_desc"
        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        DS_Rec = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        ' The section is skipped when the query reported an error or found no discounted lines.
        If X_Error.Trim = "" Then
            If DS_Rec.Tables(0).Rows.Count > 0 Then


                X_Str = "insert into " & Sq & "(Type) "
                X_Str = X_Str & " values (' ')"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "insert into " & Sq & "(Type) "
                X_Str = X_Str & " values (' ')"
                ExecuteSQL_Current_Session(X_Str, X_Error)


                X_Str = "insert into " & Sq & "(Type) "
                X_Str = X_Str & " values ('Item Wise Discount')"
                ExecuteSQL_Current_Session(X_Str, X_Error)


                ' Column 0 is the item description and column 1 is its summed discount.
                For i As Integer = 0 To DS_Rec.Tables(0).Rows.Count - 1
                    X_Str = "insert into " & Sq & "(Type,Amount) values("
                    X_Str = X_Str & "'" & DS_Rec.Tables(0).Rows(i).Item(0).ToString.Trim.Replace("'", "''") & "'"
                    X_Str = X_Str & "," & DS_Rec.Tables(0).Rows(i).Item(1).ToString.Trim
                    X_Str = X_Str & ")"
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                Next

            End If
        End If


        ' The finished report is read back here, before Finally drops Sq. This DataSet is the
        ' return value.
        X_Str = "select * from " & Sq
        DS_Rec = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        Finally
        ' Sq1 is dropped before Sq. Both drops run even when a statement above has thrown.
        X_Str = "drop table " & Sq1
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "drop table " & Sq
        ExecuteSQL_Current_Session(X_Str, X_Error)
        End Try


        ' CloseTrans receives the caller's ByRef X_Result_Str once the scratch tables are gone.
        CloseTrans(X_Result_Str)
        Return DS_Rec
    End Function


End Class
