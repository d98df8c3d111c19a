' Works out per-item tax, looks up locations and reference numbers, records this machine's
' identity, and builds the SQL for document look-up lists, mostly by composing queries run through
' GetDataSet. M_Proc_Get_TAX_Amount_For_Item_Cd first calls M_Proc_Get_TAX_Detail_For_Item_Cd to
' load the item's eight tax percentages and price-inclusive flag, then prorates any overall bill
' discount onto the rate and splits it into base and tax. Get_Computer_Details fills module-level
' globals (computer name, user, IP, MAC) and calls GetMacAddress_ALL to fill MM_MacAddress. Text
' values placed inside quoted SQL literals have single quotes doubled first. Every result comes
' back through ByRef parameters, return values, globals or a grid cell.
Imports WebServiceTuujuObj.Tuuju_Json_3_2_17
Imports Newtonsoft.Json
Imports System.Drawing.Printing
Imports System.Data.SqlClient.SqlConnection
Imports System.Data.SqlClient
Imports System
Imports System.Management
Imports System.Security.Cryptography
Imports System.IO.Ports
Imports System.Data
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.IO.StreamReader
Imports System.IO.StreamWriter
Imports System.Printing
Imports Microsoft.Win32.Registry
Imports PrinterClass
Imports C1.C1Excel
Imports System.Net.Mail


