' Builds report datasets by composing SQL text and running it through the shared query helpers:
' station sales, security and SMS logs, tax names, coupon sales, item recipes and a check of
' invoices against the back office. Date bounds are written between # marks, and every # is turned
' into a quote when M_MS_Sql_Database is set, so one query text serves both database dialects.
' Location filters are pasted unchanged inside IN (...), so callers pass an already quoted, comma
' separated list. The recipe and back office reports stage rows in generated temporary tables
' before the final select. The back office report runs all its steps inside one transaction
' session.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Printing
Imports Newtonsoft.Json
Partial Public Class Reports

#Region "STATION WISE SUMMARY "
    ''' <summary>
    ''' Returns settled bills for a date range, either one row per bill or totals per StationName
    ''' when X_Summary is True. X_Type_Filter_Date must be exactly "Cashier Date", "Settle Date" or
    ''' "Invoice Date" to pick the column the range applies to. On a query error it shows X_Error in
    ''' a message box and returns Nothing.
    ''' </summary>
    Public Function Station_Summary(ByVal X_From As String _
                            , ByVal X_To As String _
                            , ByRef X_Type_Filter_Date As String _
                            , ByRef X_Result_Str As String _
                            , ByVal X_Summary As Boolean _
                            , ByVal x_Loc_Code_String As String _
                            ) As DataSet


        Dim myDataSet_Class As New DataSet
        Dim myDataSet_Bill As New DataSet
        Dim X_LOC_LIST As String = ""
        ' Temporary table names are generated per user, so each user's scratch tables stay apart
        ' from other users' tables.
        Dim X_REC_TABLE_NAME As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_TABLE_NAME_DriPro As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "DriPro")
        Dim X_TABLE_NAME_DelX As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "DriPro")
        Dim X_LINE As String = "============="

        '******************** DRIVER PROMOTER **********************

        If InStr(X_To, "23:59") = 0 Then
            X_To = X_To.Trim & " 23:59"
        End If
        ' Each drop removes any table of this generated name left behind earlier; the result of
        ' the drop is not checked, so a missing table does not stop the report.
        X_Str = "drop table tempX"
        X_Str = X_Str.Replace("tempX", X_TABLE_NAME_DriPro)
        ExecuteSQL(X_Str, X_Error)

        X_Str = "drop table tempX "
        X_Str = X_Str.Replace("tempX", X_REC_TABLE_NAME)
        ExecuteSQL(X_Str, X_Error)


        ' Detail mode lists every bill, sorted by station and then by bill number.
        If X_Summary = False Then


            X_Str = " select StationName "
            X_Str = X_Str & ",Gross_Amount"
            X_Str = X_Str & ",Discount_Amount"
            X_Str = X_Str & ",Net_Amount"
            X_Str = X_Str & ",REF_NO"
            X_Str = X_Str & ",REF_DATE"
            ' The correlated subquery looks up the customer's first name by caller ID; a bill with
            ' no matching caller gets a null name rather than being dropped.
            X_Str = X_Str & ",(select Fname from FI_Caller_Master where CallerIDNumber = a.CustomerID ) as [Customer_Name] "
            X_Str = X_Str & ",userName"
            X_Str = X_Str & ",PAY_TYPE"
            X_Str = X_Str & ",Driver_Name "
            X_Str = X_Str & ",userName"
            X_Str = X_Str & ",PAX"
            X_Str = X_Str & ",D_C_P_REF_NO"
            X_Str = X_Str & ",D_C_P_MODE"
            X_Str = X_Str & ",LOC_CODE"
            X_Str = X_Str & ",Bill_Note"
            X_Str = X_Str & ",Settle_DT"
            X_Str = X_Str & ",Cashier_Settled_Date"
            X_Str = X_Str & " from fi_giishead_settled a"

            ' The three accepted strings map to Cashier_Settled_Date, Settle_DT and REF_DATE. Both
            ' bounds are inclusive.
            If X_Type_Filter_Date = "Cashier Date" Then
                X_Str = X_Str & " WHERE Cashier_Settled_Date >=#" & X_From & "#"
                X_Str = X_Str & " AND   Cashier_Settled_Date <=#" & X_To & "#"
            ElseIf X_Type_Filter_Date = "Settle Date" Then
                X_Str = X_Str & " WHERE Settle_DT >=#" & X_From & "#"
                X_Str = X_Str & " AND   Settle_DT <=#" & X_To & "#"
            ElseIf X_Type_Filter_Date = "Invoice Date" Then
                X_Str = X_Str & " WHERE REF_DATE >=#" & X_From & "#"
                X_Str = X_Str & " AND   REF_DATE <=#" & X_To & "#"
            End If

            ' The location list goes into the SQL as given. For example 'L1','L2' becomes "AND
            ' a.loc_code in ('L1','L2')", so the caller supplies the quotes.
            If x_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " AND a.loc_code in (" & x_Loc_Code_String & ")"
            End If
            X_Str = X_Str & " order by StationName,Ref_No"

            ' # is the date delimiter in the other SQL dialect. SQL Server needs quoted strings,
            ' so every # in the finished text is replaced.
            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If
            ' The message box is shown here rather than returning the error text, so callers only
            ' need to test for Nothing.
            myDataSet_Bill = GetDataSet(X_Str, X_Error, "", True)
            If X_Error.Trim <> "" Then
                Dim frmObj As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True)
                frmObj.ShowDialog()
                frmObj.Dispose()
                Return Nothing
            End If
        Else
            ' Summary mode sums gross, discount and net amounts per StationName, with the same
            ' date and location filters as detail mode.
            X_Str = " select StationName "
            X_Str = X_Str & ",sum(Gross_Amount) as [GrossAmount]"
            X_Str = X_Str & ",sum(Discount_Amount) as [DiscountAmount]"
            X_Str = X_Str & ",sum(Net_Amount) as [NetAmount]"
            X_Str = X_Str & " from fi_giishead_settled a"
            If X_Type_Filter_Date = "Cashier Date" Then
                X_Str = X_Str & " WHERE Cashier_Settled_Date >=#" & X_From & "#"
                X_Str = X_Str & " AND   Cashier_Settled_Date <=#" & X_To & "#"
            ElseIf X_Type_Filter_Date = "Settle Date" Then
                X_Str = X_Str & " WHERE Settle_DT >=#" & X_From & "#"
                X_Str = X_Str & " AND   Settle_DT <=#" & X_To & "#"
            ElseIf X_Type_Filter_Date = "Invoice Date" Then
                X_Str = X_Str & " WHERE REF_DATE >=#" & X_From & "#"
                X_Str = X_Str & " AND   REF_DATE <=#" & X_To & "#"
            End If
            If x_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " AND a.loc_code in (" & x_Loc_Code_String & ")"
            End If
            X_Str = X_Str & " group by StationName "
            X_Str = X_Str & " order by StationName"
            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If
            myDataSet_Bill = GetDataSet(X_Str, X_Error, "", True)
            If X_Error.Trim <> "" Then
                Dim frmObj As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True)
                frmObj.ShowDialog()
                frmObj.Dispose()
                Return Nothing
            End If
        End If
        Return myDataSet_Bill
    End Function
