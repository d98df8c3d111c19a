' Builds three kinds of report DataSet from the settled bill tables and the stock issue tables,
' each by writing SQL into uniquely named temp tables and reading the final one back. The first
' compares, per food department, the value sold with the average cost of goods issued under type
' 'DO', either per day or as raw lines. The other two split the amount paid in a period into a
' municipality fee and a service charge of ten percent each of a sale amount backed out of the
' paid gross. One of them gives a single set of totals, and the other works bill by bill and adds
' a total row. Date bounds are written as #...# literals for Access and switched to single quotes
' on SQL Server before execution.
Imports System.Drawing.Printing
Imports System
Imports ThinkSoftLib001.ThinkSoft001
Imports System.Net.Mail
Imports System.Windows.Forms
Imports Newtonsoft.Json

Partial Public Class Reports

    ''' <summary>
    ''' X_Report_Mode picks the output, matched exactly and case-sensitively. 'SUMMARY' gives one
    ''' row per day and food department for X_Loc_Code, 'DETAIL01' gives the DO issue lines with
    ''' their cost, and 'DETAIL02' gives the settled sale lines. Neither detail mode filters by
    ''' location.
    ''' </summary>
    Public Function ClosingValue_And_SaleValue_Details_as_Per_ISSUED_By_DO(X_Loc_Code As String,
                                                                            X_From_dd_MMM_yyyy As String,
                                                                            X_To_dd_MMM_yyyy As String,
                                                                            X_Report_Mode As String,
                                                                            ByRef X_Result_Str As String) As DataSet
        Dim X_Str As String = ""
        Dim X_Error As String = ""
        ' Three temp names are generated, each with its own suffix; the sale and consumption
        ' tables are built only in SUMMARY mode.
        Dim X_Temp_Sale_File As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(My.User.Name, True, "Sale")
        Dim X_Temp_Consumption_File As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(My.User.Name, True, "Consumption")
        Dim X_Temp_Final_File As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(My.User.Name, True, "Final")
        Dim rsTemp As New DataSet

        If X_Report_Mode = "SUMMARY" Then
            ' Appending ' 23:59' makes a bare end date cover the whole last day; a bound that
            ' already contains '23:59' is kept as is.
            If InStr(X_To_dd_MMM_yyyy, "23:59") = 0 Then
                X_To_dd_MMM_yyyy = X_To_dd_MMM_yyyy & " 23:59"
            End If
            X_Str = "create table " & X_Temp_Final_File & "("
            X_Str = X_Str & " ProcessDate varchar(15)"
            X_Str = X_Str & ",Location varchar(15)"
            X_Str = X_Str & ",Food_Dept_Code int"
            X_Str = X_Str & ",Food_Dept_Name varchar(50)"
            X_Str = X_Str & ",SaleValue decimal(18,3)"
            X_Str = X_Str & ",CostValue decimal(18,3)"
            X_Str = X_Str & ")"
            PrisaTro_General_Variables.ExecuteSQL(X_Str, X_Error)

            ' Sales are grouped by location, day and food department, with the day turned into 'dd
            ' MMM yyyy' text (style 106 on SQL Server). This lets it be matched to the text dates
            ' the day loop produces.
            X_Str = " select "
            X_Str = X_Str & " a.loc_code"
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str & ",convert(varchar(15),settle_dt,106) as [SaleDate]"
            Else
                X_Str = X_Str & ",format(settle_dt,'dd MMM yyyy') as [SaleDate]"
            End If
            X_Str = X_Str & ",food_dept_code "
            X_Str = X_Str & ",sum(a.qty) as [TQty]"
            X_Str = X_Str & ",sum(a.qty*a.rate) as [Tvalue]"
            X_Str = X_Str & " into " & X_Temp_Sale_File
            X_Str = X_Str & " from fi_giisftr_settled a , fi_giishead_settled b , fi_itmmast c"
            X_Str = X_Str & " where a.ref_no = b.ref_no "
            X_Str = X_Str & " and   a.loc_code = b.loc_code"
            X_Str = X_Str & " and a.itemID = c.itemID"
            X_Str = X_Str & " and settle_dt >= #" & X_From_dd_MMM_yyyy & "#"
            X_Str = X_Str & " and settle_dt <= #" & X_To_dd_MMM_yyyy & "#"
            X_Str = X_Str & " group by"
            X_Str = X_Str & " a.loc_code"
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str & " ,convert(varchar(15),settle_dt,106)"
            Else
                X_Str = X_Str & " ,format(settle_dt,'dd MMM yyyy')"
            End If
            X_Str = X_Str & " ,food_dept_code"
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If
            PrisaTro_General_Variables.ExecuteSQL(X_Str, X_Error)

            ' Consumption is quantity times AVG_COST over issue lines of type 'DO', grouped by day
            ' and department. It has no location column, so the cost side is the same whichever
            ' location is reported.
            X_Str = " select "
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str & " convert(varchar(15),ref_date,106) as [SaleDate]"
            Else
                X_Str = X_Str & " format(ref_date,'dd MMM yyyy') as [SaleDate]"
            End If
            X_Str = X_Str & ",food_dept_code "
            X_Str = X_Str & ",sum(a.qty) as [TQty]"
            X_Str = X_Str & ",sum(a.qty*a.AVG_COST) as [TCostvalue]"
            X_Str = X_Str & " into " & X_Temp_Consumption_File
            X_Str = X_Str & " from giisftr a , giishead b "
            X_Str = X_Str & " where a.ref_no = b.ref_no "
            X_Str = X_Str & " and  a.ttype_cd = b.ttype_cd"
            X_Str = X_Str & " and ref_date >= #" & X_From_dd_MMM_yyyy & "#"
            X_Str = X_Str & " and ref_date <= #" & X_To_dd_MMM_yyyy & "#"
            X_Str = X_Str & " and a.type='DO'"
            X_Str = X_Str & " group by "
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str & " convert(varchar(15),ref_date,106)"
            Else
                X_Str = X_Str & " format(ref_date,'dd MMM yyyy')"
            End If
            X_Str = X_Str & ",food_dept_code"
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If
            PrisaTro_General_Variables.ExecuteSQL(X_Str, X_Error)

            ' The loop makes one pass per calendar day. From day 1 to day 3 with ' 23:59' appended
            ' it runs three times, since day 3 at midnight is still before the bound. Each pass
            ' adds a row for every distinct food department code in fi_itmmast, sold or not, with
            ' sale and cost looked up by the text date.
            Dim X_Date As Date
            X_Date = CDate(X_From_dd_MMM_yyyy)
            Do While X_Date <= CDate(X_To_dd_MMM_yyyy)
                X_Str = "insert into " & X_Temp_Final_File & "("
                X_Str = X_Str & " ProcessDate "
                X_Str = X_Str & ",Location"
                X_Str = X_Str & ",Food_Dept_Code"
                X_Str = X_Str & ",Food_Dept_Name"
                X_Str = X_Str & ",SaleValue"
                X_Str = X_Str & ",CostValue"
                X_Str = X_Str & ") "

                X_Str = X_Str & " Select distinct '" & Format(X_Date, "dd MMM yyyy") & "' as [ProcessDate]"
                X_Str = X_Str & ",'" & Replace(X_Loc_Code, "'", "''") & "' as [Location]"
                X_Str = X_Str & ",Food_Dept_Code"
                X_Str = X_Str & ",(select food_dept_name from fi_food_dept where food_dept_code = a.food_dept_code) as [Food_Dept_Name]"
                X_Str = X_Str & ",(select tvalue from " & X_Temp_Sale_File & " where loc_code='" & Replace(X_Loc_Code, "'", "''") & "' AND SaleDate='" & Format(X_Date, "dd MMM yyyy") & "'"
                X_Str = X_Str & " and food_dept_code = a.food_dept_code)" & vbTab & "as [SaleValue]"
                X_Str = X_Str & ",(select tCostvalue from " & X_Temp_Consumption_File & " "
                X_Str = X_Str & " where SaleDate='" & Format(X_Date, "dd MMM yyyy") & "'"
                X_Str = X_Str & " and food_dept_code = a.food_dept_code" & vbTab
                X_Str = X_Str & " ) as [CostValue]"
                X_Str = X_Str & " from fi_itmmast a"
                If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                    X_Str = X_Str.Replace("#", "'")
                End If
                PrisaTro_General_Variables.ExecuteSQL(X_Str, X_Error)

                X_Date = X_Date.AddDays(1)
            Loop
            ' Departments with nothing sold or issued that day get null from the lookups; these
            ' become 0 so the values can be added up.
            X_Str = "update " & X_Temp_Final_File & " set SaleValue = 0 where SaleValue is null"
            PrisaTro_General_Variables.ExecuteSQL(X_Str, X_Error)
            X_Str = "update " & X_Temp_Final_File & " set CostValue = 0 where CostValue is null"
            PrisaTro_General_Variables.ExecuteSQL(X_Str, X_Error)
        End If

        ' Both detail modes write line-level rows straight into the final table with SELECT INTO,
        ' so no table is created beforehand.
        If X_Report_Mode = "DETAIL01" Then
            X_Str = " select "
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str & " convert(varchar(15),ref_date,106) as [SaleDate]"
            Else
                X_Str = X_Str & " format(ref_date,'dd MMM yyyy') as [SaleDate]"
            End If
            X_Str = X_Str & ",food_dept_code "
            X_Str = X_Str & ",a.qty "
            X_Str = X_Str & ",a.AVG_COST AS [AverageCost]"
            X_Str = X_Str & ",(a.qty*a.AVG_COST) as [Costvalue]"
            X_Str = X_Str & " into " & X_Temp_Final_File
            X_Str = X_Str & " from giisftr a , giishead b "
            X_Str = X_Str & " where a.ref_no = b.ref_no "
            X_Str = X_Str & " and  a.ttype_cd = b.ttype_cd"
            X_Str = X_Str & " and ref_date >= #" & X_From_dd_MMM_yyyy & "#"
            X_Str = X_Str & " and ref_date <= #" & X_To_dd_MMM_yyyy & "#"
            X_Str = X_Str & " and a.type='DO'"
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If
            PrisaTro_General_Variables.ExecuteSQL(X_Str, X_Error)
        End If

        If X_Report_Mode = "DETAIL02" Then
            X_Str = " select "
            X_Str = X_Str & " a.loc_code"
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str & ",convert(varchar(15),settle_dt,106) as [SaleDate]"
            Else
                X_Str = X_Str & ",format(settle_dt,'dd MMM yyyy') as [SaleDate]"
            End If
            X_Str = X_Str & ",(select food_dept_name from fi_food_dept where food_dept_code = c.food_dept_code) as [Food_Dept_Name]"
            X_Str = X_Str & ",a.qty"
            X_Str = X_Str & ",a.qty*a.rate as [Tvalue]"
            X_Str = X_Str & " into " & X_Temp_Final_File
            X_Str = X_Str & " from fi_giisftr_settled a , fi_giishead_settled b , fi_itmmast c"
            X_Str = X_Str & " where a.ref_no = b.ref_no "
            X_Str = X_Str & " and   a.loc_code = b.loc_code"
            X_Str = X_Str & " and a.itemID = c.itemID"
            X_Str = X_Str & " and settle_dt >= #" & X_From_dd_MMM_yyyy & "#"
            X_Str = X_Str & " and settle_dt <= #" & X_To_dd_MMM_yyyy & "#"
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_Str = X_Str.Replace("#", "'")
            End If
            PrisaTro_General_Variables.ExecuteSQL(X_Str, X_Error)
        End If

        X_Str = "select * from " & X_Temp_Final_File
        rsTemp = GetDataSet(X_Str, X_Error, "", True)
        Return rsTemp

    End Function

    ''' <summary>
    ''' Totals the amounts paid in the period and treats them as a gross of the sale amount times
    ''' 1.2, with the municipality fee and the service charge each 10% of the sale amount. 'Cashier
    ''' Date' filters on Payment_Date and any other value on Entry_Date. A non-blank
    ''' X_Loc_Code_String is pasted into IN (...) as given. The work runs in a session transaction
    ''' closed by CloseTrans.
    ''' </summary>
    Public Function Sale_Summary_FOR_DUBAI_MUNIPALICITY(ByVal X_From As String,
                                                        ByVal X_To As String,
                                                        ByVal X_Loc_Code_String As String,
                                                        X_Called_From_LOCAL_POS As Boolean,
                                                        X_Filt_Cashier_Date_OR_Settled_Date As String,
                                                        ByRef X_Result_Str As String) As DataSet
        Dim rsTemp As New DataSet
        Dim rsTemp2 As New DataSet
        Dim X_Sale_file As String = ""
        Dim X_T_File As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "")
        Dim X_T_tem_Municiplity As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "TeMun")
        Dim X_Loc_Str As String = "============="
        Dim X_Amount As Double = 0
        Dim X_SaleAmount As Double = 0
        Dim X_NetAmount As Double = 0
        Dim X_Municipality As Double = 0
        Dim X_ServiceCharges As Double = 0

        If BeginTrans(X_Result_Str) = False Then Return Nothing

        ' The temp table is a list of labelled amounts. In insertion order its rows are the sale
        ' line, the two charges and the gross.
        X_Str = "Create table tempX(type varchar(50),Amount float) "
        X_Str = X_Str.Replace("tempX", X_T_File)
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "insert into " & X_T_File & "(Type,Amount) select"
        X_Str = X_Str & " 'Sale Amount'"
        X_Str = X_Str & ",sum(BC_AmountPaid) "
        X_Str = X_Str & " from FI_Payment_SETTLED a  "

        If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
            X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            X_Str = X_Str & " WHERE  Entry_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Entry_Date  <=#" & X_To & "#"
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

        X_Str = "select Amount from " & X_T_File
        rsTemp2 = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        ' With no payments the sum is null and the read-back text is blank. The table then keeps a
        ' single 'Sale Amount' row with no amount.
        If rsTemp2.Tables(0).Rows.Count > 0 Then
            If rsTemp2.Tables(0).Rows(0).Item(0).ToString.Trim <> "" Then
                X_Amount = rsTemp2.Tables(0).Rows(0).Item(0).ToString.Trim
                ' For a gross of 100, the sale amount is 83.33, the municipality fee is 8.333
                ' rounded to 8.33, and the service charge is also 8.33. The net is 100 minus
                ' 16.66, which is 83.34, so the final sale row can differ from the backed-out sale
                ' amount by a cent.
                X_SaleAmount = Math.Round(X_Amount / 1.2, 2)
                X_Municipality = Math.Round(X_SaleAmount * 10 / 100, 3)
                X_Municipality = Math.Round(X_Municipality, 2)

                X_ServiceCharges = X_SaleAmount * 10 / 100
                X_ServiceCharges = Math.Round(X_ServiceCharges, 2)

                ' The 'Sale Amount' row is first set to the backed-out amount and finally
                ' overwritten with the gross minus both charges.
                X_Str = "update " & X_T_File & " set Amount =" & X_SaleAmount & " where Type='Sale Amount'"
                ExecuteSQL_Current_Session(X_Str, X_Error)


                X_Str = "insert into " & X_T_File & "(Type,Amount) values("
                X_Str = X_Str & "'Municipality Fees ( @ 10%)'," & X_Municipality & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "insert into " & X_T_File & "(Type,Amount) values("
                X_Str = X_Str & "'Service Charges ( @10%)'," & X_ServiceCharges & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "insert into " & X_T_File & "(Type,Amount) values("
                X_Str = X_Str & "'Gross Sale'," & X_Amount & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_NetAmount = X_Amount - (X_ServiceCharges + X_Municipality)
                X_Str = "update " & X_T_File & " set Amount =" & X_NetAmount & " where Type='Sale Amount'"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If
        End If

        X_Str = "select * from " & X_T_File
        rsTemp = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        X_Str = "drop table " & X_T_tem_Municiplity
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "drop table " & X_T_File
        ExecuteSQL_Current_Session(X_Str, X_Error)

        CloseTrans(X_Result_Str)
        Return rsTemp
    End Function

    ''' <summary>
    ''' Makes the same split per bill. Payments are summed per Invoice_ID, the invoice date comes
    ''' from the settled bill header with that ref_no, and a Total row is appended. Amount columns
    ''' are decimal on SQL Server and float or double on Access.
    ''' </summary>
    Public Function Sale_Summary_FOR_DUBAI_MUNIPALICITY2(ByVal X_From As String,
                                                          ByVal X_To As String,
                                                          ByVal X_Loc_Code_String As String,
                                                          X_Called_From_LOCAL_POS As Boolean,
                                                          X_Filt_Cashier_Date_OR_Settled_Date As String,
                                                          ByRef X_Result_Str As String) As DataSet
        Dim rsTemp As New DataSet
        Dim rsTemp2 As New DataSet
        Dim X_Sale_file As String = ""
        Dim X_T_File As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "")
        Dim X_T_tem_Municiplity As String = PrisaTro_General_Variables.M_Proc_Generate_Temp_File_Name(PrisaTro_General_Variables.M_User_Name, True, "TeMun")
        Dim X_Loc_Str As String = "============="
        Dim X_Amount As Double = 0
        Dim X_SaleAmount As Double = 0
        Dim X_NetAmount As Double = 0
        Dim X_Municipality As Double = 0
        Dim X_ServiceCharges As Double = 0

        If BeginTrans(X_Result_Str) = False Then Return Nothing

        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = "Create table tempX(Ref_No varchar(50),Ref_Date datetime,Bill_Net_Amount decimal(18,2),Municipality_Tax decimal(18,2),Service_Tax decimal(18,2),Bill_Gross_Amount decimal(18,4),Temp_Calc decimal(18,4)) "
        Else
            X_Str = "Create table tempX(Ref_No varchar(50),Ref_Date datetime,Bill_Net_Amount float,Municipality_Tax double,Service_Tax float,Bill_Gross_Amount double,Temp_Calc double ) "
        End If
        X_Str = X_Str.Replace("tempX", X_T_File)
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "insert into " & X_T_File & "(Ref_No,Ref_Date,Bill_Gross_Amount) select"
        X_Str = X_Str & " Invoice_ID"
        X_Str = X_Str & ",(select ref_date from FI_giishead_SETTLED where ref_no = a.Invoice_ID)"
        X_Str = X_Str & ",sum(BC_AmountPaid) "
        X_Str = X_Str & " from FI_Payment_SETTLED a  "

        If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
            X_Str = X_Str & " WHERE  Payment_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Payment_Date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        Else
            X_Str = X_Str & " WHERE  Entry_Date  >=#" & X_From & "#"
            X_Str = X_Str & " and Entry_Date  <=#" & X_To & "#"
            If X_Loc_Code_String.Trim <> "" Then
                X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
            End If
        End If

        If X_Loc_Code_String.Trim <> "" Then
            X_Str = X_Str & " and loc_code in (" & X_Loc_Code_String & ")"
        End If
        X_Str = X_Str & " group by Invoice_ID"

        If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If

        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "select * from " & X_T_File
        rsTemp2 = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)
        If rsTemp2.Tables(0).Rows.Count > 0 Then
            If rsTemp2.Tables(0).Rows(0).Item(0).ToString.Trim <> "" Then
                ' Each charge is half the difference between the gross and gross/1.2, which is
                ' gross/12. A bill of 120 gives Temp_Calc 100, a municipality charge of 10 and a
                ' service charge of 10.
                X_Str = "update " & X_T_File & " set Temp_Calc = Bill_Gross_Amount/1.2"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "update " & X_T_File & " set Municipality_Tax  = (bill_gross_amount-temp_calc)/2"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "update " & X_T_File & " set Service_Tax   = (bill_gross_amount-temp_calc)/2"
                ExecuteSQL_Current_Session(X_Str, X_Error)

                X_Str = "select * from " & X_T_File & " order by REF_NO"
                rsTemp2 = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

                ' Net per bill is the gross minus both charges, rounded to 3 decimals and written
                ' row by row with the ref number as the key; in the example above it is 100.
                For Z As Integer = 0 To rsTemp2.Tables(0).Rows.Count - 1
                    X_Str = "update " & X_T_File & " set Bill_Net_Amount =  " & Math.Round(CDbl(rsTemp2.Tables(0).Rows(Z).Item("Bill_Gross_Amount").ToString.Trim) - (Val(rsTemp2.Tables(0).Rows(Z).Item("Municipality_Tax").ToString.Trim) + Val(rsTemp2.Tables(0).Rows(Z).Item("Service_Tax").ToString.Trim)), 3) & " WHERE REF_NO = " & rsTemp2.Tables(0).Rows(Z).Item("REF_NO").ToString.Trim
                    ExecuteSQL_Current_Session(X_Str, X_Error)
                Next
            End If
        End If

        ' SRno copies the invoice number, so the Total row can carry the text 'Total' there while
        ' its Ref_no is 0.
        X_Str = "alter table " & X_T_File & " add SRno varchar(50)"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_T_File & " set srno = ref_no"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "select sum(Bill_Net_Amount) as [BillNetAmount]"
        X_Str = X_Str & ",sum(Municipality_Tax) as [MunicipalityTax]"
        X_Str = X_Str & ",sum(Service_Tax) as [ServiceTax]"
        X_Str = X_Str & ",sum(Bill_Gross_Amount) as [BillGrossAmount]"
        X_Str = X_Str & " from " & X_T_File
        rsTemp2 = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        ' The Total row is added only when at least one bill has a net amount; its figures are the
        ' column sums rounded to 3 decimals.
        If rsTemp2 IsNot Nothing Then
            If IsDBNull(rsTemp2.Tables(0).Rows(0).Item("BillNetAmount")) = False Then
                X_Str = "insert into " & X_T_File
                X_Str = X_Str & "(SRno,Ref_no"
                X_Str = X_Str & ",Bill_Net_Amount"
                X_Str = X_Str & ",Municipality_Tax"
                X_Str = X_Str & ",Service_Tax"
                X_Str = X_Str & ",Bill_Gross_Amount"
                X_Str = X_Str & ") values("
                X_Str = X_Str & "'Total'"
                X_Str = X_Str & ",0"
                X_Str = X_Str & "," & Math.Round(Val(rsTemp2.Tables(0).Rows(0).Item("BillNetAmount")), 3)
                X_Str = X_Str & "," & Math.Round(Val(rsTemp2.Tables(0).Rows(0).Item("MunicipalityTax")), 3)
                X_Str = X_Str & "," & Math.Round(Val(rsTemp2.Tables(0).Rows(0).Item("ServiceTax")), 3)
                X_Str = X_Str & "," & Math.Round(Val(rsTemp2.Tables(0).Rows(0).Item("BillGrossAmount")), 3)
                X_Str = X_Str & ")"
                ExecuteSQL_Current_Session(X_Str, X_Error)
            End If
        End If

        ' Output columns are renamed for display, and the rows, including the Total row, are
        ' ordered by ref_no.
        X_Str = "select SRno as [InvoiceNo]"
        X_Str = X_Str & ",ref_date as [InvoiceDateTime]"
        X_Str = X_Str & ",Bill_Net_Amount as [NetAmount]"
        X_Str = X_Str & ",Municipality_Tax as [MunicipalityTax10%]"
        X_Str = X_Str & ",Service_Tax as [ServiceCharges10%]"
        X_Str = X_Str & ",Bill_Gross_Amount as [GrossAmount]"
        X_Str = X_Str & " from " & X_T_File
        X_Str = X_Str & " order by ref_no"
        rsTemp = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        X_Str = "drop table " & X_T_tem_Municiplity
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "drop table " & X_T_File
        ExecuteSQL_Current_Session(X_Str, X_Error)

        CloseTrans(X_Result_Str)
        Return rsTemp
    End Function

End Class