Partial Module PrisaTro_General_Variables

    ''' <summary>
    ''' Returns its results only through the ByRef parameters; no value is assigned to the
    ''' function's Boolean result. X_Rate is ByVal, so the discounted rate computed inside never
    ''' reaches the caller except as X_RATE_Without_TAX.
    ''' </summary>
    Public Function M_Proc_Get_TAX_Amount_For_Item_Cd(ByVal X_item_cd As String, ByVal X_Rate As Double,
                                                      ByRef X_Tax_Percentage As Double, ByRef X_TAX_Amount As Double,
                                                      ByRef X_TAX2_PERCENTAGE As Double, ByRef X_TAX2_Amount As Double,
                                                      ByRef X_TAX3_PERCENTAGE As Double, ByRef X_TAX3_Amount As Double,
                                                      ByRef X_TAX4_PERCENTAGE As Double, ByRef X_TAX4_Amount As Double,
                                                      ByRef X_TAX5_PERCENTAGE As Double, ByRef X_TAX5_Amount As Double,
                                                      ByRef X_TAX6_PERCENTAGE As Double, ByRef X_TAX6_Amount As Double,
                                                      ByRef X_TAX7_PERCENTAGE As Double, ByRef X_TAX7_Amount As Double,
                                                      ByRef X_TAX8_PERCENTAGE As Double, ByRef X_TAX8_Amount As Double,
                                                      ByRef X_SP_Inclusive_TAX As String, ByVal X_Total_Bill_Discount As Double,
                                                      ByVal X_Total_Bill_Amount_Without_Overall_Discount As Double, ByVal TAX_Method As String, ByRef X_RATE_Without_TAX As Double, ByVal X_Price_Inclusive_TAX As String) As Boolean

        ' Every amount below is rounded to this many decimals, so totals built from the parts can
        ' differ from the rounded whole by a unit in the last place.
        Dim L_Round_Dec As Short = M_VAT_Decimal_Calculation
        Dim L_Rate_Without_TAX As Double
        Dim L_TAX_Percentage As Double

        Dim X_TAX1_Amount As Double
        Dim X_TAX1_PERCENTAGE As Double


        ' With no tax country, only the tax amount, tax percentage and inclusive flag are reset.
        ' X_RATE_Without_TAX and the TAX2 to TAX8 amounts keep whatever the caller passed in.
        If M_Company_Data.TAX_Country = "NA" Then
            X_TAX_Amount = 0
            X_Tax_Percentage = 0
            X_SP_Inclusive_TAX = "No"
            Exit Function
        End If

        X_TAX1_Amount = 0
        L_TAX_Percentage = 0

        X_TAX1_PERCENTAGE = 0


        ' TAX01 lands in L_TAX_Percentage, which was zeroed just above. If the item code has no
        ' row in itmmast, the percentages and the flag stay as they were, so TAX02 to TAX08 keep
        ' the caller's values.
        M_Proc_Get_TAX_Detail_For_Item_Cd(X_item_cd, L_TAX_Percentage, X_SP_Inclusive_TAX, X_TAX2_PERCENTAGE,
                             X_TAX3_PERCENTAGE, X_TAX4_PERCENTAGE, X_TAX5_PERCENTAGE, X_TAX6_PERCENTAGE,
                             X_TAX7_PERCENTAGE, X_TAX8_PERCENTAGE)

        ' A non-empty X_Price_Inclusive_TAX takes precedence over the item's own SP_Inclusive_TAX
        ' setting.
        If X_Price_Inclusive_TAX <> "" Then
            X_SP_Inclusive_TAX = X_Price_Inclusive_TAX
        End If

        ' Spreads the overall bill discount over this line in proportion to its rate, e.g. rate
        ' 100, discount 50 on a bill of 1000 gives 100 * (1 - 0.05) = 95. The guard on a positive
        ' bill total avoids dividing by zero; otherwise the rate is left undiscounted.
        If X_Total_Bill_Discount <> 0 Then
            If X_Total_Bill_Amount_Without_Overall_Discount > 0 Then
                X_Rate = Math.Round(X_Rate * (1 - X_Total_Bill_Discount / X_Total_Bill_Amount_Without_Overall_Discount), L_Round_Dec)
            End If
        End If

        ' Only the exact, case-sensitive text "Yes" means the rate already contains tax; any other
        ' value takes the exclusive branch. If the flag is "Yes" but TAX_Method matches none of
        ' the three methods, no base rate is set and the tax amount stays 0.
        If X_SP_Inclusive_TAX = "Yes" Then
            If TAX_Method = "VAT" Then
                ' Backs the tax out of an inclusive rate, e.g. 105 at 5% gives base 105 / 1.05 =
                ' 100 and tax 5. Only TAX01 applies, so the other seven amounts are zeroed.
                L_Rate_Without_TAX = Math.Round(X_Rate / (1 + (L_TAX_Percentage / 100)), L_Round_Dec)
                X_RATE_Without_TAX = L_Rate_Without_TAX
                X_TAX1_Amount = Math.Round(L_Rate_Without_TAX * L_TAX_Percentage / 100, L_Round_Dec)

                X_RATE_Without_TAX = L_Rate_Without_TAX

                X_TAX2_Amount = 0
                X_TAX3_Amount = 0
                X_TAX4_Amount = 0
                X_TAX5_Amount = 0
                X_TAX6_Amount = 0
                X_TAX7_Amount = 0
                X_TAX8_Amount = 0

            End If
            If TAX_Method = "INSIDE STATE" Then
                ' The divisor combines TAX01 and TAX03, e.g. 118 with 9% and 9% gives base 100,
                ' TAX01 amount 9 and TAX03 amount 9. All other amounts are zeroed.
                L_Rate_Without_TAX = Math.Round(X_Rate / (1 + ((L_TAX_Percentage + X_TAX3_PERCENTAGE) / 100)), L_Round_Dec)
                X_RATE_Without_TAX = L_Rate_Without_TAX
                X_TAX1_Amount = Math.Round(L_Rate_Without_TAX * L_TAX_Percentage / 100, L_Round_Dec)

                X_TAX2_Amount = 0
                X_TAX3_Amount = Math.Round(L_Rate_Without_TAX * X_TAX3_PERCENTAGE / 100, L_Round_Dec)
                X_TAX4_Amount = 0
                X_TAX5_Amount = 0
                X_TAX6_Amount = 0
                X_TAX7_Amount = 0
                X_TAX8_Amount = 0

            End If
            If TAX_Method = "OUTSIDE STATE" Then
                ' Only TAX05 is backed out here. Its amount is written both to TAX5 and to the
                ' primary tax amount, while X_Tax_Percentage still reports the TAX01 percentage.
                L_Rate_Without_TAX = Math.Round(X_Rate / (1 + (X_TAX5_PERCENTAGE / 100)), L_Round_Dec)
                X_RATE_Without_TAX = L_Rate_Without_TAX
                X_TAX1_Amount = Math.Round(L_Rate_Without_TAX * X_TAX5_PERCENTAGE / 100, L_Round_Dec)

                X_TAX2_Amount = 0
                X_TAX3_Amount = 0
                X_TAX4_Amount = 0
                X_TAX5_Amount = Math.Round(L_Rate_Without_TAX * X_TAX5_PERCENTAGE / 100, L_Round_Dec)

                X_TAX6_Amount = 0
                X_TAX7_Amount = 0
                X_TAX8_Amount = 0
            End If

        Else
            ' Exclusive rate: each of the eight percentages is applied to the (discounted) rate on
            ' its own, e.g. rate 200 with TAX01 at 5% gives 10. The base rate is the rate itself.
            X_RATE_Without_TAX = X_Rate
            X_TAX1_Amount = Math.Round(X_Rate * (L_TAX_Percentage / 100), L_Round_Dec)
            X_TAX2_Amount = Math.Round(X_Rate * (X_TAX2_PERCENTAGE / 100), L_Round_Dec)
            X_TAX3_Amount = Math.Round(X_Rate * (X_TAX3_PERCENTAGE / 100), L_Round_Dec)
            X_TAX4_Amount = Math.Round(X_Rate * (X_TAX4_PERCENTAGE / 100), L_Round_Dec)
            X_TAX5_Amount = Math.Round(X_Rate * (X_TAX5_PERCENTAGE / 100), L_Round_Dec)
            X_TAX6_Amount = Math.Round(X_Rate * (X_TAX6_PERCENTAGE / 100), L_Round_Dec)
            X_TAX7_Amount = Math.Round(X_Rate * (X_TAX7_PERCENTAGE / 100), L_Round_Dec)
            X_TAX8_Amount = Math.Round(X_Rate * (X_TAX8_PERCENTAGE / 100), L_Round_Dec)
        End If
        ' The primary amount reported to the caller is whichever value the chosen branch put in
        ' X_TAX1_Amount.
        X_TAX_Amount = X_TAX1_Amount

        X_Tax_Percentage = L_TAX_Percentage
        X_SP_Inclusive_TAX = X_SP_Inclusive_TAX

    End Function

    ''' <summary>
    ''' Reads the item's TAX01 to TAX08 percentages and its inclusive flag from the first matching
    ''' itmmast row. When no row matches, all outputs keep their incoming values. No value is
    ''' assigned to the Boolean result.
    ''' </summary>
    Public Function M_Proc_Get_TAX_Detail_For_Item_Cd(ByVal X_item_cd As String, ByRef X_TAX1 As Double, ByRef X_SP_Inclusive_TAX As String, ByRef X_TAX2 As Double, ByRef X_TAX3 As Double, ByRef X_TAX4 As Double, ByRef X_TAX5 As Double, ByRef X_TAX6 As Double, ByRef X_TAX7 As Double, ByRef X_TAX8 As Double) As Boolean

        Dim DsTemp_Tax As DataSet = New DataSet
        Dim MainStr As String = ""
        Dim ErrorFound As String = ""

        MainStr = "select tax01,SP_Inclusive_TAX,TAX02,TAX03,TAX04,TAX05,TAX06,TAX07,TAX08 from itmmast where item_cd ='" & Replace(X_item_cd, "'", "''") & "'"

        DsTemp_Tax = GetDataSet(MainStr, ErrorFound, "", True)
        If DsTemp_Tax.Tables(0).Rows.Count > 0 Then
            ' A null column gives 0. Otherwise the trimmed text is converted implicitly to Double
            ' on assignment, so non-numeric text in the column would raise an error here.
            X_TAX1 = IIf(IsDBNull(DsTemp_Tax.Tables(0).Rows(0).Item("TAX01")) = True, 0, DsTemp_Tax.Tables(0).Rows(0).Item("TAX01").ToString.Trim)
            X_TAX2 = IIf(IsDBNull(DsTemp_Tax.Tables(0).Rows(0).Item("TAX02")) = True, 0, DsTemp_Tax.Tables(0).Rows(0).Item("TAX02").ToString.Trim)
            X_TAX3 = IIf(IsDBNull(DsTemp_Tax.Tables(0).Rows(0).Item("TAX03")) = True, 0, DsTemp_Tax.Tables(0).Rows(0).Item("TAX03").ToString.Trim)
            X_TAX4 = IIf(IsDBNull(DsTemp_Tax.Tables(0).Rows(0).Item("TAX04")) = True, 0, DsTemp_Tax.Tables(0).Rows(0).Item("TAX04").ToString.Trim)
            X_TAX5 = IIf(IsDBNull(DsTemp_Tax.Tables(0).Rows(0).Item("TAX05")) = True, 0, DsTemp_Tax.Tables(0).Rows(0).Item("TAX05").ToString.Trim)
            X_TAX6 = IIf(IsDBNull(DsTemp_Tax.Tables(0).Rows(0).Item("TAX06")) = True, 0, DsTemp_Tax.Tables(0).Rows(0).Item("TAX06").ToString.Trim)
            X_TAX7 = IIf(IsDBNull(DsTemp_Tax.Tables(0).Rows(0).Item("TAX07")) = True, 0, DsTemp_Tax.Tables(0).Rows(0).Item("TAX07").ToString.Trim)
            X_TAX8 = IIf(IsDBNull(DsTemp_Tax.Tables(0).Rows(0).Item("TAX08")) = True, 0, DsTemp_Tax.Tables(0).Rows(0).Item("TAX08").ToString.Trim)

            ' A null flag is treated as "No", which makes the caller take the tax-exclusive path.
            X_SP_Inclusive_TAX = IIf(IsDBNull(DsTemp_Tax.Tables(0).Rows(0).Item("SP_Inclusive_TAX")) = True, "No", DsTemp_Tax.Tables(0).Rows(0).Item("SP_Inclusive_TAX").ToString.Trim)
        End If
        DsTemp_Tax = Nothing
    End Function

    ''' <summary>
    ''' Writes the transaction type's configured location list into the grid's current row (fg.Row)
    ''' at column X_COL. X_ROW does not pick the row.
    ''' </summary>
    Public Sub Fill_Stk_Loc(ByVal Temp_item_Cd As String, ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid, ByVal X_COL As Integer, ByVal X_ROW As Integer, ByVal x_Username As String,
                    Optional ByVal X_Default_Value As String = "",
                    Optional ByVal X_Transaction_Type As String = "",
                    Optional ByVal X_Location_String As String = "")
        ' Any runtime error, including a failed query, jumps to Err_Part, which shows the message
        ' and leaves the grid unchanged from that point.
        On Error GoTo Err_Part
        Dim P_Loc_List() As String
        Dim I As Short
        Dim MainStr As String = ""
        Dim DsTemp As DataSet = New DataSet
        Dim ErrorFound As String = ""
        Dim Rec_LocList As String = ""


        Dim Is_Location_To_Show As String = ""
        If X_Transaction_Type = "STTO" Then
            MainStr = "select LOC_SNAME_ST_TO from USER_TRANSACTION_LOCATION_REQUIRED"
            MainStr = MainStr & " where username='" & Replace(Trim(x_Username), "'", "''") & "' "
            MainStr = MainStr & " and LOC_SNAME_ST_TO <> '' "
            DsTemp = GetDataSet(MainStr, ErrorFound, "", True)
            If DsTemp.Tables(0).Rows.Count > 0 Then
                For I = 0 To DsTemp.Tables(0).Rows.Count - 1
                    Is_Location_To_Show = Is_Location_To_Show & DsTemp.Tables(0).Rows(I)("LOC_SNAME_ST_TO").ToString.Trim
                Next
            End If
        End If


        If X_Transaction_Type = "STFR" Then
            MainStr = "select LOC_SNAME_ST_FROM from USER_TRANSACTION_LOCATION_REQUIRED"
            MainStr = MainStr & " where username='" & Replace(Trim(x_Username), "'", "''") & "' "
            MainStr = MainStr & " and LOC_SNAME_ST_FROM <> '' "
            Is_Location_To_Show = ""
            DsTemp = GetDataSet(MainStr, ErrorFound, "", True)
            If DsTemp.Tables(0).Rows.Count > 0 Then
                For I = 0 To DsTemp.Tables(0).Rows.Count - 1
                    Is_Location_To_Show = Is_Location_To_Show & DsTemp.Tables(0).Rows(I)("LOC_SNAME_ST_FROM").ToString.Trim
                Next
            End If
        End If

        MainStr = "SELECT LOC_SNAME from LOC_MASTER a, TBL_STKITEMS b where a.LOC_CODE=b.LOC_CODE" _
        & " and ITEM_CD='" & Replace(Trim(Temp_item_Cd), "'", "''") & "' order by loc_name asc"

        DsTemp = GetDataSet(MainStr, ErrorFound, "", True)
        For I = 1 To DsTemp.Tables(0).Rows.Count - 1

            If X_Transaction_Type = "STTO" Or X_Transaction_Type = "STFR" Then
                If Trim(Is_Location_To_Show) <> "" Then
                    If InStr(1, Is_Location_To_Show, DsTemp.Tables(0).Rows(I)("loc_sname").ToString.Trim, CompareMethod.Binary) > 0 Then
                    End If
                Else
                End If
            Else
            End If
        Next

        ' The location list comes from the RefNoRecord row whose Type equals the transaction type.
        ' A blank type, no row, or a null or blank list leaves the cell untouched.
        If Trim(X_Transaction_Type) <> "" Then


            MainStr = "select Location_List from  RefNoRecord where Type ='" & Replace(X_Transaction_Type, "'", "''") & "'"
            DsTemp = GetDataSet(MainStr, ErrorFound, "", True)
            If DsTemp.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(DsTemp.Tables(0).Rows(0)("location_list")) Then
                    If DsTemp.Tables(0).Rows(0)("location_list").ToString.Trim <> "" Then
                        Rec_LocList = ""
                        ' Entries separated by semicolons are trimmed and rejoined with a trailing
                        ' pipe each, e.g. "MAIN; SHOP" becomes "MAIN|SHOP|".
                        P_Loc_List = DsTemp.Tables(0).Rows(0)("location_list").ToString.Trim.Split(";")
                        For I = 0 To UBound(P_Loc_List)
                            Rec_LocList = Rec_LocList & P_Loc_List(I).Trim & "|"
                        Next
                        ' The column is typed as String first so the cell keeps the pipe-joined
                        ' text as given.
                        fg.Cols(X_COL).DataType = GetType(String)
                        fg(fg.Row, X_COL) = Rec_LocList
                    End If
                End If
            End If
        End If

        Exit Sub