#End Region

#Region "Security Records"
    ''' <summary>
    ''' Lists security actions from FI_Security_OPEN between two dates, newest first, with the
    ''' right's name looked up from FI_Rights_Master. Returns Nothing when the query reports an
    ''' error, without showing a message.
    ''' </summary>
    Public Function Open_Security_Records(ByVal X_Loc_Code_String As String _
                                    , ByVal X_From As String _
                                    , ByVal X_To As String _
                                    , ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long _
                                    , ByVal X_Station_ID As Short _
                                    , ByRef X_Result_Str As String _
                                    ) As DataSet
        ' Same end-of-day extension as in Station_Summary: appends " 23:59" when it is absent.
        If InStr(X_To.Trim, "23:59") = 0 Then
            X_To = X_To.Trim & " 23:59"
        End If
        Dim myDataSet_Station_Sales_Item_Group As New DataSet

        X_Str = "select [user_name] as [OpenedBy]"
        X_Str = X_Str & ",(select Right_name from FI_Rights_Master"
        X_Str = X_Str & " where Right_Id = a.Right_ID) as [ActionName]"
        X_Str = X_Str & ",Action_DT as [PunchDateTime]"
        X_Str = X_Str & ",Requested_User_Name as [RequestedBy]"
        X_Str = X_Str & ",loc_code"
        X_Str = X_Str & " from FI_Security_OPEN a"
        ' Both bounds are inclusive and use the # delimiter, which is swapped for quotes on SQL
        ' Server below.
        X_Str = X_Str & " where Action_DT >= #" & X_From & "#"
        X_Str = X_Str & " and Action_DT <=  #" & X_To & "#"

        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in(" & X_Loc_Code_String.Trim & ")"
        End If

        X_Str = X_Str & " Order By Action_DT desc"

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        myDataSet_Station_Sales_Item_Group = GetDataSet(X_Str, X_Error, "", True)

        ' A non-empty X_Error discards the dataset, so callers see Nothing on any failure.
        If X_Error.Trim <> "" Then
            myDataSet_Station_Sales_Item_Group = Nothing
        End If
        Return myDataSet_Station_Sales_Item_Group
    End Function

    ''' <summary>
    ''' Lists sent SMS records for a date range and optional location list, newest first, including
    ''' the reply text stored from the sender. On an error it returns Nothing.
    ''' </summary>
    Public Function SMS_HISTORY(ByVal X_Loc_Code_String As String _
                                    , ByVal X_From As String _
                                    , ByVal X_To As String _
                                    , ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long _
                                    , ByVal X_Station_ID As Short _
                                    , ByRef X_Result_Str As String _
                                    ) As DataSet
        If InStr(X_To.Trim, "23:59") = 0 Then
            X_To = X_To.Trim & " 23:59"
        End If
        Dim myDataSet_Station_Sales_Item_Group As New DataSet

        ' The column aliases become the grid headings; "SMS TO" holds a space, so it is kept in
        ' brackets.
        X_Str = "select SMS_Sender_From as [SMS_ACTION]"
        X_Str = X_Str & ",SMS_TO as [SMS TO]"
        X_Str = X_Str & ",SMS_MESSAGE AS [MESSAGE]"
        X_Str = X_Str & ",Sent_DateTime AS [DeliveryDateTime]"
        X_Str = X_Str & ",SMS_Return_Msg as [Reply_Detail_from_SMS_Site]"
        X_Str = X_Str & ",loc_code"
        X_Str = X_Str & " from FI_SMS_SENT_HISTORY "
        X_Str = X_Str & " where Sent_DateTime >= #" & X_From & "#"
        X_Str = X_Str & " and Sent_DateTime <=  #" & X_To & "#"

        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If

        X_Str = X_Str & " Order By Sent_DateTime desc"

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        myDataSet_Station_Sales_Item_Group = GetDataSet(X_Str, X_Error, "", True)

        If X_Error.Trim <> "" Then
            myDataSet_Station_Sales_Item_Group = Nothing
        End If
        Return myDataSet_Station_Sales_Item_Group
    End Function

    ''' <summary>
    ''' Lists discount access records for a date range, newest first, with each user's first name
    ''' looked up by User_Id. Returns Nothing on a query error.
    ''' </summary>
    Public Function Open_Security_DISCOUNT_Records(ByVal X_Loc_Code_String As String _
                                , ByVal X_From As String _
                                , ByVal X_To As String _
                                , ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long _
                                , ByVal X_Station_ID As Short _
                                , ByRef X_Result_Str As String _
                                ) As DataSet
        If InStr(X_To.Trim, "23:59") = 0 Then
            X_To = X_To.Trim & " 23:59"
        End If
        Dim myDataSet_Station_Sales_Item_Group As New DataSet

        ' A user id with no row in fi_usermast gives a null UserName while keeping the record.
        X_Str = "select (select First_Name from fi_usermast"
        X_Str = X_Str & " where User_Id = a.User_Id) as [UserName]"
        X_Str = X_Str & ",Action_DT as [PunchDateTime]"
        X_Str = X_Str & ",loc_code"
        X_Str = X_Str & " from FI_Discount_Access_Records a"
        X_Str = X_Str & " where Action_DT >= #" & X_From & "#"
        X_Str = X_Str & " and Action_DT <=  #" & X_To & "#"

        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in(" & X_Loc_Code_String.Trim & ")"
        End If

        X_Str = X_Str & " Order By Action_DT desc"

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        myDataSet_Station_Sales_Item_Group = GetDataSet(X_Str, X_Error, "", True)

        If X_Error.Trim <> "" Then
            myDataSet_Station_Sales_Item_Group = Nothing
        End If
        Return myDataSet_Station_Sales_Item_Group
    End Function
#End Region


    ''' <summary>
    ''' Reads up to two tax names from FI_TAX_NAME, ordered by TAX_TEXT, into the two ByRef outputs.
    ''' X_FROM_CURRENT_SESSION chooses the current-session reader, for callers that already have a
    ''' session open.
    ''' </summary>
    Public Sub M_Proc_Get_TAX_Names(ByVal X_FROM_CURRENT_SESSION As Boolean _
                                    , ByRef X_TAX1_NAME As String _
                                    , ByRef X_TAX2_NAME As String _
                                    )
        Dim myDataSet As New DataSet

        X_Str = "select TAX_NAME,TAX_TEXT from FI_TAX_NAME ORDER BY TAX_TEXT "

        If X_FROM_CURRENT_SESSION Then
            myDataSet = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        Else
            myDataSet = GetDataSet(X_Str, X_Error, "", True)
        End If

        ' With no rows, both names are cleared.
        If myDataSet.Tables(0).Rows.Count = 0 Then
            X_TAX1_NAME = ""
            X_TAX2_NAME = ""
        End If

        ' One row fills only the first name and clears the second. Two rows fill both, in TAX_TEXT
        ' order. With three or more rows none of these branches runs, so both outputs keep
        ' whatever values the caller passed in.
        If myDataSet.Tables(0).Rows.Count = 1 Then
            X_TAX1_NAME = myDataSet.Tables(0).Rows(0).Item("TAX_NAME").ToString.Trim
            X_TAX2_NAME = ""
        End If
        If myDataSet.Tables(0).Rows.Count = 2 Then
            X_TAX1_NAME = myDataSet.Tables(0).Rows(0).Item("TAX_NAME").ToString.Trim
            X_TAX2_NAME = myDataSet.Tables(0).Rows(1).Item("TAX_NAME").ToString.Trim
        End If

    End Sub

