' Validates the DO_HEADER and DO_DETAIL tables of a DataSet, then inserts the header into
' d_giishead. The check methods look up the header's cost center, party, branch and sales
' executive names and store the resulting codes in class fields. They keep going after a failure,
' so every problem becomes one line in a ByRef message string. The insert method reads those
' stored codes, so a check should run on the same instance first; otherwise it writes whatever
' codes an earlier call left behind. Both stages build SQL text by concatenation, doubling single
' quotes in string values, and report failure through a False return plus a ByRef text.
Imports System.Data.SqlClient
Partial Public Class Transactions

    ''' <summary>
    ''' Returns True only if every check passes. Each failed check sets the result to False and
    ''' appends its own line to X_Error_Msg, which is added to rather than cleared. DO_HEADER must
    ''' have a first row, because every check reads row 0 directly; an empty header table throws
    ''' instead of being reported.
    ''' </summary>
    Private Function M_Proc_DO_Transaction_Check_Data(ByVal X_Ds As DataSet, ByRef X_Error_Msg As String) As Boolean
        Dim l_SQL As String = "" : Dim l_SQL_condition As String = ""
        Dim l_Ds As New DataSet : Dim l_str_Coll As String = ""
        M_Proc_DO_Transaction_Check_Data = True
        ' Val yields 0 for an empty, non-numeric or zero factor, so "" and "abc" both fail here,
        ' while "1.25" passes.
        If Val(X_Ds.Tables("DO_HEADER")(0)("CURR_CONV_FAC").ToString().Trim()) = 0 Then
            M_Proc_DO_Transaction_Check_Data = False
            X_Error_Msg = X_Error_Msg + "Currency conversion factor can not be zero ........!" & vbCrLf
        End If

        ' Quotes in the name are doubled, so a name such as A'B is matched literally. If several
        ' cost centers share the short name, only the first returned row is used.
        l_SQL = "select COST_CODE from COSTCENTER_MASTER where COST_SNAME = '" & X_Ds.Tables("DO_HEADER")(0)("COST_SNAME").ToString().Trim().Replace("'", "''") & "'"
        ' l_str_Coll is passed to the lookup but never inspected in this method, so a failed query
        ' can only show up through the rows it returns.
        l_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(l_SQL, l_str_Coll)
        If l_Ds.Tables(0).Rows.Count = 0 Then
            M_Proc_DO_Transaction_Check_Data = False
            X_Error_Msg = X_Error_Msg + "Cost center name : " & X_Ds.Tables("DO_HEADER")(0)("COST_SNAME").ToString().Trim() & " not found........!" & vbCrLf
        Else
            ' This code is read later by the insert. When the lookup finds nothing, the field is
            ' not touched and keeps any value stored by an earlier call.
            m_COST_CODE = l_Ds.Tables(0).Rows(0)(0).ToString().Trim()
        End If

        l_SQL = "select PARTY_CD from PTMAST where PARTY_NM = '" & X_Ds.Tables("DO_HEADER")(0)("PARTY_NM").ToString().Trim().Replace("'", "''") & "'"
        l_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(l_SQL, l_str_Coll)
        If l_Ds.Tables(0).Rows.Count = 0 Then
            M_Proc_DO_Transaction_Check_Data = False
            X_Error_Msg = X_Error_Msg + "Party Name  : " & X_Ds.Tables("DO_HEADER")(0)("PARTY_NM").ToString().Trim() & " not found........!" & vbCrLf
        Else
            m_Party_cd = l_Ds.Tables(0).Rows(0)(0).ToString().Trim()
        End If
        ' Reset to "None" on every call, whether the lookups succeed or not.
        m_Pay_Cash_Bank_Code = "None"

        l_SQL = "select Branch_code from tbl_branch_master where BRANCH_SNAME='" & X_Ds.Tables("DO_HEADER")(0)("BRANCH_SNAME").ToString().Trim().Replace("'", "''") & "'"
        l_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(l_SQL, l_str_Coll)
        If l_Ds.Tables(0).Rows.Count = 0 Then
            M_Proc_DO_Transaction_Check_Data = False
            X_Error_Msg = X_Error_Msg + "Branch Name  : " & X_Ds.Tables("DO_HEADER")(0)("BRANCH_SNAME").ToString().Trim() & " not found........!" & vbCrLf
        Else
            m_BRANCH_CODE = l_Ds.Tables(0).Rows(0)(0).ToString().Trim()
        End If

        l_SQL = "select SalePer_Id from SalesExecutavieMast where SalePer_Name='" & X_Ds.Tables("DO_HEADER")(0)("SALEPER_NAME").ToString().Trim().Replace("'", "''") & "'"
        l_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(l_SQL, l_str_Coll)
        If l_Ds.Tables(0).Rows.Count = 0 Then
            M_Proc_DO_Transaction_Check_Data = False
            X_Error_Msg = X_Error_Msg + "Sale Executive Name  : " & X_Ds.Tables("DO_HEADER")(0)("SALEPER_NAME").ToString().Trim() & " not found........!" & vbCrLf
        Else
            ' Val turns the id text into a Double before CShort converts it, so "12" becomes 12
            ' and a fractional id is rounded. An id outside the Short range throws
            ' OverflowException, which nothing in this method catches.
            m_SalePer_Id = CShort(Val(l_Ds.Tables(0).Rows(0)(0).ToString()))
        End If

        ' An empty detail table is reported, but all the header checks still run.
        If X_Ds.Tables("DO_DETAIL").Rows.Count = 0 Then
            M_Proc_DO_Transaction_Check_Data = False
            X_Error_Msg = X_Error_Msg + "Sale Detail Part missing..............!" & vbCrLf
        End If

        '############Check Default currency conversion factor
        If X_Ds.Tables("DO_HEADER").Rows(0)("CURRENCY_SHORT_NAME").ToString().Trim() = M_Company_Data.Curr_Code Then
            ' When the header currency equals the company's own currency code, the factor must be
            ' exactly 1. For example, a factor of 3.67 on a home-currency order fails here with
            ' its own message.
            If Val(X_Ds.Tables("DO_HEADER").Rows(0)("CURR_CONV_FAC").ToString().Trim()) <> 1 Then
                M_Proc_DO_Transaction_Check_Data = False
                X_Error_Msg = X_Error_Msg + "Invalid Default currency conversion..............!" & vbCrLf
            End If
        End If
        If Val(X_Ds.Tables("DO_HEADER").Rows(0)("CURR_CONV_FAC").ToString().Trim()) = 0 Then
            M_Proc_DO_Transaction_Check_Data = False
            X_Error_Msg = X_Error_Msg + "Currency conversion factor can not be zero..............!" & vbCrLf
        End If

        '############ Check Reference used in detail entry issue.
        If M_Action_Tranactions <> "ADD" Then
            ' For any action other than ADD, the result of M_Proc_Check_Allocation_Reference is
            ' treated as an error text, with empty text meaning no problem. REF_NO and TTYPE_CD
            ' are read from the first table of the set by position, not by the DO_HEADER name.
            l_SQL_condition = M_Proc_Check_Allocation_Reference(X_Ds.Tables(0).Rows(0)("REF_NO").ToString().Trim(), X_Ds.Tables(0).Rows(0)("TTYPE_CD").ToString().Trim())
            If l_SQL_condition.Trim() <> "" Then
                M_Proc_DO_Transaction_Check_Data = False
                X_Error_Msg = X_Error_Msg + l_SQL_condition + vbCrLf
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs the same checks in the same order, with the same messages, as the method above. The
    ''' only difference is that its lookups go through GetDataSet_FROM_CURRENT_SESSION rather than
    ''' the _NEW call, and it fills the same fields the insert reads.
    ''' </summary>
    Private Function M_Proc_DO_Transaction_Check_Data_Backup_31_July_2021(ByVal X_Ds As DataSet, ByRef X_Error_Msg As String) As Boolean
        Dim l_SQL As String = "" : Dim l_SQL_condition As String = ""
        Dim l_Ds As New DataSet : Dim l_str_Coll As String = ""
        M_Proc_DO_Transaction_Check_Data_Backup_31_July_2021 = True
        If Val(X_Ds.Tables("DO_HEADER")(0)("CURR_CONV_FAC").ToString().Trim()) = 0 Then
            M_Proc_DO_Transaction_Check_Data_Backup_31_July_2021 = False
            X_Error_Msg = X_Error_Msg + "Currency conversion factor can not be zero ........!" & vbCrLf
        End If

        l_SQL = "select COST_CODE from COSTCENTER_MASTER where COST_SNAME = '" & X_Ds.Tables("DO_HEADER")(0)("COST_SNAME").ToString().Trim().Replace("'", "''") & "'"
        l_Ds = GetDataSet_FROM_CURRENT_SESSION(l_SQL, l_str_Coll)
        If l_Ds.Tables(0).Rows.Count = 0 Then
            M_Proc_DO_Transaction_Check_Data_Backup_31_July_2021 = False
            X_Error_Msg = X_Error_Msg + "Cost center name : " & X_Ds.Tables("DO_HEADER")(0)("COST_SNAME").ToString().Trim() & " not found........!" & vbCrLf
        Else
            m_COST_CODE = l_Ds.Tables(0).Rows(0)(0).ToString().Trim()
        End If

        l_SQL = "select PARTY_CD from PTMAST where PARTY_NM = '" & X_Ds.Tables("DO_HEADER")(0)("PARTY_NM").ToString().Trim().Replace("'", "''") & "'"
        l_Ds = GetDataSet_FROM_CURRENT_SESSION(l_SQL, l_str_Coll)
        If l_Ds.Tables(0).Rows.Count = 0 Then
            M_Proc_DO_Transaction_Check_Data_Backup_31_July_2021 = False
            X_Error_Msg = X_Error_Msg + "Party Name  : " & X_Ds.Tables("DO_HEADER")(0)("PARTY_NM").ToString().Trim() & " not found........!" & vbCrLf
        Else
            m_Party_cd = l_Ds.Tables(0).Rows(0)(0).ToString().Trim()
        End If
        m_Pay_Cash_Bank_Code = "None"

        l_SQL = "select Branch_code from tbl_branch_master where BRANCH_SNAME='" & X_Ds.Tables("DO_HEADER")(0)("BRANCH_SNAME").ToString().Trim().Replace("'", "''") & "'"
        l_Ds = GetDataSet_FROM_CURRENT_SESSION(l_SQL, l_str_Coll)
        If l_Ds.Tables(0).Rows.Count = 0 Then
            M_Proc_DO_Transaction_Check_Data_Backup_31_July_2021 = False
            X_Error_Msg = X_Error_Msg + "Branch Name  : " & X_Ds.Tables("DO_HEADER")(0)("BRANCH_SNAME").ToString().Trim() & " not found........!" & vbCrLf
        Else
            m_BRANCH_CODE = l_Ds.Tables(0).Rows(0)(0).ToString().Trim()
        End If

        l_SQL = "select SalePer_Id from SalesExecutavieMast where SalePer_Name='" & X_Ds.Tables("DO_HEADER")(0)("SALEPER_NAME").ToString().Trim().Replace("'", "''") & "'"
        l_Ds = GetDataSet_FROM_CURRENT_SESSION(l_SQL, l_str_Coll)
        If l_Ds.Tables(0).Rows.Count = 0 Then
            M_Proc_DO_Transaction_Check_Data_Backup_31_July_2021 = False
            X_Error_Msg = X_Error_Msg + "Sale Executive Name  : " & X_Ds.Tables("DO_HEADER")(0)("SALEPER_NAME").ToString().Trim() & " not found........!" & vbCrLf
        Else
            m_SalePer_Id = CShort(Val(l_Ds.Tables(0).Rows(0)(0).ToString()))
        End If

        If X_Ds.Tables("DO_DETAIL").Rows.Count = 0 Then
            M_Proc_DO_Transaction_Check_Data_Backup_31_July_2021 = False
            X_Error_Msg = X_Error_Msg + "Sale Detail Part missing..............!" & vbCrLf
        End If

        '############Check Default currency conversion factor
        If X_Ds.Tables("DO_HEADER").Rows(0)("CURRENCY_SHORT_NAME").ToString().Trim() = M_Company_Data.Curr_Code Then
            If Val(X_Ds.Tables("DO_HEADER").Rows(0)("CURR_CONV_FAC").ToString().Trim()) <> 1 Then
                M_Proc_DO_Transaction_Check_Data_Backup_31_July_2021 = False
                X_Error_Msg = X_Error_Msg + "Invalid Default currency conversion..............!" & vbCrLf
            End If
        End If
        If Val(X_Ds.Tables("DO_HEADER").Rows(0)("CURR_CONV_FAC").ToString().Trim()) = 0 Then
            M_Proc_DO_Transaction_Check_Data_Backup_31_July_2021 = False
            X_Error_Msg = X_Error_Msg + "Currency conversion factor can not be zero..............!" & vbCrLf
        End If

        '############ Check Reference used in detail entry issue.
        If M_Action_Tranactions <> "ADD" Then
            l_SQL_condition = M_Proc_Check_Allocation_Reference(X_Ds.Tables(0).Rows(0)("REF_NO").ToString().Trim(), X_Ds.Tables(0).Rows(0)("TTYPE_CD").ToString().Trim())
            If l_SQL_condition.Trim() <> "" Then
                M_Proc_DO_Transaction_Check_Data_Backup_31_July_2021 = False
                X_Error_Msg = X_Error_Msg + l_SQL_condition + vbCrLf
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns False with X_Result set when the header table is empty or when building or running
    ''' the statements throws; otherwise returns True. X_Dt supplies the header values and X_ds
    ''' supplies the tables for the totals. X_Ref_No becomes ref_no and is also passed to
    ''' ADDGIHEADER.
    ''' </summary>
    Private Function M_Proc_Transactions_Insert_DO_Header(ByVal X_Dt As DataTable, ByVal X_Ref_No As String, ByRef X_Result As String, ByVal X_ds As DataSet) As Boolean
        Dim l_SQL As String = "" : Dim l_SQL1 As String = "" : Dim l_SQL2 As String = "" : Dim l_SQL3 As String = ""
        Dim l_str_Coll As String = ""
        Dim l_Ds As New DataSet

        ' Checked before the totals call, so an empty header exits without touching the total
        ' fields.
        If X_Dt.Rows.Count = 0 Then
            X_Result = "Header Data not found..........!"
            Return False
        End If

        ' Called outside the Try, so an exception here reaches the caller instead of becoming
        ' X_Result. The two total fields handed to it are the ones written later into total_value
        ' and Total_Value_Basic_Currency.
        Call M_Proc_Sale_CalcTotalValue(X_ds,
                                      M_Total_Without_Other_Exp, M_Total_With_Other_Exp,
                                      "DO_HEADER", "DO_DETAIL")

        '################'''Insert Header Information
        Try
            ' The column list and the value list grow together, each column added to l_SQL1 in the
            ' same step as its value in l_SQL2. Any column added or removed must change both
            ' lines, or the positions stop lining up.
            l_SQL1 = "insert into d_giishead ("
            l_SQL2 = ") values("

            ' With a single header row the loop runs once. Values come from that row, except
            ' branch, party, cost center and sales executive, which come from the fields the check
            ' stored.
            For l_Tpv As Integer = 0 To X_Dt.Rows.Count - 1
                l_SQL1 = l_SQL1 & "ref_no"
                l_SQL2 = l_SQL2 & "'" & X_Ref_No.Trim.Replace("'", "''") & "'"
                l_SQL1 = l_SQL1 & ",Branch_Code"
                l_SQL2 = l_SQL2 & ",'" & m_BRANCH_CODE & "'"
                l_SQL1 = l_SQL1 & ",ref_date"
                ' CDate throws for a null or unparsable ref_date, and the Catch turns that into
                ' X_Result. The text uses a month abbreviation, which keeps day and month apart
                ' when the server reads it.
                l_SQL2 = l_SQL2 & ",'" & Format(CDate(X_Dt.Rows(l_Tpv)("ref_date")), "dd-MMM-yyyy") & "'"
                l_SQL1 = l_SQL1 & ",party_cd"
                l_SQL2 = l_SQL2 & ",'" & m_Party_cd & "'"
                l_SQL1 = l_SQL1 & ",type"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("type").ToString.Trim.Replace("'", "''") & "'"
                l_SQL1 = l_SQL1 & ",remark"
                ' A blank remark is written as a single space rather than as an empty string.
                If X_Dt.Rows(l_Tpv)("remark").ToString.Trim = "" Then
                    l_SQL2 = l_SQL2 & ",' '"
                Else
                    l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("remark").ToString.Trim.Replace("'", "''") & "'"
                End If

                l_SQL1 = l_SQL1 & ",total_value"
                ' InvariantCulture keeps a decimal point in the SQL text. For example, 1234.5
                ' stays 1234.5 even under a culture that writes 1234,5, which would otherwise
                ' split into two values in the list.
                l_SQL2 = l_SQL2 & "," & Convert.ToString(M_Total_With_Other_Exp, System.Globalization.CultureInfo.InvariantCulture)

                l_SQL1 = l_SQL1 & ",Total_Value_Basic_Currency"
                l_SQL2 = l_SQL2 & "," & Convert.ToString(M_Total_Without_Other_Exp, System.Globalization.CultureInfo.InvariantCulture)

                l_SQL1 = l_SQL1 & ",cleared_amount"
                ' cleared_amount is always written as the number 0 by this method.
                l_SQL2 = l_SQL2 & ",0"

                l_SQL1 = l_SQL1 & ",user_name"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("user_name").ToString.Trim.Replace("'", "''") & "'"
                l_SQL1 = l_SQL1 & ",Currency_Short_Name"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("Currency_Short_Name").ToString.Trim.Replace("'", "''") & "'"
                l_SQL1 = l_SQL1 & ",Curr_Conv_Fac"
                ' Numeric header values go through M_Proc_Sql_Number and are written unquoted,
                ' unlike the quoted text columns around them.
                l_SQL2 = l_SQL2 & "," & M_Proc_Sql_Number(X_Dt.Rows(l_Tpv)("Curr_Conv_Fac"))
                l_SQL1 = l_SQL1 & ",EXTR_RATE_MULTIPAL"
                l_SQL2 = l_SQL2 & "," & M_Proc_Sql_Number(X_Dt.Rows(l_Tpv)("EXTR_RATE_MULTIPAL"))

                l_SQL1 = l_SQL1 & ",Discount"
                l_SQL2 = l_SQL2 & "," & M_Proc_Sql_Number(X_Dt.Rows(l_Tpv)("Discount"))

                l_SQL1 = l_SQL1 & ",Exporter_Ref"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("Exporter_Ref").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",BuyerPo_And_Date"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("BuyerPo_And_Date").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",Other_Ref"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("Other_Ref").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",VESSEL_FLLIGHT_NO"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("VESSEL_FLLIGHT_NO").ToString.Trim.Replace("'", "''") & "'"
                l_SQL1 = l_SQL1 & ",Port_Of_Loading"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("Port_Of_Loading").ToString.Trim.Replace("'", "''") & "'"
                l_SQL1 = l_SQL1 & ",Port_Of_Discharge"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("Port_Of_Discharge").ToString.Trim.Replace("'", "''") & "'"
                l_SQL1 = l_SQL1 & ",Final_Destination"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("Final_Destination").ToString.Trim.Replace("'", "''") & "'"
                l_SQL1 = l_SQL1 & ",Country_Origin_Goods"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("Country_Origin_Goods").ToString.Trim.Replace("'", "''") & "'"
                l_SQL1 = l_SQL1 & ",Other_Charge"
                ' Other_Charge is written as quoted text, not through M_Proc_Sql_Number like the
                ' other amounts.
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("Other_Charge").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",SalePer_Id"
                ' The Short id is written as an unquoted number.
                l_SQL2 = l_SQL2 & "," & CStr(m_SalePer_Id)
                l_SQL1 = l_SQL1 & ",Discount_Amount"
                l_SQL2 = l_SQL2 & "," & M_Proc_Sql_Number(X_Dt.Rows(l_Tpv)("Discount_Amount"))
                l_SQL1 = l_SQL1 & ",TERMS_OF_PAYMENT"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("TERMS_OF_PAYMENT").ToString.Trim.Replace("'", "''") & "'"
                l_SQL1 = l_SQL1 & ",cash_party_nm"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("cash_party_nm").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",TTYPE_CD"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"
                l_SQL1 = l_SQL1 & ",OPTICAL_REGULAR"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("OPTICAL_REGULAR").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",Cost_Center_Code"
                ' Comes from the cost center lookup in the check, not from the header row.
                l_SQL2 = l_SQL2 & ",'" & m_COST_CODE & "'"

                l_SQL1 = l_SQL1 & ",PRINT_DISCOUNT_Y_N"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("PRINT_DISCOUNT_Y_N").ToString.Trim.Replace("'", "''") & "'"


                l_SQL1 = l_SQL1 & ",BuyerPo_Date"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("BuyerPo_Date").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",Courier_code"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("Courier_code").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",Courier_Consignee_No"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("Courier_Consignee_No").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",W_R"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("W_R").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",VAT_OPTION"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("VAT_OPTION").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",POST"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("POST").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",Pay_Cash_Bank"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("Pay_Cash_Bank").ToString.Trim.Replace("'", "''") & "'"

                l_SQL1 = l_SQL1 & ",GST_AMT2"
                l_SQL2 = l_SQL2 & "," & M_Proc_Sql_Number(X_Dt.Rows(l_Tpv)("GST_AMT2"))

                l_SQL1 = l_SQL1 & ",TRN"
                l_SQL2 = l_SQL2 & ",'" & X_Dt.Rows(l_Tpv)("TRN").ToString.Trim.Replace("'", "''") & "'"
            Next
            ' The closing parenthesis ends the values list; the column list was already closed by
            ' the ") values(" that l_SQL2 starts with.
            l_SQL = l_SQL1 & l_SQL2 & ")"

            Call ExecuteSQL_Current_Session_NEW(l_SQL, l_str_Coll)
            ' Any text left in l_str_Coll after execution is treated as the error. Raising it
            ' inside the Try sends it to the Catch, which returns it as X_Result.
            If l_str_Coll.Trim() <> "" Then
                Err.Raise(999, 999, l_str_Coll)
            End If

            ' Runs only once the header insert reported no error, using the TTYPE_CD of the first
            ' header row. A False result is raised with whatever text ADDGIHEADER left in
            ' l_str_Coll.
            If ADDGIHEADER(X_Ref_No, X_Dt.Rows(0)("TTYPE_CD").ToString.Trim(), l_str_Coll) = False Then
                Err.Raise(999, "111", l_str_Coll)
            End If
        Catch ex As Exception
            ' Raised errors and thrown exceptions both end here, with the message in X_Result and
            ' a False return.
            X_Result = ex.Message
            Return False
        End Try
        Return True
    End Function


End Class