' Shows the error text and ends the sub without rethrowing, so callers never see the failure.
Err_Part:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub
    ''' <summary>
    ''' Maps a location short name to its LOC_CODE using the first matching row, trimmed. An unknown
    ''' name returns the literal text "Not Available", so callers must check for that text, not for
    ''' an empty string.
    ''' </summary>
    Public Function Locationnmtocd(ByVal Locationnm As String) As String
        Dim MainStr As String = ""
        Dim sErrorMsg As String = ""
        MainStr = "select LOC_CODE from LOC_MASTER where LOC_SNAME = '" & Replace(Locationnm, "'", "''") & "'"
        Dim Ds As DataSet
        Ds = GetDataSet(MainStr, sErrorMsg, "", True)
        If Ds.Tables(0).Rows.Count = 0 Then
            Return "Not Available"
        Else
            Return Ds.Tables(0).Rows(0)(0).ToString.Trim
        End If
    End Function
    ''' <summary>
    ''' Declared without a return type, so it returns Object. It only reads RefNoRecord, and any
    ''' caller that needs the number reserved has to store it back itself.
    ''' </summary>
    Public Function GetNewRefNo(ByVal P_Type As String)
        Dim sErrorMsg As String = ""
        Dim MainStr As String = ""
        Dim Ds As DataSet = New DataSet
        ' Both dialects take the first 40 characters of Last_No: Access through mid(...,1,40) and
        ' SQL Server through left(...,40).
        If M_MS_Access_Database Then
            MainStr = "select  mid(Last_No,1,40) from RefNoRecord where type = '" & Replace(P_Type, "'", "''") & "'"
        ElseIf M_MS_Sql_Database Then
            MainStr = "select  left(Last_No,40) from RefNoRecord where type = '" & Replace(P_Type, "'", "''") & "'"
        End If
        Ds = GetDataSet(MainStr, sErrorMsg, "", True)
        If Ds.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(Ds.Tables(0).Rows(0)(0)) Then
                ' The next number is derived from the stored last number by
                ' PrisaTroTrans.GenerateNewRefNo. A missing type or a null Last_No yields an empty
                ' string.
                Return PrisaTroTrans.GenerateNewRefNo(Ds.Tables(0).Rows(0)(0).ToString.Trim)
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Rebuilds MM_MacAddress with one slot per network interface in enumeration order. ReDim
    ''' discards earlier contents, and no interfaces leaves a zero-length array.
    ''' </summary>
    Public Sub GetMacAddress_ALL()
        Dim nics() As System.Net.NetworkInformation.NetworkInterface = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
        ' Interfaces with no hardware address, such as loopback, give an empty string from
        ' PhysicalAddress.ToString.
        ReDim MM_MacAddress(nics.Length - 1)
        For i As Integer = 0 To nics.Length - 1
            If nics(i).GetPhysicalAddress().ToString() IsNot Nothing Then
                MM_MacAddress(i) = nics(i).GetPhysicalAddress().ToString()
            Else
                MM_MacAddress(i) = ""
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills the machine-identity globals; MM_MacAddress is rebuilt before M_MAC_ADDRESS is set.
    ''' </summary>
    Public Sub Get_Computer_Details()
        Dim L_MAC_ADDRESS As String = GetMacAddress()

        M_ComputerName = My.Computer.Name.ToString.Trim
        Dim UserPrinicipal As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()
        Dim UserName As String = UserPrinicipal.Name.Substring(UserPrinicipal.Name.IndexOf("\") + 1)
        M_Computer_IP = M_Proc_Get_Local_IP()
        M_Computer_User_Name = UserName
        GetMacAddress_ALL()
        M_MAC_ADDRESS = GetMacAddress()
    End Sub

    ''' <summary>
    ''' Only builds and returns the SQL text for a document look-up list (header, party, paid and
    ''' pending amounts, tax split) between two dates, newest first. Nothing is executed here. The
    ''' two date strings are inserted without escaping, so they must already be in the literal form
    ''' the active database expects.
    ''' </summary>
    Public Function Standard_Help_Screen(ByVal X_Sale_Transfer_Mode As Boolean, ByVal P_Type As String, ByVal P_Doc_Type As String, ByVal X_Party_Cd As String, ByVal x_FromDtHelpTemp As String, ByVal X_ToDtHelpTemp As String) As String
        Dim MainStr As String = ""
        Dim DtBet As String = ""
        Dim DtLess As String = ""
        Dim AppStr As String = ""

        ' The Access branch uses # date delimiters, IIF and format(), and varies the tax columns
        ' by country. The SQL Server branch uses quoted dates, CASE and ROUND, and always returns
        ' the single-VAT columns.
        If M_MS_Access_Database Then
            MainStr = "select  REF_NO as [Ref Number]"
            MainStr = MainStr & ",ref_date as [Date]"
            MainStr = MainStr & ",(select iif(isnull(SalePer_Name),' ', trim(SalePer_Name))   from SalesExecutavieMast  where SalePer_Id = a.SalePer_Id ) as [Sale Executive]"
            MainStr = MainStr & ",IIF(TRIM(CASH_PARTY_NM)='',trim(party_nm),CASH_PARTY_NM) as [Party Name]"
            MainStr = MainStr & ",a.Discount_Amount as [Disc]"
            MainStr = MainStr & ",format(a.total_value,'.00') AS [BILL AMOUNT]"
            ' Paid and pending amounts come from giishead, matched on both ref_no and TTYPE_CD, so
            ' a ref_no reused across transaction types still finds its own row.
            MainStr = MainStr & ",(select format(cleared_amount,'.00') from giishead where ref_no = a.ref_no and TTYPE_CD=a.TTYPE_CD)  as [PAID AMOUNT]"
            MainStr = MainStr & ",(select format(total_value-cleared_amount,'.00') from giishead where ref_no = a.ref_no and TTYPE_CD=a.TTYPE_CD)  as [Pending Amount]"
            MainStr = MainStr & ", BuyerPo_And_Date as [LPO NO]"
            MainStr = MainStr & ",A.USER_NAME as [USER]"
            MainStr = MainStr & ",Currency_Short_Name as [Currency]"
            MainStr = MainStr & ",Other_Ref AS [DO OR Other Ref]"
            MainStr = MainStr & ",a.Remark"
            MainStr = MainStr & ",Exporter_Ref,Other_Ref"
            If M_Company_Data.TAX_Country = "U.A.E." Then
                MainStr = MainStr & ",(total_value-gst_amt) as [TotalWOVAT]"
                MainStr = MainStr & ",GST_AMT AS [VATAmt]"
                MainStr = MainStr & ",total_value as [TotalWTVAT] "
            ElseIf M_Company_Data.TAX_Country = "INDIA" Then
                ' For INDIA the pre-tax total subtracts both GST_AMT and GST_AMT2, and each is
                ' listed as its own column.
                MainStr = MainStr & ",(total_value-gst_amt-GST_AMT2) as [TotalWOVAT]"
                MainStr = MainStr & ",GST_AMT AS [TAX01]"
                MainStr = MainStr & ",GST_AMT2 AS [TAX02]"
                MainStr = MainStr & ",total_value as [TotalWTVAT] "
            Else
                MainStr = MainStr & ",(total_value-gst_amt) as [TotalWOVAT]"
                MainStr = MainStr & ",GST_AMT AS [VATAmt]"
                MainStr = MainStr & ",total_value as [TotalWTVAT] "
            End If

            MainStr = MainStr & ",a.VAT_OPTION"
            MainStr = MainStr & ",a.TRN AS [TRNumber]"
            MainStr = MainStr & ",B.CITY"
            MainStr = MainStr & ",Pay_type"
            MainStr = MainStr & ",PARTY_REF_NO AS [Party Ref No]"
            ' In sale-transfer mode an extra column shows the first ADJUSTMENT_HEADER document
            ' raised against each invoice.
            If X_Sale_Transfer_Mode Then
                MainStr = MainStr & ",(select top 1 doc_no from ADJUSTMENT_HEADER where INV_REF_NO=a.ref_no) as [DO Ref Ag Invoice] "
            End If
            MainStr = MainStr & " from D_GIISHEAD a"
            MainStr = MainStr & ",ptmast b "
            MainStr = MainStr & " where  a.party_cd = b.party_cd "
            MainStr = MainStr & " and type ='" & Replace(P_Doc_Type, "'", "''") & "'"
            MainStr = MainStr & " and TTYPE_CD = '" & Replace(P_Type, "'", "''") & "' "
            If X_Party_Cd <> "" Then
                MainStr = MainStr & " and a.party_cd ='" & Replace(X_Party_Cd, "'", "''") & "'"
            End If
            MainStr = MainStr & " and  ref_date >=#"
            DtBet = "# and ref_Date <=#"
            DtLess = "#  order by ref_date desc,ref_no desc"
        ElseIf M_MS_Sql_Database Then
            MainStr = "select  REF_NO as [Ref Number]"
            MainStr = MainStr & ",ref_date as [Date] "
            MainStr = MainStr & ",(select isnull(SalePer_Name,' ')  from SalesExecutavieMast  where SalePer_Id = a.SalePer_Id ) as [Sale Executive]"

            MainStr = MainStr & ",party_nm = case cash_party_nm when '' then  b.party_nm  Else cash_party_nm end "
            MainStr = MainStr & ",a.Discount_Amount as [Disc]"
            MainStr = MainStr & ", ROUND(a.total_value,2) AS [BILL AMOUNT]"
            MainStr = MainStr & ",(select round(cleared_amount,2) from giishead where ref_no = a.ref_no and TTYPE_CD=a.TTYPE_CD)  as [PAID AMOUNT]"
            MainStr = MainStr & ",(select round(total_value-cleared_amount,2) from giishead where ref_no = a.ref_no and TTYPE_CD=a.TTYPE_CD)  as [Pending Amount]"
            MainStr = MainStr & ", BuyerPo_And_Date as [LPO NO]        "
            MainStr = MainStr & " ,A.USER_NAME as [USER]"
            MainStr = MainStr & " ,Currency_Short_Name as [Currency]"
            MainStr = MainStr & ",Other_Ref AS [DO OR Other Ref]"
            MainStr = MainStr & ",a.Remark"
            MainStr = MainStr & ",Exporter_Ref,Other_Ref"
            MainStr = MainStr & ",(total_value-gst_amt) as [TotalWOVAT]"
            MainStr = MainStr & ",GST_AMT AS [VATAmt]"
            MainStr = MainStr & ",total_value as [TotalWTVAT] "

            MainStr = MainStr & ",a.VAT_OPTION"
            MainStr = MainStr & ",a.TRN AS [TRNumber]"
            MainStr = MainStr & ",B.CITY"
            MainStr = MainStr & ",Pay_type"
            MainStr = MainStr & ",PARTY_REF_NO AS [Party Ref No]"
            If X_Sale_Transfer_Mode Then
                MainStr = MainStr & ",(select top 1 doc_no from ADJUSTMENT_HEADER where INV_REF_NO=a.ref_no) as [DO Ref Ag Invoice] "
            End If
            MainStr = MainStr & " from D_GIISHEAD a"
            MainStr = MainStr & ",ptmast b "
            MainStr = MainStr & " where  a.party_cd = b.party_cd  "
            MainStr = MainStr & " and type ='" & Replace(P_Doc_Type, "'", "''") & "'"
            MainStr = MainStr & " and TTYPE_CD = '" & Replace(P_Type, "'", "''") & "'"
            If X_Party_Cd <> "" Then
                MainStr = MainStr & " and a.party_cd ='" & Replace(X_Party_Cd, "'", "''") & "'"
            End If
            MainStr = MainStr & " and  ref_date >='"
            DtBet = "' and ref_Date <='"
            DtLess = "' order by ref_date desc,ref_no desc"
        End If


        AppStr = MainStr & x_FromDtHelpTemp & DtBet & X_ToDtHelpTemp & DtLess


        ' Documents of type PG and SD are listed from GIISHEAD instead of D_GIISHEAD. The replace
        ' is case-sensitive, so the lower-case giishead subqueries are unaffected.
        If P_Doc_Type = "PG" Or P_Doc_Type = "SD" Then
            AppStr = Replace(AppStr, "D_GIISHEAD", "GIISHEAD")
            MainStr = Replace(MainStr, "D_GIISHEAD", "GIISHEAD")
        End If
        Return AppStr
    End Function

    ''' <summary>
    ''' Despite its purpose comment, this decrements the right-most run of digits and keeps its
    ''' width and the text around it, e.g. "INV0010" becomes "INV0009" and "A100/B" becomes
    ''' "A099/B". Blank input is returned unchanged.
    ''' </summary>
    Public Function GenerateNewRefNo_Down(ByVal OldNo As String) As String
        ' Purpose : To get New Ref No By Adding 1 @ end of given Old Ref No
        Dim s1 As String = ""
        Dim JJ As String = ""
        On Error GoTo Err_Part

        Dim I As Long
        Dim J As Long
        Dim Num, Num2 As Double
        Dim Str1, Str2, Str3 As String
        Dim Got_Number As Boolean = False

        Num = Len(Trim(OldNo))

        If Trim(OldNo) = "" Then
            GenerateNewRefNo_Down = OldNo
            Exit Function
        End If

        ' Scans from the right for the last digit; a character counts as a digit when Val gives 1
        ' to 9 or it is the literal "0".
        For I = Num To 1 Step -1
            If (Val(Mid(OldNo, I, 1)) >= 1 And Val(Mid(OldNo, I, 1)) <= 9) Or Mid(OldNo, I, 1) = "0" Then
                Str1 = Mid(OldNo, I + 1, Num)
                Str2 = ""
                ' Collects that digit run leftwards, so Str2 is built reversed. If the run reaches
                ' the start of the string, the loop ends with J = 0 and the prefix Str3 becomes
                ' empty.
                For J = I To 1 Step -1
                    If (Val(Mid(OldNo, J, 1)) > 0 And Val(Mid(OldNo, J, 1)) <= 9) Or Mid(OldNo, J, 1) = "0" Then
                        Str2 = Str2 & Mid(OldNo, J, 1)
                    Else
                        Exit For
                    End If
                Next
                Str3 = Mid(OldNo, 1, J)
                Got_Number = True
                Exit For
            End If
        Next
        If Got_Number = True Then
            Str2 = StrReverse(Str2)
            ' For "A100/B": Str3 = "A", Str2 = "100" and Str1 = "/B", so Num2 = 99.
            Num2 = Val(Str2) - 1

            JJ = ""
            ' Pads with one more zero than the width lost, e.g. "0010" minus 1 gives "9" and JJ =
            ' "00009". Right then trims JJ back to the original width, "0009".
            If Len(Str2) - Len(Trim(Str(Num2))) > 0 Then
                For I = 0 To Len(Str2) - Len(Trim(Str(Num2)))
                    JJ = JJ & "0"
                Next
            End If
            JJ = JJ & Trim(Str(Num2))
            ' When the result is wider than the original run, it is used as is with no padding.
            If Len(Str2) < Len(Trim(Str(Num2))) Then
                s1 = Str3 & Trim(Str(Num2)) & Str1
            Else
                s1 = Str3 & Microsoft.VisualBasic.Right(JJ, Len(Str2)) & Str1
            End If
            GenerateNewRefNo_Down = s1
        Else
            ' With no digit present, this falls to a numeric subtraction on the whole string. Text
            ' that does not convert to a number raises an error and reaches Err_Part.
            GenerateNewRefNo_Down = OldNo - "1"
        End If

        Exit Function
' After the message, whatever is in s1 is returned, which is an empty string when the error came
' before the result was built.
Err_Part:
        MsgBox("Error generate At GenerateNewRefNo.....", MsgBoxStyle.Information, M_MsgBox_Heading)
        GenerateNewRefNo_Down = s1
    End Function

End Module