#Region "COUPON "

    ''' <summary>
    ''' Returns monthly offer transactions for one location and date range, one row per transaction
    ''' or summed per package when X_Summary_True_False is True. Rows are matched to
    ''' FI_MONTHLY_OFFER_MASTER through Food_Ref_No. Query errors are not checked, so the caller
    ''' gets whatever GetDataSet returns.
    ''' </summary>
    Public Function Monthly_Coupon_Report(ByVal X_Loc_Code As String _
                                     , ByVal X_From As String _
                                     , ByVal X_To As String _
                                     , ByVal X_Summary_True_False As Boolean _
                                     , ByRef X_Result_Str As String _
                                     ) As DataSet

        ' These locals shadow the X_Str and X_Error used by the other methods of the class, so
        ' this report leaves their values untouched.
        Dim X_Str As String = ""
        Dim X_Error As String = ""
        Dim myDataSet_Rec As New DataSet


        If X_Summary_True_False = False Then

            X_Str = " select a.food_name as [Package]"
            X_Str = X_Str & " ,a.Entry_Date as [EntryDate]"
            X_Str = X_Str & " ,a.Bill_Amt_Without_Disc as [GrossBillAmt]"
            X_Str = X_Str & " ,a.Disc_Amt as [Discount]"
            X_Str = X_Str & " ,a.Amount as [NetBillAmt] "
            X_Str = X_Str & " ,a.Rec_Amount as [ReceivedAmount]"
            ' The customer name comes from the caller master. The cashier name comes from joining
            ' the user master to the cashier log row whose Record_ID equals the transaction's
            ' Cashier_Process_ID.
            X_Str = X_Str & ",(select Fname from FI_Caller_Master x where x.CallerIDNumber=a.CustomerID) [CustName]"
            X_Str = X_Str & ",(select First_Name from  FI_USERMAST x, FI_Cashier_IN_OUT_Log y "
            X_Str = X_Str & " where x.user_id = y.User_ID and y.Record_ID=a.Cashier_Process_ID) as [CashierName]"
            X_Str = X_Str & " from FI_MONTHLY_OFFER_TRANS a"
            X_Str = X_Str & " , FI_MONTHLY_OFFER_MASTER b"
            X_Str = X_Str & " where a.Food_Ref_No = b.Ref_no"

            ' Unlike the other reports, this one takes a single location code and adds the quotes
            ' itself.
            X_Str = X_Str & " and a.loc_code='" & X_Loc_Code.Trim & "'"
            X_Str = X_Str & " and a.Entry_Date >=#" & X_From & "#"
            X_Str = X_Str & " and a.Entry_Date <=#" & X_To & "#"

        Else

            ' In summary mode the package name is taken from the master table and is the only
            ' grouping key, so transactions for packages with the same name are summed together.
            X_Str = " select b.food_name as [Package]"
            X_Str = X_Str & " ,sum(a.Bill_Amt_Without_Disc) as [GrossBillAmt]"
            X_Str = X_Str & " ,sum(a.Disc_Amt) as [Discount]"
            X_Str = X_Str & " ,sum(a.Amount) as [NetBillAmt] "
            X_Str = X_Str & " ,Sum(a.Rec_Amount) as [ReceivedAmount]"
            X_Str = X_Str & " from FI_MONTHLY_OFFER_TRANS a"
            X_Str = X_Str & " , FI_MONTHLY_OFFER_MASTER b"

            X_Str = X_Str & " where a.Food_Ref_No = b.Ref_no"
            X_Str = X_Str & " and a.loc_code='" & X_Loc_Code.Trim & "'"
            X_Str = X_Str & " and a.Entry_Date >=#" & X_From & "#"
            X_Str = X_Str & " and a.Entry_Date <=#" & X_To & "#"

            X_Str = X_Str & " group by b.food_name"

        End If

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        myDataSet_Rec = GetDataSet(X_Str, X_Error, "", True)

        Return myDataSet_Rec

    End Function
