' Builds sales report and export datasets from the point-of-sale invoice header, line and payment
' tables by assembling SQL text, and reads SQL login values from a POS.ini file beside the
' executable. Every query method writes its date bounds between '#' delimiters and turns each '#'
' into a single quote when M_MS_Sql_Database is set, so one text serves both database dialects.
' The two export functions run a single statement through GetDataSet. The item-wise and customer
' reports first call BeginTrans and run their statements through the current-session helpers, and
' every return after a successful BeginTrans goes through CloseTrans. The corporate customer
' report stages rows in a generated work table, labels them with updates, and then selects from
' it.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports Newtonsoft
Imports Newtonsoft.Json

Imports PrisaTro.PrisaTro_General_Variables

Partial Public Class Reports
    ''' <summary>
    ''' Returns one row per sold item line per payment of settled invoices in the date window, with
    ''' the paid amount spread into tender columns. The four-table join pairs every item line of an
    ''' invoice with every payment row of that invoice, so an invoice paid in two tenders lists each
    ''' of its items twice, once under each payment.
    ''' </summary>
    Public Function Export_Sale_To_Tally( _
                                     ByVal X_From As String _
                                    , ByVal X_To As String _
                                    , ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long _
                                    , ByVal X_Loc_Code_String As String _
                                    , ByVal X_Called_From_LOCAL_POS As Boolean _
                                    , ByVal X_Filt_Cashier_Date_OR_Settled_Date As String _
                                    , ByRef X_Result_Str As String) As DataSet


        Dim X_SqlStr As String

        X_SqlStr = ""

        Dim X_Ds As New DataSet
        Dim X_Error_Mesg As String
        X_Error_Mesg = ""

        X_SqlStr = "select "
        X_SqlStr += " Entry_Date as [Payment DateTime]"
        X_SqlStr += ",x.UserName"
        X_SqlStr += ",x.ref_no_with_ps as [OrderRef]"
        X_SqlStr += ",Z.Payment_ID"
        X_SqlStr += ",'Sales Payment' as PaymentFor"
        ' Each tender column re-reads the amount of the current payment row, filtered by a code
        ' group: 1 is Cash, 7 Cheque, 2 to 5 Card, 6 creditcustomer, anything else voucher. For a
        ' row whose payment_code is 3, only the Card lookup can match that payment, so the other
        ' tender columns come back null.
        X_SqlStr += ",(select BC_AmountPaid from fi_payment_settled where Payment_Code = 1 and Invoice_ID=x.ref_no and payment_id=z.payment_id) as [Cash]"
        X_SqlStr += ",(select BC_AmountPaid from fi_payment_settled where Payment_Code = 7 and  Invoice_ID=x.ref_no and payment_id=z.payment_id) as [Cheque]"
        X_SqlStr += ",(select BC_AmountPaid from fi_payment_settled where Payment_Code  in (2,3,4,5) and  Invoice_ID=x.ref_no and payment_id=z.payment_id) as [Card]"
        X_SqlStr += ",(select BC_AmountPaid from fi_payment_settled where Payment_Code  in (6) and  Invoice_ID=x.ref_no and payment_id=z.payment_id) as [creditcustomer]"
        X_SqlStr += ",(select BC_AmountPaid from fi_payment_settled where Payment_Code not in (1,2,3,4,5,6,7) and  Invoice_ID=x.ref_no and payment_id=z.payment_id) as [voucher]"
        X_SqlStr += ",0 as [banktransfer]"
        X_SqlStr += ",y.item_cd as [Productcode]"
        X_SqlStr += ",y.item_desc"
        X_SqlStr += ",y.qty"
        X_SqlStr += ",y.Rate as [unitprice]"
        X_SqlStr += ",0 as [costprice]"
        ' Line value is quantity times unit rate, and VAT is the per-unit tax amount times
        ' quantity: qty 3 at rate 50 with TAX1_RAmt 2.5 gives totallineprice 150 and vat amt 7.5.
        X_SqlStr += ",(qty*y.rate) as [totallineprice]"
        X_SqlStr += ",TAX1_RAmt*qty as [vat amt]"
        X_SqlStr += ",Discount_Amount as [LineDiscountTotal]"
        X_SqlStr += ",x.StationID as [TillNo]"
        X_SqlStr += ",z.payment_code as [PaymentCode]"
        X_SqlStr += ",(select name from FI_Payment_Method_Master where code=z.payment_code) as [PaymentMode]"

        X_SqlStr += " from fi_giishead_settled x"
        X_SqlStr += "     ,fi_giisftr_settled y "
        X_SqlStr += "     ,fi_payment_settled z"
        X_SqlStr += "     ,fi_itmmast t"
        X_SqlStr += " where x.ref_no = y.ref_no"
        X_SqlStr += " and   x.ref_no = z.invoice_id"
        X_SqlStr += " and y.item_cd = t.item_cd"

        ' Only the exact text "Cashier Date" filters on the payment date; any other value,
        ' including an empty one, filters on the invoice settle time.
        If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
            X_SqlStr += " and z.Payment_Date >=#" & X_From & "#"
            X_SqlStr += " and z.Payment_Date <=#" & X_To & "#"
        Else
            X_SqlStr += " and x.Settle_DT >=#" & X_From & "#"
            X_SqlStr += " and x.Settle_DT <=#" & X_To & "#"

        End If

        ' Drops item lines with a zero rate and items whose master record has
        ' BAR_CODE_NON_BAR_CODE set to 'N'.
        X_SqlStr += " and (t.BAR_CODE_NON_BAR_CODE<> 'N' and y.rate <> 0)"
        ' The swap replaces every '#' in the statement, so a bound written as #From# becomes
        ' 'From'; it runs before ORDER BY is appended and after all filters are in place.
        If M_MS_Sql_Database Then
            X_SqlStr = X_SqlStr.Replace("#", "'")
        End If
        X_SqlStr += " order by Invoice_ID"
        X_Ds = GetDataSet(X_SqlStr, X_Error_Mesg, "", True)

        Export_Sale_To_Tally = X_Ds


    End Function
    ''' <summary>
    ''' Returns one row per payment of settled invoices in the date window, without item lines,
    ''' carrying the invoice totals and customer name. An invoice paid in two tenders yields two
    ''' rows that repeat the same bill amounts, so summing BillAmtWTTax over the rows counts that
    ''' invoice twice.
    ''' </summary>
    Public Function Export_Sale_To_Tally_Without_Item( _
                                    ByVal X_From As String _
                                   , ByVal X_To As String _
                                   , ByVal X_Record_ID_FI_Cashier_IN_OUT_Log As Long _
                                   , ByVal X_Loc_Code_String As String _
                                   , ByVal X_Called_From_LOCAL_POS As Boolean _
                                   , ByVal X_Filt_Cashier_Date_OR_Settled_Date As String _
                                   , ByRef X_Result_Str As String) As DataSet


        Dim X_SqlStr As String

        X_SqlStr = ""

        Dim X_Ds As New DataSet
        Dim X_Error_Mesg As String
        X_Error_Mesg = ""

        X_SqlStr = "select "
        X_SqlStr += " Entry_Date as [Payment DateTime]"
        X_SqlStr += ",x.UserName"
        X_SqlStr += ",x.ref_no_with_ps as [OrderRef]"
        X_SqlStr += ",Z.Payment_ID"
        X_SqlStr += ",'Sales Payment' as PaymentFor"
        X_SqlStr += ",(select BC_AmountPaid from fi_payment_settled where Payment_Code = 1 and Invoice_ID=x.ref_no and payment_id=z.payment_id) as [Cash]"
        X_SqlStr += ",(select BC_AmountPaid from fi_payment_settled where Payment_Code = 7 and  Invoice_ID=x.ref_no and payment_id=z.payment_id) as [Cheque]"
        X_SqlStr += ",(select BC_AmountPaid from fi_payment_settled where Payment_Code  in (2,3,4,5) and  Invoice_ID=x.ref_no and payment_id=z.payment_id) as [Card]"
        ' Payment code 6 is reported here under Complimentary and unmatched codes under Others,
        ' while creditcustomer, voucher and banktransfer are constant zero columns.
        X_SqlStr += ",(select BC_AmountPaid from fi_payment_settled where Payment_Code  in (6) and  Invoice_ID=x.ref_no and payment_id=z.payment_id) as [Complimentary]"
        X_SqlStr += ",(select BC_AmountPaid from fi_payment_settled where Payment_Code not in (1,2,3,4,5,6,7) and  Invoice_ID=x.ref_no and payment_id=z.payment_id) as [Others]"
        X_SqlStr += ",0  as [creditcustomer]"
        X_SqlStr += ",0 as [voucher]"
        X_SqlStr += ",0 as [banktransfer]"
        X_SqlStr += ",x.StationID as [TillNo]"
        X_SqlStr += ",z.payment_code as [PaymentCode]"
        X_SqlStr += ",(select name from FI_Payment_Method_Master where code=z.payment_code) as [PaymentMode]"

        X_SqlStr += " ,INV_Amount_WO_TAX as [BillAmtWOTax]"
        X_SqlStr += " ,TAX1_AMOUNT "
        X_SqlStr += " ,TAX2_AMOUNT"
        X_SqlStr += " ,INV_Amount_WT_TAX as [BillAmtWTTax]"


        ' The customer name is looked up by matching the invoice CustomerID to CallerIDNumber; an
        ' invoice with no matching caller gets a null CustName.
        X_SqlStr += " ,(select Fname from FI_Caller_Master where CallerIDNumber=x.CustomerID) as [CustName]"


        X_SqlStr += " ,z.Invoice_ID AS [InvoiceNo]"
        X_SqlStr += " ,IXBEVO_REF_NO_SI_NO as [BackOfficeReceiptNo]"


        X_SqlStr += " from fi_giishead_settled x"
        X_SqlStr += "     ,fi_payment_settled z"
        X_SqlStr += " where   x.ref_no = z.invoice_id"

        ' Same date rule as the item-level export: "Cashier Date" filters payments by
        ' Payment_Date, every other value filters invoices by Settle_DT.
        If X_Filt_Cashier_Date_OR_Settled_Date = "Cashier Date" Then
            X_SqlStr += " and z.Payment_Date >=#" & X_From & "#"
            X_SqlStr += " and z.Payment_Date <=#" & X_To & "#"
        Else
            X_SqlStr += " and x.Settle_DT >=#" & X_From & "#"
            X_SqlStr += " and x.Settle_DT <=#" & X_To & "#"

        End If

        If M_MS_Sql_Database Then
            X_SqlStr = X_SqlStr.Replace("#", "'")
        End If
        X_SqlStr += " order by Invoice_ID"
        X_Ds = GetDataSet(X_SqlStr, X_Error_Mesg, "", True)

        Export_Sale_To_Tally_Without_Item = X_Ds


    End Function
    ''' <summary>
    ''' Reads POS.ini from the application folder and sets M_SQL_User and M_SQL_Password from lines
    ''' starting with SQL USER and SQL PASSWORD. When the file is missing it only shows a message
    ''' and returns, leaving both values as they were.
    ''' </summary>
    Public Sub SystemCfg_FromPOSINI()
        Dim P_iniFileName As String
        Dim P_All_Str As String = ""
        Dim P_Arr() As String
        Dim I As Integer
        Dim X_Temp_Str As String
        X_Temp_Str = ""

        P_iniFileName = My.Application.Info.DirectoryPath + "\POS.ini"
        If File.Exists(P_iniFileName) = False Then
            MsgBox("Sorry could not find Entry file : " & P_iniFileName & " Application terminating  .........." _
                       , vbOKOnly + vbExclamation, M_MsgBox_Title)
        Else
            ' The file is read in chunks of 1025 bytes, since a VB array declared with bound 1024
            ' holds indexes 0 to 1024, and each chunk is decoded as UTF-8 and appended until Read
            ' returns 0.
            Dim P_fs As FileStream = File.Open(P_iniFileName, FileMode.Open, FileAccess.Read)
            Dim P_b(1024) As Byte
            Dim P_Temp As UTF8Encoding = New UTF8Encoding(True)

            Dim P_Read As Integer = P_fs.Read(P_b, 0, P_b.Length)
            While P_Read > 0
                P_All_Str += P_Temp.GetString(P_b, 0, P_Read)
                P_Read = P_fs.Read(P_b, 0, P_b.Length)
            End While
            P_fs.Close()
            ' Lines are split on CR LF only, so a file saved with bare LF line ends arrives as one
            ' long line and only its first key can match.
            P_Arr = Split(P_All_Str, vbCrLf, , CompareMethod.Binary)
            For I = 0 To P_Arr.Count - 1

                ' Each line is trimmed and upper-cased before matching, so keys match in any case
                ' and the stored user and password values are upper-case.
                X_Temp_Str = P_Arr(I).Trim.ToUpper
                If Len(Trim(X_Temp_Str)) > 0 Then
                    ' Lines starting with an apostrophe are comment lines and are skipped.
                    If Mid(X_Temp_Str, 1, 1) = "'" Then

                    Else
                        ' Worked example: "sql user = sa;" becomes "SQL USER = SA;", then " = SA;"
                        ' after removing the key, then "SA" after dropping every '=' and ';' and
                        ' trimming. An '=' or ';' inside the value is removed as well.
                        If Left(UCase(X_Temp_Str), Len("SQL USER")) = "SQL USER" Then
                            X_Temp_Str = Replace(UCase(X_Temp_Str), "SQL USER", "")
                            X_Temp_Str = Replace(X_Temp_Str, "=", "")
                            X_Temp_Str = Replace(X_Temp_Str, ";", "")
                            X_Temp_Str = Trim(X_Temp_Str)
                            ' A key with an empty value leaves the earlier setting unchanged.
                            If X_Temp_Str.Trim <> "" Then
                                M_SQL_User = X_Temp_Str.Trim

                            End If

                        End If

                        ' This check runs on the text already rewritten by the SQL USER branch; a
                        ' stripped SQL USER value no longer starts with the SQL PASSWORD key, so
                        ' one line sets at most one value.
                        If Left(UCase(X_Temp_Str), Len("SQL PASSWORD")) = "SQL PASSWORD" Then
                            X_Temp_Str = Replace(UCase(X_Temp_Str), "SQL PASSWORD", "")
                            X_Temp_Str = Replace(X_Temp_Str, "=", "")
                            X_Temp_Str = Replace(X_Temp_Str, ";", "")

                            X_Temp_Str = Trim(X_Temp_Str)
                            If X_Temp_Str.Trim <> "" Then

                                ' The cleaned value passes through PassWord_Against_Policy before
                                ' it is stored.
                                M_SQL_Password = PassWord_Against_Policy(X_Temp_Str.Trim)

                            End If

                        End If

                    End If

                End If

            Next


        End If


    End Sub

    ''' <summary>
    ''' Lists item sales in the date window from both the settled tables and the live invoice
    ''' tables, either line by line ("Detail") or as quantity totals per item (any other value). The
    ''' query runs inside the transaction opened by BeginTrans, and the result is returned after
    ''' CloseTrans; when BeginTrans fails the method returns Nothing with the reason in
    ''' X_Result_Str.
    ''' </summary>
    Public Function Sale_Item_Wise_for_compare_bom_consumption(ByVal X_From As String _
                                              , ByVal X_To As String _
                                              , ByVal X_Filt_Cashier_Date_OR_Settled_Date As String _
                                              , ByVal X_Summary_Detail As String _
                                              , ByRef X_Result_Str As String _
                                              , ByVal X_Loc_Code As String _
                                              ) As DataSet
        Dim X_Data_Ds As New DataSet
        Dim X_Table_Name As String = ""

        Dim X_Temp_Table_Name As String
        Dim X_Temp_Table_Name_1 As String

        Dim X_Data_Val_Line As String
        X_Temp_Table_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        X_Temp_Table_Name_1 = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        X_Data_Val_Line = "============="

        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If

        ' Only the exact text "Detail" selects the line listing; the date mode argument plays no
        ' part, and both branches filter on ref_date.
        If X_Summary_Detail = "Detail" Then
            ' X_Str and X_Error are not declared in this method, so their contents are shared with
            ' whatever else in the class uses them.
            X_Str = "  select "
            X_Str += " a.REF_NO "
            X_Str += " ,a.REF_DATE as [InvoiceDateTime] "
            X_Str += " ,FTR_REF_DATE as [ItemPunchDateTime]"
            X_Str += " ,b.item_desc as [Item Desc]"
            X_Str += " ,(select grp_sname from fi_grp_master x , fi_itmmast y where x.grp_cd= y.grp_cd and y.itemid = b.itemID) as [GroupName]"
            X_Str += " ,b.Qty "
            X_Str += " ,b.Rate_WOT as [RateWithoutTAX]"
            ' The tax columns depend on XX_TAX_Country: INDIA adds two rate columns, U.A.E. adds
            ' one VAT column, any other country adds none. Both halves of the UNION ALL test the
            ' same variable, which keeps their column counts equal; a change to one half must be
            ' made to the other.
            If XX_TAX_Country = "INDIA" Then
                X_Str += " ,TAX1_RAmt as [TAX1 Rate]"
                X_Str += " ,TAX2_RAmt as [TAX2 Rate]"
            End If
            If XX_TAX_Country = "U.A.E." Then
                X_Str += " ,TAX1_RAmt as [VAT]"
            End If
            X_Str += " ,Rate_WTT as [RateWithTAX]"
            X_Str += " ,(b.Qty*b.Rate_WTT) as [ItemValue]"
            X_Str += " ,b.Org_Rate as [DefaultRate]"
            X_Str += " ,b.Default_Entered_Date as [Item Entry DT]"
            X_Str += " ,b.KOTNO"
            X_Str += " ,b.KOT_Print_Seq_No as [KOTPrintTimes]"
            X_Str += " ,a.Gross_Amount "
            X_Str += " ,a.Discount_Amount "
            X_Str += " ,a.Net_Amount "
            X_Str += " ,a.StationName"
            X_Str += " ,a.userName as [InvoiceUser]"
            X_Str += " ,b.StationName as [ItemEntryStation]"
            X_Str += " ,b.userName as [ItemEntryUser]"
            X_Str += " ,D_C_P_REF_NO as [Reference]"
            X_Str += " ,Bill_Note"
            X_Str += " ,IMEI1 as [SR1],IMEI2 as [SR2]"
            X_Str += ",(select TYPE_OF_ITEM FROM FI_ITMMAST WHERE itemID = b.itemID) as [ItemCategory]"
            X_Str += ",b.Item_Return_Remark"
            X_Str += ",a.loc_code"
            X_Str += " from FI_giishead_SETTLED a"
            X_Str += ",FI_giisftr_SETTLED b "
            X_Str += " where a.ref_no = b.ref_no"
            X_Str += " and a.loc_code = b.loc_code "
            X_Str += " and ref_date >=#" & X_From & "#"
            X_Str += " and ref_date <=#" & X_To & "#"
            ' X_Loc_Code is pasted into IN (...) as given, so the caller must pass a ready
            ' comma-separated list of location values with any quotes they need; an empty or blank
            ' string skips the location filter.
            If X_Loc_Code.Trim <> "" Then
                X_Str += " and a.loc_code in (" & X_Loc_Code & ")"
            End If
            ' The second half repeats the same select over FI_giishead and FI_giisftr, so invoices
            ' that are still open appear alongside settled ones.
            X_Str += "  union all "


            X_Str += "  select "
            X_Str += "  a.REF_NO "
            X_Str += " ,a.REF_DATE as [InvoiceDateTime] "
            X_Str += " ,FTR_REF_DATE as [ItemPunchDateTime]"
            X_Str += " ,b.item_desc as [Item Desc]"
            X_Str += " ,(select grp_sname from fi_grp_master x , fi_itmmast y where x.grp_cd= y.grp_cd and y.itemid = b.itemID) as [GroupName]"
            X_Str += " ,b.Qty "
            X_Str += " ,b.Rate_WOT as [RateWithoutTAX]"
            If XX_TAX_Country = "INDIA" Then
                X_Str += " ,TAX1_RAmt as [TAX1 Rate]"
                X_Str += " ,TAX2_RAmt as [TAX2 Rate]"
            End If
            If XX_TAX_Country = "U.A.E." Then
                X_Str += " ,TAX1_RAmt as [VAT]"
            End If
            X_Str += " ,Rate_WTT as [RateWithTAX]"
            X_Str += " ,(b.Qty*b.Rate_WTT) as [ItemValue]"
            X_Str += " ,b.Org_Rate as [DefaultRate]"
            X_Str += " ,b.Default_Entered_Date as [Item Entry DT]"
            X_Str += " ,b.KOTNO"
            X_Str += " ,b.KOT_Print_Seq_No as [KOTPrintTimes]"
            X_Str += " ,a.Gross_Amount "
            X_Str += " ,a.Discount_Amount "
            X_Str += " ,a.Net_Amount "
            X_Str += " ,a.StationName"
            X_Str += " ,a.userName as [InvoiceUser]"
            X_Str += " ,b.StationName as [ItemEntryStation]"
            X_Str += " ,b.userName as [ItemEntryUser]"
            X_Str += " ,D_C_P_REF_NO as [Reference]"
            X_Str += " ,Bill_Note"
            X_Str += " ,IMEI1 as [SR1],IMEI2 as [SR2]"
            X_Str += ",(select TYPE_OF_ITEM FROM FI_ITMMAST WHERE itemID = b.itemID) as [ItemCategory]"
            X_Str += ",b.Item_Return_Remark"
            X_Str += ",a.loc_code"
            X_Str += " from FI_giishead a"
            X_Str += ",FI_giisftr b "
            X_Str += " where a.ref_no = b.ref_no"
            X_Str += " and a.loc_code = b.loc_code "
            X_Str += " and ref_date >=#" & X_From & "#"
            X_Str += " and ref_date <=#" & X_To & "#"
            If X_Loc_Code.Trim <> "" Then
                X_Str += " and a.loc_code in (" & X_Loc_Code & ")"
            End If
            ' The swap comes before ORDER BY is appended, and in this branch the ordering by
            ' a.ref_no applies to the combined rows of both halves.
            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If
            X_Str += " Order by a.ref_no"



        Else

            ' Summary rows are grouped per item code and description within each source table, and
            ' UNION ALL keeps both groups: an item with 4 settled and 2 open units shows as two
            ' rows, 4 and 2, not one row of 6.
            X_Str = "  select "
            X_Str += " b.item_cd"
            X_Str += ",b.item_desc as [Item Desc]"
            X_Str += " ,sum(b.Qty) as [TotalQty] "
            X_Str += " from FI_giishead_SETTLED a"
            X_Str += ",FI_giisftr_SETTLED b "
            X_Str += " where a.ref_no = b.ref_no"
            X_Str += " and a.loc_code = b.loc_code "
            X_Str += " and ref_date >=#" & X_From & "#"
            X_Str += " and ref_date <=#" & X_To & "#"
            If X_Loc_Code.Trim <> "" Then
                X_Str += " and a.loc_code in (" & X_Loc_Code & ")"
            End If
            ' Two items sharing a code but differing in description are grouped separately.
            X_Str += " group by b.item_cd,b.item_desc"
            X_Str += " Union all "



            X_Str += "  select "

            X_Str += " b.item_cd"
            X_Str += ",b.item_desc as [Item Desc]"
            X_Str += " ,sum(b.Qty) as [TotalQty] "
            X_Str += " from FI_giishead a"
            X_Str += ",FI_giisftr b "
            X_Str += " where a.ref_no = b.ref_no"
            X_Str += " and a.loc_code = b.loc_code "
            X_Str += " and ref_date >=#" & X_From & "#"
            X_Str += " and ref_date <=#" & X_To & "#"
            If X_Loc_Code.Trim <> "" Then
                X_Str += " and a.loc_code in (" & X_Loc_Code & ")"
            End If

            X_Str += " group by b.item_cd,b.item_desc"
            X_Str += " Order by b.item_desc"

            If M_MS_Sql_Database Then
                X_Str = X_Str.Replace("#", "'")
            End If

        End If

        ' The query runs on the session holding the open transaction; a failure leaves its text in
        ' X_Error and the returned dataset may be empty.
        X_Data_Ds = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)


        CloseTrans(X_Result_Str)
        Return X_Data_Ds
    End Function
    ''' <summary>
    ''' Lists settled invoices of the selected customers in the date window, either one row per
    ''' invoice or a net total per customer and location. Rows are first copied into a per-user work
    ''' table, labelled by order type, and then selected from that table in the chosen shape.
    ''' </summary>
    Public Function Bill_Sale_For_Corporate_And_Delivery_Customer( _
                                                ByVal X_From As String _
                                                , ByVal X_To As String _
                                                , ByVal X_CustomerID_String As String _
                                                , ByRef X_Result_Str As String _
                                                , ByVal X_Only_Summary As Boolean _
                                                , ByVal X_Filter_Date_Mode As String _
                                                , ByVal X_Loc_Code_String As String _
                                                  ) As DataSet
        Dim X_Data_Ds As New DataSet
        Dim X_Table_Name As String = ""

        Dim X_Temp_Table_Name As String
        Dim X_Temp_Table_Name_1 As String

        Dim X_Data_Val_Line As String
        X_Temp_Table_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        X_Temp_Table_Name_1 = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        X_Data_Val_Line = "============="

        ' The transaction must be open before the work table is created, because every later
        ' statement runs on the current session.
        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If

        ' An empty customer list returns Nothing, after CloseTrans has ended the transaction just
        ' opened.
        If X_CustomerID_String.Trim = "" Then
            CloseTrans(X_Result_Str)
            Return Nothing
        End If


        Dim X_Temp_Arr() As String
        X_Temp_Arr = X_CustomerID_String.Split(","c)
        ' The work table name comes from M_Proc_Generate_Temp_File_Name for the current user with
        ' the "Te" suffix; REF_NOC is a text copy of the invoice number and OrderType_Name is
        ' filled by later updates.
        X_Str = "create table " & X_Temp_Table_Name_1 & "( "
        X_Str += " REF_NOC VARCHAR(30)"
        X_Str += ",REF_NO int"
        X_Str += ",ref_date datetime"
        X_Str += ",CashierLoginDate datetime"
        X_Str += ",Settle_DateTime datetime"
        X_Str += ", Net_Amount float"
        X_Str += ",CustName varchar(100)"
        X_Str += ",MobileNo varchar(50)"
        X_Str += ",SRNO INT "
        X_Str += ",Ref_Mode varchar(50)"
        X_Str += ",OrderType int"
        X_Str += ",OrderType_Name varchar(40)"
        X_Str += ",loc_code varchar(50)"
        X_Str += ")"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' The insert maps columns by position: FName fills CustName, CallerID fills MobileNo, the
        ' constant 1 fills SRNO and D_C_P_REF_NO fills Ref_Mode, so the two lists must keep the
        ' same order.
        X_Str = "insert into " & X_Temp_Table_Name_1 & "("
        X_Str += " ref_no"
        X_Str += ",ref_date"
        X_Str += ",CashierLoginDate"
        X_Str += ",Settle_DateTime"
        X_Str += ",net_amount"

        X_Str += ",CustName"
        X_Str += ",MobileNo"
        X_Str += ",srno"
        X_Str += ",Ref_Mode"

        X_Str += ",OrderType"
        X_Str += ",Loc_code"
        X_Str += ")"

        X_Str += " Select  REF_NO"
        X_Str += ",REF_DATE"
        X_Str += ",Cashier_Settled_Date As [CashierLoginDate]"
        X_Str += ",Settle_DT As [Settle_DateTime]"
        X_Str += ",Net_Amount"
        X_Str += ",(Select FName from FI_Caller_Master  where  CallerIDNumber =a.CustomerID)"

        X_Str += ",(Select CallerID from FI_Caller_Master  where  CallerIDNumber =a.CustomerID) "

        X_Str += ",1,D_C_P_REF_NO"
        X_Str += ",OrderType "
        X_Str += ",loc_code"
        X_Str += " from fi_giishead_Settled a  "
        ' The date column follows X_Filter_Date_Mode: "CashierLoginDate" uses
        ' Cashier_Settled_Date, "Invoice Date" uses ref_Date, "Settle Date" uses Settle_DT.
        If X_Filter_Date_Mode = "CashierLoginDate" Then
            X_Str += " WHERE  Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str += " And Cashier_Settled_Date  <=#" & X_To & "#"
        ElseIf X_Filter_Date_Mode = "Invoice Date" Then
            X_Str += " WHERE  ref_Date  >=#" & X_From & "#"
            X_Str += " And ref_Date  <=#" & X_To & "#"
        ElseIf X_Filter_Date_Mode = "Settle Date" Then
            X_Str += " WHERE  Settle_DT  >=#" & X_From & "#"
            X_Str += " And Settle_DT  <=#" & X_To & "#"
        Else

        End If

        ' X_CustomerID_String is placed straight into IN (...), so it must be a comma-separated
        ' list of customer IDs; X_Loc_Code_String works the same way for locations and is skipped
        ' when blank.
        X_Str += " And CustomerID  in ( " & X_CustomerID_String & ")"
        If X_Loc_Code_String.Trim <> "" Then
            X_Str += " And loc_code in(" & X_Loc_Code_String & ")"
        End If
        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' Order types 1, 2 and 3 get the names DineIN, TakeAway and Delivery; any other type keeps
        ' a null BillMode.
        X_Str = "update " & X_Temp_Table_Name_1 & " set OrderType_Name ='DineIN' where OrderType=1"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table_Name_1 & " set OrderType_Name ='TakeAway' where OrderType=2"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table_Name_1 & " set OrderType_Name ='Delivery' where OrderType=3"
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' REF_NOC takes the numeric invoice number as text, and a row with ref_no 0 is relabelled
        ' 'Total' so it reads as a total line in the listing.
        X_Str = "update " & X_Temp_Table_Name_1 & " set REF_NOC= REF_NO "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table_Name_1 & " set REF_NOC= 'Total' where ref_no = 0"
        ExecuteSQL_Current_Session(X_Str, X_Error)


        X_Str = "  select "
        X_Str += " CustName as [Customer]"
        X_Str += ",MobileNo"

        ' The detail shape lists each invoice; the summary shape keeps only customer, mobile
        ' number and the summed net amount.
        If X_Only_Summary = False Then
            X_Str += " ,REF_NOC as [Invoice No]"
            X_Str += " ,REF_DATE as [Invoice DateTime]"
            X_Str += " ,Settle_DateTime as [Settle DateTime]"
            X_Str += " ,CashierLoginDate as [Cashier Login DateTime]"
            X_Str += " ,Ref_Mode"
            X_Str += " ,OrderType_Name As [BillMode]"
            X_Str += " ,Net_Amount as [Net Amount]"
            X_Str += " ,loc_code"
        Else
            X_Str += " ,sum(Net_Amount) as [Net Amount]"

        End If


        X_Str += " from " & X_Temp_Table_Name_1
        If X_Only_Summary Then
            ' The summary groups by location as well as customer, so a customer billed 100 and 250
            ' at one location gets one row of 350, but a customer billed at two locations gets two
            ' rows with no location column to tell them apart.
            X_Str += " group by loc_code,CustName,MobileNo order by CustName,MobileNo"
        Else
            ' Every inserted row has SrNo 1, so the detail list comes out with the highest invoice
            ' numbers first.
            X_Str += " order by SrNo ASC, REF_NO DESC"
        End If


        X_Data_Ds = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If

        CloseTrans(X_Result_Str)
        Return X_Data_Ds
    End Function
    ''' <summary>
    ''' Returns settled invoices in the date window with order type 3 or 4 and CustomerID 0, read
    ''' straight from the header table without a work table. The date column is chosen by the same
    ''' three X_Filter_Date_Mode values as the customer report.
    ''' </summary>
    Public Function Bill_Sale_For_Corporate_And_Delivery_Customer_with_No_Customer_Selection( _
                                                 ByVal X_From As String _
                                                , ByVal X_To As String _
                                                , ByRef X_Result_Str As String _
                                                , ByVal X_Filter_Date_Mode As String _
                                                  ) As DataSet
        Dim X_Data_Ds As New DataSet
        Dim X_Table_Name As String = ""

        Dim X_Temp_Table_Name As String
        Dim X_Temp_Table_Name_1 As String

        Dim X_Data_Val_Line As String
        X_Temp_Table_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "")
        X_Temp_Table_Name_1 = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Te")
        X_Data_Val_Line = "============="

        If BeginTrans(X_Result_Str) = False Then
            Return Nothing
        End If


        ' The two caller lookups and the constant 1 have no alias, so their column names in the
        ' result are chosen by the database.
        X_Str = " Select  REF_NO"
        X_Str += ",REF_DATE"
        X_Str += ",Cashier_Settled_Date As [CashierLoginDate]"
        X_Str += ",Settle_DT As [Settle_DateTime]"
        X_Str += ",Net_Amount"
        X_Str += ",(Select FName from FI_Caller_Master  where  CallerIDNumber =a.CustomerID)"

        X_Str += ",(Select CallerID from FI_Caller_Master  where  CallerIDNumber =a.CustomerID) "

        X_Str += ",1,D_C_P_REF_NO"
        X_Str += ",OrderType "
        X_Str += " from fi_giishead_Settled a  "
        If X_Filter_Date_Mode = "CashierLoginDate" Then
            X_Str += " WHERE  Cashier_Settled_Date  >=#" & X_From & "#"
            X_Str += " And Cashier_Settled_Date  <=#" & X_To & "#"
        ElseIf X_Filter_Date_Mode = "Invoice Date" Then
            X_Str += " WHERE  ref_Date  >=#" & X_From & "#"
            X_Str += " And ref_Date  <=#" & X_To & "#"
        ElseIf X_Filter_Date_Mode = "Settle Date" Then
            X_Str += " WHERE  Settle_DT  >=#" & X_From & "#"
            X_Str += " And Settle_DT  <=#" & X_To & "#"
        Else

        End If

        ' Only order types 3 and 4 with a CustomerID of 0 are kept, so the caller lookups search
        ' for CallerIDNumber 0.
        X_Str += " And OrderType in (3,4)"
        X_Str += " And CustomerID = 0"

        If M_MS_Sql_Database Then
            X_Str = X_Str.Replace("#", "'")
        End If


        ' The select runs on the session holding the open transaction, and CloseTrans follows
        ' before the dataset is returned.
        X_Data_Ds = GetDataSet_FROM_CURRENT_SESSION(X_Str, X_Error, True)

        CloseTrans(X_Result_Str)
        Return X_Data_Ds
    End Function


End Class
