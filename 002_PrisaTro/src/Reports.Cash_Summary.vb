' Builds cashier and sales summary reports by writing labelled rows into per-user scratch tables
' and returning them as DataSets. Cash_Summary and Combo_Item_Sale_Detail each open the shared
' connection with BeginTrans, run generated SQL through ExecuteSQL_Current_Session, read results
' back with GetDataSet_FROM_CURRENT_SESSION, drop their scratch tables and release the connection
' with CloseTrans. Both accept either a date range or a cashier log record ID, where a nonzero ID
' replaces the date filter, plus an optional location list that is appended as an IN clause.
' M_Get_TAX_Country and ToDayTotalSaleAmount run standalone queries through GetDataSet without
' calling BeginTrans.
#Region "Imports"
Imports System.Data.SqlClient
Imports DormeFenInerface.MsgBoxDormeFen
Imports VelriTia.Support_Functions
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports C1.C1Excel

#End Region

Partial Public Class Reports

    ''' <summary>
    ''' Produces a two-column Type/Amount report in section order: one row per payment method, a
    ''' separator, the Total-1 row, tax rows with a net sale row when tax exists, a separator, an
    ''' optional net-without-complimentary row, a blank row, one row per order mode, a separator,
    ''' the Total row and a closing separator. Returns Nothing when the connection cannot be opened,
    ''' with the reason in X_Result_Str.
    ''' </summary>
    Public Function Cash_Summary(ByVal X_From As String, ByVal X_To As String, ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long, _
                                 ByVal X_Loc_Code_String As String, ByVal X_Called_From_LOCAL_POS As Boolean, _
                                 ByVal X_Filt_Cashier_Date_OR_Settled_Date As String, ByRef X_Result_Str As String, _
                                 ByVal X_Item_Group_Summary_Required As Boolean, ByVal OnlyCashReport As Boolean) As DataSet

        Dim X_Return_DS As New DataSet
        Dim X_DS As New DataSet
        Dim X_Comp_DS As New DataSet
        Dim X_Temp_Table As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_Temp_Table_2 As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        ' Inserted as a Type-only row, with Amount left null, to draw a separator between report
        ' sections.
        Dim X_Line As String = "============="
        Dim X_Tax_Country As String = ""

        ' BeginTrans opens the shared connection; its code begins no database transaction. On
        ' failure the message is already in X_Result_Str and the caller gets Nothing.
        If BeginTrans(X_Result_Str) = False Then Return Nothing
        Try

        ' The first company row's TAX_Country only chooses the Net Sale label further down. If the
        ' table is empty, Rows(0) throws, and the Finally block still runs CloseTrans before the
        ' exception leaves this function.
        X_Str = "select TAX_Country from FI_Company_MASTER"
        X_DS = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        X_Tax_Country = X_DS.Tables(0).Rows(0).Item(0).ToString.Trim

        ' Access gets varchar and SQL Server gets nvarchar; heading and separator rows leave
        ' Amount null.
        If M_MS_Access_Database = True Then
            X_Str = "Create table tempX(Type varchar(249),Amount float) "
        Else
            X_Str = "Create table tempX(Type nvarchar(249),Amount float) "
        End If
        ' The tempX placeholder is swapped for the generated name, so the same DDL text serves any
        ' user's table.
        X_Str = X_Str.Replace("tempX", X_Temp_Table)
        ExecuteSQL_Current_Session(X_Str, X_Error)

        'Payment Summary
        X_Str = "insert into " & X_Temp_Table & "(Type) values('Payment Summary')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' One row per Payment_Code, labelled with the method name from a correlated subquery, with
        ' the sum of BC_AmountPaid. When the log ID is 0, "Cashier Date" filters on Payment_Date
        ' and any other value filters on Entry_Date. Otherwise only that log's payments are
        ' counted. The location list is pasted in verbatim: "'L1','L2'" becomes "and loc_code in
        ' ('L1','L2')", so callers must pass quoted, comma-separated codes.
        X_Str = "insert into " & X_Temp_Table & "(Type,Amount) select"
        X_Str = X_Str & " (select Name  from FI_Payment_Method_Master where Code=a.Payment_Code) as [Payment Method]"
        X_Str = X_Str & ",sum(BC_AmountPaid) "
        X_Str = X_Str & " from FI_Payment_SETTLED a  "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
                X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            Else
                X_Str = X_Str & " WHERE  Entry_Date  >=#" & X_From & "#"
                X_Str = X_Str & " and Entry_Date  <=#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If
        If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        X_Str = X_Str & " group by Payment_Code"
        ' Dates are written between # marks as Access expects. For SQL Server every # in the
        ' finished text becomes a single quote, so X_From and X_To must already be in a form the
        ' server parses as a date.
        If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "insert into " & X_Temp_Table & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        'Total of payments
        X_Str = "insert into " & X_Temp_Table & "(Type,Amount) select"
        ' The literal 'Total-1' works as a lookup key: the tax and complimentary steps read this
        ' row back by its Type to get the gross payment total.
        X_Str = X_Str & " 'Total-1' "
        X_Str = X_Str & ",sum(BC_AmountPaid) "
        X_Str = X_Str & " from FI_Payment_SETTLED a  "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
                X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            Else
                X_Str = X_Str & " WHERE  Entry_Date  >=#" & X_From & "#"
                X_Str = X_Str & " and Entry_Date  <=#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If
        If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")
        ExecuteSQL_Current_Session(X_Str, X_Error)

        'Tax Summary
        Dim X_Tax1 As Double = 0
        Dim X_Tax2 As Double = 0
        ' Tax comes from the settled bill headers, filtered on cashier_settled_date or Settle_DT
        ' rather than on the payment dates above. SUM over no matching rows yields NULL, which the
        ' IsDBNull checks turn into 0.
        X_Str = "SELECT   SUM(TAX1_AMOUNT) AS [TOTALTAX1]"
        X_Str = X_Str & ",SUM(TAX2_AMOUNT) AS [TOTALTAX2] "
        X_Str = X_Str & " from FI_giishead_SETTLED A "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                X_Str = X_Str & " where cashier_settled_date  >=#" & X_From & "#"
                X_Str = X_Str & " and cashier_settled_date  <=#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and a.loc_code in (" & X_Loc_Code_String & ")"
            Else
                X_Str = X_Str & " where Settle_DT  >=#" & X_From & "#"
                X_Str = X_Str & " and Settle_DT  <=#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If
        If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")
        X_DS = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        If Not IsDBNull(X_DS.Tables(0).Rows(0).Item("TOTALTAX1")) Then X_Tax1 = Val(X_DS.Tables(0).Rows(0).Item("TOTALTAX1").ToString.Trim)
        If Not IsDBNull(X_DS.Tables(0).Rows(0).Item("TOTALTAX2")) Then X_Tax2 = Val(X_DS.Tables(0).Rows(0).Item("TOTALTAX2").ToString.Trim)

        ' Tax rows and a net sale row are written only when at least one tax total is nonzero. Net
        ' sale is Total-1 minus each nonzero tax: for example, Total-1 of 1180 with tax1 90 and
        ' tax2 90 gives 1000.
        If X_Tax1 <> 0 Or X_Tax2 <> 0 Then
            Dim X_Tax1_Name As String = ""
            Dim X_Tax2_Name As String = ""
            ' Fills both display names by reference; each name becomes the Type label of its tax
            ' row.
            M_Proc_Get_TAX_Names(True, X_Tax1_Name, X_Tax2_Name)
            Dim X_Net_Sale As Double = 0
            X_Str = "select Amount from " & X_Temp_Table & " where Type ='Total-1'"
            X_DS = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            X_Net_Sale = CDbl(X_DS.Tables(0).Rows(0).Item(0).ToString.Trim)
            If X_Tax1 <> 0 Then
                X_Str = "insert into " & X_Temp_Table & "(Type,Amount) values ("
                X_Str = X_Str & "'" & X_Tax1_Name & "'," & X_Tax1 & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                X_Net_Sale -= X_Tax1
            End If
            If X_Tax2 <> 0 Then
                X_Str = "insert into " & X_Temp_Table & "(Type,Amount) values ("
                X_Str = X_Str & "'" & X_Tax2_Name & "'," & X_Tax2 & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)
                X_Net_Sale -= X_Tax2
            End If
            X_Str = "insert into " & X_Temp_Table & "(Type,Amount) values ("
            ' Only "U.A.E." gets the VAT wording; "INDIA" and every other country get the TAX
            ' wording.
            If X_Tax_Country = "INDIA" Then
                X_Str = X_Str & "'Net Sale(W/O TAX)'," & X_Net_Sale & ")"
            ElseIf X_Tax_Country = "U.A.E." Then
                X_Str = X_Str & "'Net Sale(W/O VAT)'," & X_Net_Sale & ")"
            Else
                X_Str = X_Str & "'Net Sale(W/O TAX)'," & X_Net_Sale & ")"
            End If
            ExecuteSQL_Current_Session(X_Str, X_Error)
        End If

        X_Str = "insert into " & X_Temp_Table & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        'Net sale without complimentary and coupon
        X_Str = "select type,Amount from " & X_Temp_Table & " where type in('Complimentary','Coupon')"
        X_Comp_DS = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        If X_Comp_DS.Tables(0).Rows.Count > 0 Then
            X_Str = "select amount from " & X_Temp_Table & " where type='Total-1'"
            X_DS = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            Dim X_Net_Amount As Double = 0
            X_Net_Amount = CDbl(X_DS.Tables(0).Rows(0).Item(0))
            If X_DS.Tables(0).Rows.Count > 0 Then
                For i As Long = 0 To X_Comp_DS.Tables(0).Rows.Count - 1
                    X_Net_Amount -= Val(X_Comp_DS.Tables(0).Rows(i).Item(1))
                Next
                X_Str = "insert into " & X_Temp_Table & "(Type,Amount) values("
                X_Str = X_Str & "'Net Sale(W/O Comp./Coupon...)'," & X_Net_Amount
                X_Str = X_Str & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If
        End If

        ' A row of spaces leaves a visual gap before the next section.
        X_Str = "insert into " & X_Temp_Table & "(Type) values('   ')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        'Mode Summary
        X_Str = "insert into " & X_Temp_Table & "(Type) values('Mode Summary')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Each order mode's label is its MODE_NAME plus the bill count, with the summed Net_Amount
        ' beside it, for example "Dine In (Bill @ 12)" and 3400. Access concatenates with &. SQL
        ' Server uses + with convert, because a count cannot be added to a string directly.
        X_Str = "insert into " & X_Temp_Table & "(Type,Amount) "
        X_Str = X_Str & " SELECT (select MODE_NAME from "
        X_Str = X_Str & " MODE_MASTER  where MODE_Code=a.orderType)"
        If M_MS_Access_Database = True Then
            X_Str = X_Str & "&' (Bill @ ' & count(*)"
            X_Str = X_Str & "&')'"
        Else
            X_Str = X_Str & "+' (Bill @ '"
            X_Str = X_Str & "+convert(varchar(10),count(*))"
            X_Str = X_Str & "+')'"
        End If
        X_Str = X_Str & ",SUM(Net_Amount)   "
        X_Str = X_Str & " from FI_giishead_SETTLED A "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                X_Str = X_Str & " where cashier_settled_date  >=#" & X_From & "#"
                X_Str = X_Str & " and cashier_settled_date  <=#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and a.loc_code in (" & X_Loc_Code_String & ")"
            Else
                X_Str = X_Str & " where Settle_DT  >=#" & X_From & "#"
                X_Str = X_Str & " and Settle_DT  <=#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If
        If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        ' The GROUP BY is appended after the # replacement, which is harmless because it contains
        ' no # marks.
        If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")
        X_Str = X_Str & " group by OrderType"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "insert into " & X_Temp_Table & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        'Total of modes
        X_Str = "insert into " & X_Temp_Table & "(Type,Amount) "
        ' 'Total' sums Net_Amount from the bill headers, while Total-1 sums payments, so the two
        ' totals can differ.
        X_Str = X_Str & " select 'Total'"
        X_Str = X_Str & ",SUM(Net_Amount)   "
        X_Str = X_Str & " from FI_giishead_SETTLED A "
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
                X_Str = X_Str & " where cashier_settled_date  >=#" & X_From & "#"
                X_Str = X_Str & " and cashier_settled_date  <=#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and a.loc_code in (" & X_Loc_Code_String & ")"
            Else
                X_Str = X_Str & " where Settle_DT  >=#" & X_From & "#"
                X_Str = X_Str & " and Settle_DT  <=#" & X_To & "#"
                If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and a.loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            X_Str = X_Str & " WHERE  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
            If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If
        If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        If M_MS_Sql_Database = True Then X_Str = X_Str.Replace("#", "'")
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "insert into " & X_Temp_Table & "(Type) values('" & X_Line & "')"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Both branches read every row of the report table, drop the scratch tables, close the
        ' connection and return the same DataSet.
        If OnlyCashReport = True Then
            X_Str = "select * from " & X_Temp_Table
            X_Return_DS = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            X_Str = "drop table " & X_Temp_Table_2
            ExecuteSQL_Current_Session(X_Str, X_Error)
            X_Str = "drop table " & X_Temp_Table
            ExecuteSQL_Current_Session(X_Str, X_Error)
            CloseTrans(X_Result_Str)
            Return X_Return_DS
        Else
            X_Str = "select * from " & X_Temp_Table
            X_Return_DS = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
            X_Str = "drop table " & X_Temp_Table_2
            ExecuteSQL_Current_Session(X_Str, X_Error)
            X_Str = "drop table " & X_Temp_Table
            ExecuteSQL_Current_Session(X_Str, X_Error)
            CloseTrans(X_Result_Str)
            Return X_Return_DS
        End If
        Finally
            ' Runs on every exit, including the Returns above and any exception thrown by a query,
            ' so the connection is released either way. CloseTrans catches its own errors and
            ' reports them through X_Result_Str.
            CloseTrans(X_Result_Str)
        End Try

    End Function

    ''' <summary>
    ''' Reads the first column of the first FI_Company_MASTER row and returns it trimmed. On an
    ''' empty table or any query exception, it shows the message in a modal dialog and returns "".
    ''' </summary>
    Public Function M_Get_TAX_Country() As String
        Dim X_Str As String = "", X_Error As String = ""
        Dim M_DataSet As New DataSet
        Dim M_Country_Name As String
        Try
            X_Str = "select TAX_Country from FI_Company_MASTER"
            M_DataSet = GetDataSet(X_Str, X_Error, "", True)
            If M_DataSet.Tables(0).Rows.Count = 0 Then Throw New Exception("Record not found")
        Catch ex As Exception
            Dim X As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            X.ShowDialog()
            X.Dispose()
            Return ""
        End Try
        M_Country_Name = M_DataSet.Tables(0).Rows(0).Item(0).ToString.Trim
        M_DataSet.Dispose()
        M_DataSet = Nothing
        Return M_Country_Name
    End Function

    ''' <summary>
    ''' First disposes whatever connection and command the previous report left, then builds a fresh
    ''' connection for the active database type and binds the shared command object to it. Returns
    ''' False with the exception message in X_Result_Str if building or opening the connection
    ''' fails.
    ''' </summary>
    Private Function BeginTrans(ByRef X_Result_Str As String) As Boolean
        Try
            CloseTrans(X_Result_Str)
            If M_MS_Access_Database = True Then
                mOleDBCnn.ConnectionString = BuildSQLConnectionString()

                mOleDBCnn.Open()
                mOleDBCommand.Connection = mOleDBCnn
            Else
                mSqlCnn.ConnectionString = BuildSQLConnectionString()

                mSqlCnn.Open()
                mSqlCommand.Connection = mSqlCnn
            End If

        Catch Ex As Exception
            X_Result_Str = Ex.Message.Trim
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Disposes the command and closes and disposes the connection for whichever database type is
    ''' active, choosing by the same flag BeginTrans uses. Any exception is caught, its message goes
    ''' to X_Error, and False is returned.
    ''' </summary>
    Private Function CloseTrans(ByRef X_Error As String) As Boolean
        Try
            If M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()

                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlCommand.Dispose()

                mSqlCnn.Close()
                mSqlCnn.Dispose()

            End If
        Catch EX As Exception
            X_Error = EX.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sums INV_Amount_WT_TAX for bills whose Cashier_Settled_Date falls on the database server's
    ''' current day, not the client's. On any exception the message goes to x_Error and 9.99 is
    ''' returned, so callers must test x_Error rather than the amount.
    ''' </summary>
    Public Function ToDayTotalSaleAmount(ByRef x_Error As String) As Double
        Dim xAmount As Double = 0

        Dim MDs As New DataSet
        Dim CurDateTime As Date = New Date
        Try
            X_Str = "select getdate()"
            MDs = GetDataSet(X_Str, x_Error, "", False)
            ' Formatting to dd-MMM-yyyy and converting back to Date drops the time of day. The
            ' window is then midnight inclusive to the next midnight exclusive: for a server time
            ' during day D, the query covers D and excludes D+1.
            CurDateTime = Format(MDs.Tables(0).Rows(0).Item(0), "dd-MMM-yyyy")
            X_Str = "select sum(INV_Amount_WT_TAX) from fi_giishead_settled"
            X_Str = X_Str + " where Cashier_Settled_DAte >='" & Format(CurDateTime, "dd-MMM-yyyy") & "'"
            X_Str = X_Str + "  and  Cashier_Settled_DAte <'" & Format(CurDateTime.AddDays(1), "dd-MMM-yyyy") & "'"
            MDs = GetDataSet(X_Str, x_Error, "", False)
            ' GetDataSet reports failure through the ByRef x_Error, so a non-empty message is
            ' rethrown to reach the Catch block.
            If x_Error.Trim <> "" Then Throw New Exception(x_Error)
            If MDs Is Nothing Then
                xAmount = 0
            Else
                If MDs.Tables(0).Rows.Count > 0 Then
                    ' A NULL sum, meaning no bills settled today, leaves the amount at 0.
                    If Not IsDBNull(MDs.Tables(0).Rows(0).Item(0)) Then xAmount = MDs.Tables(0).Rows(0).Item(0).ToString.Trim
                End If
            End If
            MDs.Dispose()
        Catch Ex As Exception
            x_Error = Ex.Message.Trim
            Return 9.99
        End Try

        Return xAmount
    End Function

    ''' <summary>
    ''' Aggregates combo sales per combo, item and location into a scratch table. It then writes,
    ''' for each combo header, one header row followed by its indented component rows into a final
    ''' table and returns that table's rows as a DataSet. X_Filter "Collection" filters on
    ''' Cashier_Settled_Date and any other value filters on ftr_Ref_date_x. Returns Nothing when the
    ''' connection fails or no combo header is found.
    ''' </summary>
    Public Function Combo_Item_Sale_Detail(ByVal X_Fr_Date_DD_MMM_YYYY As String, ByVal X_TO_Date_DD_MMM_YYYY As String, _
                                           ByVal P_Testr1 As String, ByVal X_Item_cd_Table As String, ByRef X_Return_Table_Name As String, _
                                           ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Integer, ByVal X_Loc_Code_String As String, _
                                           ByVal X_Filter As String, ByRef X_Result_Str As String) As Object

        ' ********** X_Filter = "" OR "Collection"

        Dim X_ds As New DataSet
        Dim X_Temp_File_name_Combo_Item_Sale_Detail_01 As String
        Dim X_Final_Temp_Table As String
        If BeginTrans(X_Result_Str) = False Then Return Nothing
        X_Temp_File_name_Combo_Item_Sale_Detail_01 = M_Proc_Generate_Temp_File_Name(M_User_Name, True, " Combo_Item_Sale_Detail_01")
        X_Final_Temp_Table = M_Proc_Generate_Temp_File_Name(M_User_Name, True, " Combo_Item_Sale_Final_Table")

        If M_MS_Access_Database = True Then
            X_Str = "Create table tempX(Type varchar(249),Qty float,Amount float,loc_code varchar(50)) "
        Else '  YYYY-MM-DD
            X_Str = "Create table tempX(Type nvarchar(249),Qty float,Amount float,loc_code varchar(50)) "
        End If
        X_Str = X_Str.Replace("tempX", X_Final_Temp_Table)
        ExecuteSQL_Current_Session(X_Str, X_Error)


        ' SELECT INTO creates the scratch table directly from the query. ComboID > 0 keeps only
        ' lines sold as part of a combo, and joining on both ref_no and loc_code pairs each line
        ' with its own settled header. M_Dt_S wraps the date values in the delimiter the active
        ' database expects.
        X_Str = "select comboID"
        X_Str = X_Str & ",itemID"
        X_Str = X_Str & ",item_desc"
        X_Str = X_Str & ",sum(qty) as [SumQty]"
        X_Str = X_Str & " ,sum(qty*rate) as [SumValue] "
        X_Str = X_Str & ",a.loc_code"
        X_Str = X_Str & " into " & X_Temp_File_name_Combo_Item_Sale_Detail_01
        X_Str = X_Str & " from fi_giisftr_settled a,fi_giishead_settled b"
        X_Str = X_Str & " where a.ref_no = b.ref_no "
        X_Str = X_Str & " and a.loc_code=b.loc_code "
        X_Str = X_Str & " and ComboID  > 0"
        If X_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            If X_Filter = "Collection" Then
                X_Str = X_Str & " and Cashier_Settled_Date >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                X_Str = X_Str & " and Cashier_Settled_Date <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            Else
                X_Str = X_Str & " and ftr_Ref_date_x >=" & M_Dt_S & X_Fr_Date_DD_MMM_YYYY & M_Dt_S
                X_Str = X_Str & " and ftr_ref_date_x <=" & M_Dt_S & X_TO_Date_DD_MMM_YYYY & M_Dt_S
            End If
        Else
            X_Str = X_Str & " and  Record_ID_FI_Cashier_IN_OUT_Log  =" & X_Record_ID_FI_Cashier_IN_OUT_Log
        End If
        If X_Loc_Code_String.Trim <> "" Then X_Str = X_Str + " and a.loc_code in (" & X_Loc_Code_String & ")"

        X_Str = X_Str & " group by comboID,itemid,item_desc,a.loc_code"
        X_Str = X_Str & " order by comboID,itemid desc"

        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' A row whose ItemID equals its ComboID is the combo itself. These header rows drive the
        ' loop in description order, so the report lists combos alphabetically.
        X_Str = "select * from " & X_Temp_File_name_Combo_Item_Sale_Detail_01 & " where comboID=itemID order by item_desc"
        X_ds = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, False)
        If X_ds Is Nothing Then
            CloseTrans(X_Result_Str)
            Return Nothing
        End If
        If X_ds.Tables(0).Rows.Count = 0 Then
            CloseTrans(X_Result_Str)
            Return Nothing
        End If
        ' ComboID and ItemID are assigned into Short variables and the loop index is Short, so
        ' both IDs and the header count must stay within Short's range.
        Dim X_Combo_ID As Short = 0
        Dim X_Item_ID As Short = 0
        Dim X_loc_Code As String
        For i As Short = 0 To X_ds.Tables(0).Rows.Count - 1
            X_Combo_ID = X_ds.Tables(0).Rows(i)("ComboID").ToString.Trim
            X_Item_ID = X_ds.Tables(0).Rows(i)("ItemID").ToString.Trim
            X_loc_Code = X_ds.Tables(0).Rows(i)("loc_code").ToString.Trim
            'Insert into Combo Header
            X_Str = "insert into " & X_Final_Temp_Table & "("
            X_Str = X_Str & " Type"
            X_Str = X_Str & ",Qty"
            X_Str = X_Str & ",Amount"
            X_Str = X_Str & ",loc_code"
            X_Str = X_Str & ") values("
            ' Single quotes are doubled so descriptions and location codes containing an
            ' apostrophe stay inside the SQL literal. The summed quantity and value are appended
            ' as bare numbers.
            X_Str = X_Str & "'" & X_ds.Tables(0).Rows(i)("item_desc").ToString.Trim.Replace("'", "''") & "'"
            X_Str = X_Str & "," & X_ds.Tables(0).Rows(i)("SumQty").ToString.Trim
            X_Str = X_Str & "," & X_ds.Tables(0).Rows(i)("SumValue").ToString.Trim
            X_Str = X_Str & ",'" & X_ds.Tables(0).Rows(i)("loc_code").ToString.Trim.Replace("'", "''") & "'"
            X_Str = X_Str & ")"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            'Insert into Combo Item
            X_Str = "insert into " & X_Final_Temp_Table & "("
            X_Str = X_Str & " Type"
            X_Str = X_Str & ",Qty"
            X_Str = X_Str & ",Amount"
            X_Str = X_Str & ",loc_code"
            ' Component rows are prefixed with four ChrW(160) characters so they appear indented
            ' under their header. They are limited to the same combo and location, and ComboID <>
            ' ItemID keeps the header row from repeating.
            X_Str = X_Str & ") select '" & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & "' + item_desc,SumQty,SumValue,loc_code" _
            + " from " & X_Temp_File_name_Combo_Item_Sale_Detail_01 & " where comboID=" & X_Combo_ID _
            & " and ComboID <> ItemID and loc_code = '" & X_loc_Code.Replace("'", "''") & "'"

            ExecuteSQL_Current_Session(X_Str, X_Error)
        Next

        ' The final rows are read before either scratch table is dropped. The connection is closed
        ' only after both drops.
        X_ds = GetDataSet_FROM_CURRENT_SESSION("select Type,Qty,Amount,loc_code from " & X_Final_Temp_Table, X_Error, True)

        'Drop Temp Table
        X_Str = "drop table " & X_Temp_File_name_Combo_Item_Sale_Detail_01
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "drop table " & X_Final_Temp_Table
        ExecuteSQL_Current_Session(X_Str, X_Error)

        CloseTrans(X_Result_Str)

        Return X_ds

    End Function
End Class