#End Region


#Region "Recipe Of item"

    ''' <summary>
    ''' Expands a menu item into every level of its ingredient links and returns them as flat rows.
    ''' The rows are staged in a generated table that the recursive helper keeps adding to. Example:
    ''' menu M links to A and B, and A links to C. The table gets M→A and M→B here, then A→C from
    ''' the helper, and the calls for C and B add nothing.
    ''' </summary>
    Public Function Recipe_Of_An_Item_BOM(ByVal X_Menu_Code As String) As DataSet

        'Get the Menu name plus Item Master name 
        Dim myDataSet As New DataSet
        ' The table name is generated for user "sa" rather than M_User_Name.
        Dim X_Table_Name As String = M_Proc_Generate_Temp_File_Name("sa", True, "Recipe_of_Item")

        X_Str = "create table " & X_Table_Name & "("
        X_Str = X_Str & " MenuCode varchar(50)"

        ' Name columns use nvarchar on SQL Server so descriptions keep Unicode text; the other
        ' dialect gets varchar.
        If M_MS_Sql_Database = True Then
            X_Str = X_Str & ",MenuName nvarchar(150)"
        Else
            X_Str = X_Str & ",MenuName varchar(150)"
        End If

        X_Str = X_Str & ",RawCode varchar(50)"
        If M_MS_Sql_Database = True Then
            X_Str = X_Str & ",RawName nvarchar(150)"
        Else
            X_Str = X_Str & ",RawName varchar(150)"
        End If
        X_Str = X_Str & ",ConversionFactor float"
        X_Str = X_Str & ",BOMToDeduct varchar(5)"
        X_Str = X_Str & ")"
        ExecuteSQL(X_Str, X_Error)

        ' Inserts the first level of links straight from FI_ITMMAST_LINK_IXBEVO_ITMMAST. The menu
        ' name comes from fi_itmmast and the raw name from itmmast.
        X_Str = "insert into " & X_Table_Name
        X_Str = X_Str & " SELECT item_cd as [MenuCode]"
        X_Str = X_Str & ",(select item_desc from fi_itmmast where item_Cd  = a.item_cd) as [MenuName]"
        X_Str = X_Str & ",ixbevo_item_cd as [RawCode]"
        X_Str = X_Str & ",(select item_desc from itmmast where item_Cd  = a.ixbevo_item_cd) as [RawName]"
        X_Str = X_Str & ",conversion_factor as [ConversionFactor]"
        X_Str = X_Str & ",deduct_bom_y_n [BOMToDeduct]"
        X_Str = X_Str & " from FI_ITMMAST_LINK_IXBEVO_ITMMAST a"
        X_Str = X_Str & " where item_cd='" & X_Menu_Code.Trim & "'"

        ExecuteSQL(X_Str, X_Error)

        ' The same first-level rows are read again, this time to get the raw codes to expand
        ' further.
        X_Str = " SELECT item_cd as [MenuCode]"
        X_Str = X_Str & ",(select item_desc from fi_itmmast where item_Cd  = a.item_cd) as [MenuName]"
        X_Str = X_Str & ",ixbevo_item_cd as [RawCode]"
        X_Str = X_Str & ",(select item_desc from itmmast where item_Cd  = a.ixbevo_item_cd) as [RawName]"
        X_Str = X_Str & ",conversion_factor as [ConversionFactor]"
        X_Str = X_Str & ",deduct_bom_y_n [BOMToDeduct]"
        X_Str = X_Str & " from FI_ITMMAST_LINK_IXBEVO_ITMMAST a"
        X_Str = X_Str & " where item_cd='" & X_Menu_Code.Trim & "'"

        'GET RECIPE OF THE RETRIEVED INGREDIENTS
        myDataSet = GetDataSet(X_Str, X_Error, "", True)
        If myDataSet.Tables(0).Rows.Count > 0 Then
            For X_1 As Short = 0 To myDataSet.Tables(0).Rows.Count - 1

                ' Each raw code is treated as a parent in turn, so the helper appends that code's
                ' own links and recurses below them.
                Recipe_Of_An_Item_BOM_SUB(myDataSet.Tables(0).Rows(X_1).Item("RawCode").ToString.Trim, X_Table_Name)


            Next X_1
        End If

        ' The result is everything collected in the staging table: first-level rows first, then
        ' deeper rows in depth-first order.
        X_Str = "select * from " & X_Table_Name

        myDataSet = GetDataSet(X_Str, X_Error, "", True)

        Return myDataSet
    End Function
    ''' <summary>
    ''' Appends the direct links of one code to X_Table_Name, then recurses into each child code.
    ''' Recursion ends only at codes that have no link rows, so the link data must not loop back on
    ''' itself.
    ''' </summary>
    Private Sub Recipe_Of_An_Item_BOM_SUB(ByVal X_Menu_Code As String, ByVal X_Table_Name As String)

        Dim myDataSet As New DataSet

        X_Str = " SELECT item_cd as [MenuCode]"
        X_Str = X_Str & ",(select item_desc from fi_itmmast where item_Cd  = a.item_cd) as [MenuName]"
        X_Str = X_Str & ",ixbevo_item_cd as [RawCode]"
        X_Str = X_Str & ",(select item_desc from itmmast where item_Cd  = a.ixbevo_item_cd) as [RawName]"
        X_Str = X_Str & ",conversion_factor as [ConversionFactor]"
        X_Str = X_Str & ",deduct_bom_y_n [BOMToDeduct]"
        X_Str = X_Str & " from FI_ITMMAST_LINK_IXBEVO_ITMMAST a"
        X_Str = X_Str & " where item_cd='" & X_Menu_Code.Trim & "'"

        'GET RECIPE OF THE RETRIEVED INGREDIENTS
        myDataSet = GetDataSet(X_Str, X_Error, "", True)
        ' A code with no links is a leaf: nothing is inserted and the recursion stops here.
        If myDataSet.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        ' The insert uses the same select as the read above, so the rows added match the rows
        ' about to be walked.
        X_Str = "insert into " & X_Table_Name
        X_Str = X_Str & " SELECT item_cd as [MenuCode]"
        X_Str = X_Str & ",(select item_desc from fi_itmmast where item_Cd  = a.item_cd) as [MenuName]"
        X_Str = X_Str & ",ixbevo_item_cd as [RawCode]"
        X_Str = X_Str & ",(select item_desc from itmmast where item_Cd  = a.ixbevo_item_cd) as [RawName]"
        X_Str = X_Str & ",conversion_factor as [ConversionFactor]"
        X_Str = X_Str & ",deduct_bom_y_n [BOMToDeduct]"
        X_Str = X_Str & " from FI_ITMMAST_LINK_IXBEVO_ITMMAST a"
        X_Str = X_Str & " where item_cd='" & X_Menu_Code.Trim & "'"
        ExecuteSQL(X_Str, X_Error)

        ' Children are walked in the order the query returned them, each one fully expanded before
        ' the next.
        For X_1 As Integer = 0 To myDataSet.Tables(0).Rows.Count - 1

            'GET RECIPE OF THE RETRIEVED INGREDIENTS

            Recipe_Of_An_Item_BOM_SUB(myDataSet.Tables(0).Rows(X_1).Item("RawCode").ToString.Trim, X_Table_Name)


        Next


    End Sub

#End Region


    ''' <summary>
    ''' Compares POS invoices with back-office account postings for a date range. Settled and
    ''' unsettled bills are staged in a temporary table, null tax totals are set to zero, and the
    ''' rows are read back filtered by X_All_Invoice. Every step runs in one session opened by
    ''' BeginTrans and ended by CloseTrans. On any failure it returns Nothing and leaves a message
    ''' in X_Result_Str.
    ''' </summary>
    Public Function Bill_Statement_With_Compare_BackOffice(ByVal X_From As String _
                                     , ByVal X_To As String _
                                     , ByVal X_Filt_Cashier_Date_OR_Settled_Date As String _
                                     , ByRef X_Result_Str As String _
                                     , ByVal X_All_Invoice As String _
                                     , ByVal x_Loc_code_String As String _
                                     ) As DataSet


        Dim myDataSet_Bill As New DataSet
        Dim X_LOC_LIST As String = ""
        Dim X_REC_TABLE_NAME As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        Dim X_TABLE_NAME_TEMPBK As String = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "TeBk")

        Dim X_LINE As String = "============="


        Dim myDataSet_PARTY_CODE As DataSet = New DataSet
        Dim X_IXBEVO_Party_Code As String = ""

        ' The work only starts if a session can be opened; BeginTrans reports its own problem
        ' through X_Result_Str.
        If Not BeginTrans(X_Result_Str) Then
            Bill_Statement_With_Compare_BackOffice = Nothing
            Exit Function
        End If
        Try
            '==============> Get POS & Ixbevo party code
            X_Str = "select party_cd from FI_POS_LOC_TO_IXBEVO_LOC_LINK"
            ' Only the first row's party_cd is used. It becomes the account code whose debit rows
            ' give the back-office amount with tax.
            myDataSet_PARTY_CODE = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

            If myDataSet_PARTY_CODE Is Nothing Then
                CloseTrans(X_Result_Str)
                X_Result_Str = "Error while create Record ......!"
                Return Nothing
            End If
            If myDataSet_PARTY_CODE.Tables(0).Rows.Count = 0 Then
                CloseTrans(X_Result_Str)
                X_Result_Str = "Record not found......!"
                Return Nothing
            End If
            ' CloseTrans runs before the message is set, so the message written here is the one
            ' the caller sees.
            If IsDBNull(myDataSet_PARTY_CODE.Tables(0).Rows(0).Item(0)) Then
                CloseTrans(X_Result_Str)
                X_Result_Str = "Party Code not found......!"
                Return Nothing
            End If
            X_IXBEVO_Party_Code = myDataSet_PARTY_CODE.Tables(0).Rows(0).Item(0).ToString.Trim

            '================> first settled bills then un-settled bills
            X_Str = " select 'Settled' as [Status]"
            ' Each POS bill carries its back-office invoice number. The subqueries below look up
            ' that number's postings in account_transactions.
            X_Str = X_Str & ",a.ref_no as [POSInvoiceNo]"
            X_Str = X_Str & ",a.ref_date as [POSInvoiceDateTime]"
            X_Str = X_Str & ",net_amount as [POSInvoiceAmount]"
            X_Str = X_Str & ",Inv_Amount_WO_TAX as [AmountWithoutTAX]"
            X_Str = X_Str & ",tax1_amount as [TAX1Amount]"
            X_Str = X_Str & ",tax2_amount as [TAX2Amount]"
            X_Str = X_Str & ",inv_Amount_WT_Tax as [AmountWithTAX]"
            X_Str = X_Str & ",IXBEVO_REF_NO_SI_NO as [BackOfficeInvoiceNo]"
            ' The back-office date is the ref_date of one credit row on account '00043' for that
            ' invoice; top 1 takes a single row when several exist.
            X_Str = X_Str & ",(select top 1 ref_date from account_transactions  where ref_no=a.IXBEVO_REF_NO_SI_NO"
            X_Str = X_Str & " and debit_credit='C'"
            X_Str = X_Str & " and ACC_CODE='00043'"
            X_Str = X_Str & ") as [BackOfficeInvoiceDate]"
            ' The back-office amount with tax is the sum of debit rows posted to the party code
            ' read above. It is null when no such rows exist.
            X_Str = X_Str & ",(select sum(amount) from account_transactions  where ref_no=a.IXBEVO_REF_NO_SI_NO"
            X_Str = X_Str & " and debit_credit='D'"
            X_Str = X_Str & " and ACC_CODE='" & X_IXBEVO_Party_Code & "'"
            X_Str = X_Str & ") as [BackOfficeInvoiceAmountWithTAX]"

            ' The back-office tax is the sum of credit rows on account 'SY006'; nulls are set to
            ' zero after staging.
            X_Str = X_Str & ",(select sum(amount) from account_transactions  where ref_no=a.IXBEVO_REF_NO_SI_NO"
            X_Str = X_Str & " and debit_credit='C'"
            X_Str = X_Str & " and ACC_CODE='SY006'"
            X_Str = X_Str & ") as [BackOfficeTAXAmount]"

            X_Str = X_Str & ",D_C_P_REF_NO"
            X_Str = X_Str & ",loc_code"
            ' SELECT ... INTO on the first branch creates the temporary table, and the rows of
            ' both branches of the union land in it.
            X_Str = X_Str & " into " & X_TABLE_NAME_TEMPBK
            X_Str = X_Str & " from fi_giishead_settled a"
            X_Str = X_Str & " where ref_date >=#" & X_From & "#"
            X_Str = X_Str & " and   ref_date <=#" & X_To & "#"

            If x_Loc_code_String.Trim <> "" Then
                X_Str = X_Str & " and a.loc_code in (" & x_Loc_code_String & ")"
            End If

            ' The unsettled branch reads fi_giishead with the same columns and filters, tagged
            ' 'UnSettled', so the two kinds of bill can be told apart in one list.
            X_Str = X_Str & " union all"
            X_Str = X_Str & " select 'UnSettled' as [Status]"
            X_Str = X_Str & ",a.ref_no as [POSInvoiceNo]"
            X_Str = X_Str & ",a.ref_date as [POSInvoiceDateTime]"
            X_Str = X_Str & ",net_amount as [POSInvoiceAmount]"
            X_Str = X_Str & ",Inv_Amount_WO_TAX as [AmountWithoutTAX]"
            X_Str = X_Str & ",tax1_amount as [TAX1Amount]"
            X_Str = X_Str & ",tax2_amount as [TAX2Amount]"
            X_Str = X_Str & ",inv_Amount_WT_Tax as [AmountWithTAX]"
            X_Str = X_Str & ",IXBEVO_REF_NO_SI_NO as [BackOfficeInvoiceNo]"
            X_Str = X_Str & ",(select top 1 ref_date from account_transactions  where ref_no=a.IXBEVO_REF_NO_SI_NO"
            X_Str = X_Str & " and debit_credit='C'"
            X_Str = X_Str & " and ACC_CODE='00043'"
            X_Str = X_Str & ") as [BackOfficeInvoiceDate]"
            X_Str = X_Str & ",(select sum(amount) from account_transactions  where ref_no=a.IXBEVO_REF_NO_SI_NO"
            X_Str = X_Str & " and debit_credit='D'"
            X_Str = X_Str & " and ACC_CODE='" & X_IXBEVO_Party_Code & "'"
            X_Str = X_Str & ") as [BackOfficeInvoiceAmountWithTAX]"

            X_Str = X_Str & ",(select sum(amount) from account_transactions  where ref_no=a.IXBEVO_REF_NO_SI_NO"
            X_Str = X_Str & " and debit_credit='C'"
            X_Str = X_Str & " and ACC_CODE='SY006'"
            X_Str = X_Str & ") as [BackOfficeTAXAmount]"

            X_Str = X_Str & ",D_C_P_REF_NO"
            X_Str = X_Str & ",loc_code"
            X_Str = X_Str & " from fi_giishead a"
            X_Str = X_Str & " where ref_date >=#" & X_From & "#"
            X_Str = X_Str & " and   ref_date <=#" & X_To & "#"

            If x_Loc_code_String.Trim <> "" Then
                X_Str = X_Str & " and a.loc_code in (" & x_Loc_code_String & ")"
            End If
            X_Str = X_Str & " order by a.ref_no"

            ' Both date ranges are converted together, since the # swap runs over the whole union
            ' text.
            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If
            ' The statement runs in the current session, so the staged table is visible to the
            ' update and the select that follow.
            ExecuteSQL_Current_Session(X_Str, X_Error)
            If X_Error.Trim <> "" Then
                CloseTrans(X_Result_Str)
                X_Result_Str = X_Error
                Return Nothing
            End If

            ' Setting null tax to zero lets the later subtraction give a number. For example,
            ' amount with tax 115 and tax null gives 115 - 0 = 115 instead of null.
            X_Str = "update " & X_TABLE_NAME_TEMPBK & " set BackOfficeTAXAmount = 0 where BackOfficeTAXAmount is null"
            ExecuteSQL_Current_Session(X_Str, X_Error)

            X_Str = "select  Status"
            X_Str = X_Str & ",POSInvoiceNo"
            X_Str = X_Str & ",POSInvoiceDateTime"
            X_Str = X_Str & ",POSInvoiceAmount"
            X_Str = X_Str & ",AmountWithoutTAX"
            X_Str = X_Str & ",TAX1Amount"
            X_Str = X_Str & ",TAX2Amount"
            X_Str = X_Str & ",AmountWithTAX"
            X_Str = X_Str & ",BackOfficeInvoiceNo"
            X_Str = X_Str & ",BackOfficeInvoiceDate"
            X_Str = X_Str & ",BackOfficeInvoiceAmountWithTAX"
            X_Str = X_Str & ",BackOfficeTAXAmount"
            ' Back-office amount without tax is the debit total minus the credit tax total. It
            ' stays null when the debit total is null.
            X_Str = X_Str & ",(BackOfficeInvoiceAmountWithTAX-BackOfficeTAXAmount) as [BackOfficeInvoiceAmountWithouTAX] "
            X_Str = X_Str & ",D_C_P_REF_NO"
            X_Str = X_Str & ",loc_code"

            ' "All Invoice" returns every staged row; the other modes below narrow it down.
            If X_All_Invoice = "All Invoice" Then
                X_Str = X_Str & " from " & X_TABLE_NAME_TEMPBK
            ElseIf X_All_Invoice = "Different Invoice Amount" Then
                ' Adds the POS minus back-office gap, for example 120 - 115 = 5. Rows with a null
                ' back-office amount fail the <> test in SQL and are left out.
                X_Str = X_Str & ",(POSInvoiceAmount-BackOfficeInvoiceAmountWithTAX) as [DifferentAmount] "
                X_Str = X_Str & " from " & X_TABLE_NAME_TEMPBK
                X_Str = X_Str & " where POSInvoiceAmount <> BackOfficeInvoiceAmountWithTAX "
            ElseIf X_All_Invoice = "Different Date" Then
                X_Str = X_Str & " from " & X_TABLE_NAME_TEMPBK
                ' Style 103 formats both values as day/month/year text, so the time of day is
                ' ignored and only calendar days are compared. This filter is added only on SQL
                ' Server; the other dialect gets every row.
                If M_MS_Sql_Database Then
                    X_Str = X_Str & " where convert(varchar(16),POSInvoiceDateTime,103)  <> convert(varchar(16),BackOfficeInvoiceDate,103) "
                End If
            End If

            ' The read uses the same session so it can see the staged table before it is dropped.
            myDataSet_Bill = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        Catch ex As Exception
            ' Any exception ends the session and returns its message through X_Result_Str.
            CloseTrans(X_Result_Str)
            X_Result_Str = ex.Message.Trim
            Return Nothing
        End Try

        ' Both scratch tables are dropped in the same session before it closes; the drop results
        ' are not checked.
        X_Str = "drop table " & X_REC_TABLE_NAME
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "drop table " & X_TABLE_NAME_TEMPBK
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' The session is ended only after the data has been read, so the returned dataset is
        ' already filled.
        CloseTrans(X_Result_Str)
        Return myDataSet_Bill

    End Function

End Class
