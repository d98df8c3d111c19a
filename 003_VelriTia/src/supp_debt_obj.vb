''' <summary>
''' Defines a flat record of party details (address, contacts, tax numbers, terms, opening balance,
''' branch and account fields) that serves both customers and suppliers. It also provides a
''' generator class that builds one such record filled with fixed sample values. The caller passes
''' an action string, and the generator returns a new record. "ADD" gives base sample text. "MODIFY"
''' gives the same record with " MODIFIED" appended to free-text fields. The customer and supplier
''' builders differ only in the account type, the account description and the party name they write.
''' </summary>
Public Class model_Customer_Supplier
    Public Property party_Cd As String
    Public Property party_nm As String
    Public Property addl1 As String
    Public Property addl2 As String
    Public Property addl3 As String
    Public Property city As String
    Public Property state As String
    Public Property country As String
    Public Property contact_person As String
    Public Property res_phone As String
    Public Property off_phone As String
    Public Property fax_no As String
    Public Property email_no As String
    Public Property mobile_no As String
    Public Property code_gen_by As String
    Public Property acc_type As String
    Public Property gst_no As String
    Public Property excise_no As String
    Public Property cst_no As String
    ''' <summary>
    ''' Payment term and due period are Short, so they hold -32768 to 32767; both generators leave
    ''' them at 0.
    ''' </summary>
    Public Property payterm_cd As Short
    Public Property due_period_days As Short
    Public Property op_date As Date
    ''' <summary>
    ''' Opening value and credit limit are Double; the samples set both to 0, so no opening balance
    ''' or limit is exercised.
    ''' </summary>
    Public Property op_val As Double
    Public Property user_name As String
    Public Property active_InActive As String
    Public Property hidden As String
    Public Property credit_limit As Double
    Public Property po_box_no As String
    Public Property curr_code As String
    ''' <summary>
    ''' Neither generator assigns common or cust_grp_code, so they keep their defaults: Nothing for
    ''' the string and 0 for the Short.
    ''' </summary>
    Public Property common As String
    Public Property cust_grp_code As Short
    Public Property cust_grp_Name As String
    ''' <summary>
    ''' This is the one property typed Object; both generators store an empty String in it, so at
    ''' runtime it holds a String here.
    ''' </summary>
    Public Property ref_code_given_by_cust As Object
    Public Property supplier_code_no As String
    Public Property alias_name As String
    Public Property branch_code As String
    ''' <summary>
    ''' branch_name and Opening_Bal_Refresh are never set by the generators, so they stay Nothing
    ''' while branch_code is filled.
    ''' </summary>
    Public Property branch_name As String
    Public Property Opening_Bal_Refresh As String
    ''' <summary>
    ''' Never assigned by either generator, so it stays 0.
    ''' </summary>
    Public Property sale_Executive_ID As Short
    Public Property pur_sale_Ttype As String
    Public Property credit_days_lock As String
    Public Property nationality As String
    Public Property dob As Date
    Public Property remark As String
    Public Property lpo_required As String
    ''' <summary>
    ''' c_date is not assigned anywhere in this file, so it keeps the Date type's default value,
    ''' unlike dob and op_date.
    ''' </summary>
    Public Property c_date As Date
    Public Property gender As String
    Public Property pos_Branch_Name As String
    Public Property pos_Sales_Executive As String
    ''' <summary>
    ''' for_acc_code is left Nothing by both generators; only its description is filled.
    ''' </summary>
    Public Property for_acc_code As String
    Public Property for_acc_code_desc As String
End Class
''' <summary>
''' Has no fields; each call builds and returns its own new record, so results from separate calls
''' share no state.
''' </summary>
Public Class generate_Data_ForSuppliar
    ''' <summary>
    ''' The action is compared with the exact strings "ADD" and "MODIFY" in two separate If blocks.
    ''' Any other value, including Nothing or an empty string, matches neither, and the method
    ''' returns an unfilled record.
    ''' </summary>
    Public Function m_proc_sample_json_data_for_customer(ByVal xAction As String) As model_Customer_Supplier
        Dim M_Data As New model_Customer_Supplier
        Try
            If xAction = "ADD" Then
                ' DEBITOR here and DEBTORS in for_acc_code_desc mark the record as a customer. The
                ' supplier builder writes CREDITOR and CREDITORS instead.
                M_Data.acc_type = "DEBITOR"
                M_Data.active_InActive = "A"
                M_Data.addl1 = "addl1"
                M_Data.addl2 = "addl2"
                M_Data.addl3 = "addl3"
                M_Data.alias_name = "alias name"
                M_Data.branch_code = "00002"
                M_Data.city = "city"
                M_Data.code_gen_by = "S"
                M_Data.contact_person = "Contact person"
                M_Data.country = "Country"
                M_Data.credit_days_lock = "No"
                M_Data.credit_limit = 0
                M_Data.cst_no = "cstno"
                M_Data.curr_code = "DHS"
                M_Data.cust_grp_Name = "COMMON"
                ' CDate converts the literal at run time, and the same value is used for dob and
                ' op_date in every branch of both methods.
                M_Data.dob = CDate("2000-01-01")
                M_Data.due_period_days = 0
                M_Data.email_no = "EMAIL NO"
                M_Data.excise_no = "EXCISE NO"
                M_Data.fax_no = "FAX NO"
                M_Data.for_acc_code_desc = "DEBTORS"
                M_Data.gender = "Male"
                M_Data.gst_no = "gst no"
                M_Data.hidden = "No"
                M_Data.lpo_required = "No"
                M_Data.mobile_no = "mobile no"
                M_Data.nationality = "indian"
                M_Data.off_phone = "opp phone"
                M_Data.op_date = CDate("2000-01-01")
                M_Data.op_val = 0
                ' The party code stays empty in both ADD and MODIFY, so neither sample identifies
                ' an existing party. A caller that needs a code has to set it afterwards.
                M_Data.party_Cd = ""
                M_Data.party_nm = "PARTY NAME"
                M_Data.payterm_cd = 0
                M_Data.pos_Branch_Name = ""
                M_Data.pos_Sales_Executive = ""
                M_Data.po_box_no = "po box"
                M_Data.pur_sale_Ttype = ""
                M_Data.ref_code_given_by_cust = ""
                M_Data.remark = "remark"
                M_Data.res_phone = "res phone"
                M_Data.state = "state"
                M_Data.supplier_code_no = ""
                M_Data.user_name = "sa"

            End If
            ' Matches the ADD branch field for field, except that free-text values gain a "
            ' MODIFIED" suffix. For example, addl1 becomes "addl1 MODIFIED" and party_nm becomes
            ' "PARTY NAME MODIFIED". Codes, flags, dates and numbers (branch_code, curr_code,
            ' hidden, credit_limit) keep their ADD values.
            If xAction = "MODIFY" Then
                M_Data.acc_type = "DEBITOR"
                M_Data.active_InActive = "A"
                M_Data.addl1 = "addl1 MODIFIED"
                M_Data.addl2 = "addl2 MODIFIED"
                M_Data.addl3 = "addl3 MODIFIED"
                M_Data.alias_name = "alias name MODIFIED"
                M_Data.branch_code = "00002"
                M_Data.city = "city MODIFIED"
                M_Data.code_gen_by = "S"
                M_Data.contact_person = "Contact person MODIFIED"
                M_Data.country = "Country MODIFIED"
                M_Data.credit_days_lock = "No"
                M_Data.credit_limit = 0
                M_Data.cst_no = "cstno MODIFIED"
                M_Data.curr_code = "DHS"
                M_Data.cust_grp_Name = "COMMON"
                M_Data.dob = CDate("2000-01-01")
                M_Data.due_period_days = 0
                M_Data.email_no = "EMAIL NO MODIFIED"
                M_Data.excise_no = "EXCISE NO MODIFIED"
                M_Data.fax_no = "FAX NO MODIFIED"
                M_Data.for_acc_code_desc = "DEBTORS"
                M_Data.gender = "Male"
                M_Data.gst_no = "gst no MODIFIED"
                M_Data.hidden = "No"
                M_Data.lpo_required = "No"
                M_Data.mobile_no = "mobile no MODIFIED"
                M_Data.nationality = "indian MODIFIED"
                M_Data.off_phone = "opp phone MODIFIED"
                M_Data.op_date = CDate("2000-01-01")
                M_Data.op_val = 0
                M_Data.party_Cd = ""
                M_Data.party_nm = "PARTY NAME MODIFIED"
                M_Data.payterm_cd = 0
                M_Data.pos_Branch_Name = ""
                M_Data.pos_Sales_Executive = ""
                M_Data.po_box_no = "po box MODIFIED"
                M_Data.pur_sale_Ttype = ""
                M_Data.ref_code_given_by_cust = ""
                M_Data.remark = "remark MODIFIED"
                M_Data.res_phone = "res phone MODIFIED"
                M_Data.state = "state MODIFIED"
                M_Data.supplier_code_no = ""
                M_Data.user_name = "sa"

            End If

        Catch ex As Exception
            ' Any exception raised while filling the record is shown in a message box rather than
            ' rethrown. Execution then falls through to the Return, so the caller gets whatever
            ' fields were set before the failure. The message text and ex.Message are joined
            ' directly.
            MsgBox("Error at m_proc_sample_json_data_for_customer while create test model for customer" & ex.Message)

        Finally

        End Try
        ' Returned outside the Try, so the result is never Nothing: it is the new record, filled
        ' or not.
        Return M_Data
    End Function
    ''' <summary>
    ''' Same structure and fields as the customer builder. Only acc_type "CREDITOR",
    ''' for_acc_code_desc "CREDITORS" and party_nm "TEST SUPPLIER TEST" differ.
    ''' </summary>
    Public Function m_proc_sample_json_data_for_SUPPLIER(ByVal xAction As String) As model_Customer_Supplier
        Dim M_Data As New model_Customer_Supplier
        Try
            If xAction = "ADD" Then
                M_Data.acc_type = "CREDITOR"
                M_Data.active_InActive = "A"
                M_Data.addl1 = "addl1"
                M_Data.addl2 = "addl2"
                M_Data.addl3 = "addl3"
                M_Data.alias_name = "alias name"
                M_Data.branch_code = "00002"
                M_Data.city = "city"
                M_Data.code_gen_by = "S"
                M_Data.contact_person = "Contact person"
                M_Data.country = "Country"
                M_Data.credit_days_lock = "No"
                M_Data.credit_limit = 0
                M_Data.cst_no = "cstno"
                M_Data.curr_code = "DHS"
                M_Data.cust_grp_Name = "COMMON"
                M_Data.dob = CDate("2000-01-01")
                M_Data.due_period_days = 0
                M_Data.email_no = "EMAIL NO"
                M_Data.excise_no = "EXCISE NO"
                M_Data.fax_no = "FAX NO"
                M_Data.for_acc_code_desc = "CREDITORS"
                M_Data.gender = "Male"
                M_Data.gst_no = "gst no"
                M_Data.hidden = "No"
                M_Data.lpo_required = "No"
                M_Data.mobile_no = "mobile no"
                M_Data.nationality = "indian"
                M_Data.off_phone = "opp phone"
                M_Data.op_date = CDate("2000-01-01")
                M_Data.op_val = 0
                M_Data.party_Cd = ""
                M_Data.party_nm = "TEST SUPPLIER TEST"
                M_Data.payterm_cd = 0
                M_Data.pos_Branch_Name = ""
                M_Data.pos_Sales_Executive = ""
                M_Data.po_box_no = "po box"
                M_Data.pur_sale_Ttype = ""
                M_Data.ref_code_given_by_cust = ""
                M_Data.remark = "remark"
                M_Data.res_phone = "res phone"
                M_Data.state = "state"
                M_Data.supplier_code_no = ""
                M_Data.user_name = "sa"

            End If
            ' As in the customer builder, MODIFY appends " MODIFIED" to free-text fields. For
            ' example, party_nm becomes "TEST SUPPLIER TEST MODIFIED". Codes, flags, dates and
            ' numbers are unchanged.
            If xAction = "MODIFY" Then
                M_Data.acc_type = "CREDITOR"
                M_Data.active_InActive = "A"
                M_Data.addl1 = "addl1 MODIFIED"
                M_Data.addl2 = "addl2 MODIFIED"
                M_Data.addl3 = "addl3 MODIFIED"
                M_Data.alias_name = "alias name MODIFIED"
                M_Data.branch_code = "00002"
                M_Data.city = "city MODIFIED"
                M_Data.code_gen_by = "S"
                M_Data.contact_person = "Contact person MODIFIED"
                M_Data.country = "Country MODIFIED"
                M_Data.credit_days_lock = "No"
                M_Data.credit_limit = 0
                M_Data.cst_no = "cstno MODIFIED"
                M_Data.curr_code = "DHS"
                M_Data.cust_grp_Name = "COMMON"
                M_Data.dob = CDate("2000-01-01")
                M_Data.due_period_days = 0
                M_Data.email_no = "EMAIL NO MODIFIED"
                M_Data.excise_no = "EXCISE NO MODIFIED"
                M_Data.fax_no = "FAX NO MODIFIED"
                M_Data.for_acc_code_desc = "CREDITORS"
                M_Data.gender = "Male"
                M_Data.gst_no = "gst no MODIFIED"
                M_Data.hidden = "No"
                M_Data.lpo_required = "No"
                M_Data.mobile_no = "mobile no MODIFIED"
                M_Data.nationality = "indian MODIFIED"
                M_Data.off_phone = "opp phone MODIFIED"
                M_Data.op_date = CDate("2000-01-01")
                M_Data.op_val = 0
                M_Data.party_Cd = ""
                M_Data.party_nm = "TEST SUPPLIER TEST MODIFIED"
                M_Data.payterm_cd = 0
                M_Data.pos_Branch_Name = ""
                M_Data.pos_Sales_Executive = ""
                M_Data.po_box_no = "po box MODIFIED"
                M_Data.pur_sale_Ttype = ""
                M_Data.ref_code_given_by_cust = ""
                M_Data.remark = "remark MODIFIED"
                M_Data.res_phone = "res phone MODIFIED"
                M_Data.state = "state MODIFIED"
                M_Data.supplier_code_no = ""
                M_Data.user_name = "sa"

            End If

        Catch ex As Exception
            ' Errors are handled as in the customer builder: the message box is shown and the
            ' record built so far is still returned.
            MsgBox("Error at m_proc_sample_json_data_for_customer while create test model for customer" & ex.Message)

        Finally

        End Try
        ' The caller always receives a new record, even for an unrecognised action.
        Return M_Data
    End Function
End Class
