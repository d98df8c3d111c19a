' Adds, modifies or deletes a party record from a JSON payload, keeping three tables in step under
' one party code: the party master ptmast, its ledger account in acccodemast and its place in the
' account tree in acccoderela. The method first checks the login state, the action word and the
' required JSON fields without touching the database. It then opens one connection and one
' transaction, on either the OleDb or the SqlClient objects depending on a shared flag. Inside the
' Try block every failure becomes an exception through Err.Raise, so the Catch rolls back, closes
' the connection and returns False with the message. On success it commits and returns True with a
' message, and M_Sql_Quote_Text escapes each text value spliced into the SQL.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Newtonsoft
Imports Newtonsoft.Json

Partial Public Class Transactions
    ''' <summary>
    ''' pAction must be ADD, MODIFY or DELETE. pJson must deserialize into model_Customer_Supplier.
    ''' The result text, whether a success or an error message, is always handed back through the
    ''' ByRef X_Return_String, and the Boolean tells the caller which kind it is.
    ''' </summary>
    Public Function M_Proc_AMD_Customer_Supplier(ByVal pAction As String, ByVal pJson As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean
        Dim dsResult As New DataSet
        Dim xSqlStrCmd As String = ""
        Dim xSqlStrCmdCol1 As String = ""
        Dim xSqlStrCmdCol As String = ""
        Dim M_ERR_STR As String = ""
        Dim dsTemp As New DataSet
        Dim xHistoryCode As Long
        Dim dsDate As New DataSet

        '<DormeFen Variables initialization>
        GalriNexVariables.M_CLIENT_Computer_IP = X_Computer_IP
        ' The client details are copied into the shared GalriNexVariables before any check runs,
        ' so they stay set even when the call is rejected.
        GalriNexVariables.M_CLIENT_ComputerName = X_ComputerName
        GalriNexVariables.M_CLIENT_Computer_User_Name = X_Computer_User_Name
        GalriNexVariables.M_CLIENT_MAC_ADDRESS = X_MAC_ADDRESS

        ' A failed login is reported with the login message itself. Every GoTo Exit_Failed in this
        ' method comes before the connection is opened, so there is never a transaction to roll
        ' back at that label.
        If GalriNexVariables.M_User_Login_Status_Succeed = False Then
            X_Return_String = GalriNexVariables.M_User_Login_Status_Message
            GoTo Exit_Failed
        End If
        ' A blank action and an unknown action get different messages. Both are compared after
        ' trimming, so " ADD " is accepted.
        If pAction.Trim = "" Then
            X_Return_String = "Please provide the Mode Of Action: ADD  OR  MODIFY OR DELETE"
            GoTo Exit_Failed
        End If
        If pAction.Trim = "ADD" Or pAction.Trim = "MODIFY" Or pAction.Trim = "DELETE" Then

        Else
            X_Return_String = "Your supplied Mode of Action : " & pAction.Trim & " is invalid     Valid Mode Of Action: ADD  OR  MODIFY   OR  DELETE"
            GoTo Exit_Failed
        End If
        ' The trimmed action word is kept in the shared variables for other code in the class to
        ' read.
        GalriNexVariables.M_Action_Tranactions = pAction.Trim

        ' This test repeats the one above on the stored copy. Because the earlier test already
        ' jumps out on any other word, execution always continues here, and the Else branch
        ' returns False directly without going through Exit_Failed.
        If GalriNexVariables.M_Action_Tranactions = "ADD" Or GalriNexVariables.M_Action_Tranactions = "MODIFY" Or GalriNexVariables.M_Action_Tranactions = "DELETE" Then
            'continue

        Else
            X_Return_String = "XML String not provided............!"
            Return False
        End If

        ' The user name is read from the shared login state, not from the JSON.
        If GalriNexVariables.M_User_Name.Trim = "" Then
            X_Return_String = "Please provide user name .........!"
            GoTo Exit_Failed
        End If
        '</DormeFen Variables initialization>

        '<<Data Declaration>>
        If pJson.Trim = "" Then
            X_Return_String = "Please provide json string .........!"
            GoTo Exit_Failed
        End If
        Dim model As New model_Customer_Supplier
        ' Each field read below comes from this deserialized model. Any field absent from the JSON
        ' keeps its default.
        model = JsonConvert.DeserializeObject(Of model_Customer_Supplier)(pJson)
        ' An empty hidden flag is given the value "O".
        If IsDBNull(model.hidden) Or model.hidden = "" Then
            model.hidden = "O"
        End If
        ' The branch code is required before any lookup. The lookup later may replace it with the
        ' code matched by code or by branch name.
        If IsDBNull(model.branch_code) Or model.branch_code = "" Then
            X_Return_String = "Please provide branch code .........!"
            GoTo Exit_Failed
        End If

        '<Required Data>
        If model.party_nm = "" Or model.city = "" Or model.country = "" Or model.code_gen_by = "" Or model.user_name = "" Then
            X_Return_String = "Please provide party name .........!"
            GoTo Exit_Failed

        End If
        If IsDBNull(model.for_acc_code_desc) Or model.for_acc_code_desc = "" Then
            If IsDBNull(model.for_acc_code) Or model.for_acc_code = "" Then
                X_Return_String = "Please provide Under Group Code .........!"
                GoTo Exit_Failed
            End If
        End If

        ' MODIFY and DELETE find the party by its existing code, so that code is required for
        ' them. ADD gets a generated code instead, so only ADD is checked for an account type of
        ' DEBITOR, CREDITOR, GENERAL or BANK and an active flag of A or I.
        If pAction <> "ADD" Then
            If model.party_Cd.Trim = "" Then
                X_Return_String = "Please provide party code for modify .........!"
                GoTo Exit_Failed
            End If
        Else

            If model.acc_type <> "DEBITOR" And model.acc_type <> "CREDITOR" And model.acc_type <> "GENERAL" And model.acc_type <> "BANK" Then
                X_Return_String = "Please provide right acc type .........!"
                GoTo Exit_Failed
            End If
            If model.active_InActive <> "A" And model.active_InActive <> "I" Then
                X_Return_String = "Please provide active(A)/inactive(I) status .........!"
                GoTo Exit_Failed
            End If

        End If

        ''</Required Data>
        Dim dsCustSupp As New DataSet
        ' Everything after this runs inside one transaction on the backend chosen by
        ' M_MS_Access_Database. The connection is opened before the Try, so if Open fails the
        ' exception goes to the caller rather than to the Catch below.
        If GalriNexVariables.M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            ' For the OleDb path, the transaction is bound to the shared command before that
            ' command gets its connection.
            mOleDBTransaction = mOleDBCnn.BeginTransaction()
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            ' The SqlClient transaction uses ReadCommitted and is kept in mSqlBeginTrans, which
            ' the Catch and the success path later roll back or commit.
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If

        Try
            If GalriNexVariables.M_MS_Sql_Database = True Then
                ' The server date query runs only when the SQL Server flag is set. Any error text
                ' it returns aborts the whole request through the Catch.
                dsDate = GetDataSet_FROM_CURRENT_SESSION_NEW("select getdate()", M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, M_ERR_STR)
                End If
            End If

            '<Duplicate Check>
            If pAction = "ADD" Then
                ' A new party name must not already exist in ptmast. The check runs before a code
                ' is generated, so a duplicate never consumes a code.
                xSqlStrCmd = "select party_nm from ptmast where party_nm='" & M_Sql_Quote_Text(model.party_nm) & "'"
                dsTemp = GetDataSet_FROM_CURRENT_SESSION_NEW(xSqlStrCmd, M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, M_ERR_STR)
                End If
                If dsTemp.Tables(0).Rows.Count > 0 Then
                    'Duplicate not allowed
                    Err.Raise(999, 999, "Duplicate party name found")
                End If
                ' The generated code becomes the key written to ptmast.party_cd, to
                ' acccodemast.acc_code and to acccoderela.acc_code in the inserts below.
                Dim xGenPartyCode As String = generate_party_cd(model.party_nm)
                model.party_Cd = xGenPartyCode

            End If

            If pAction = "ADD" Or pAction = "MODIFY" Then
                Dim M_customer_group_code As Short
                ' The customer group can be matched by code or by grp_desc name. A return of 0
                ' means no match, and the numeric code that was found overwrites what the caller
                ' sent.
                M_customer_group_code = is_Code_Numeric_Found_Against_Code_Or_Name(model.cust_grp_code, model.cust_grp_Name, "grp_desc", "grp_cd", "Cust_Grp_Mast", M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, M_ERR_STR)
                End If
                If M_customer_group_code = 0 Or IsDBNull(M_customer_group_code) Then
                    Err.Raise(999, 999, "Sorry supplied customer group code not found....!")
                Else
                    model.cust_grp_code = M_customer_group_code
                End If

                Dim xBranchCode As String
                ' The branch is matched by code or by short name. An empty result means no match,
                ' and the matched code replaces the supplied one before it is written.
                xBranchCode = is_Code_String_Found_Against_Code_Or_Name(model.branch_code, model.branch_name, "Branch_sname", "Branch_code", "tbl_branch_master", M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, M_ERR_STR)
                End If
                If xBranchCode.Trim = "" Then
                    Err.Raise(999, 999, "Sorry supplied Branch code not found....!")
                Else
                    model.branch_code = xBranchCode
                End If

                Dim xAcc_code As String
                ' The under group account is resolved from either its code or its description, and
                ' the trimmed code found replaces model.for_acc_code.
                xAcc_code = is_Code_String_Found_Against_Code_Or_Name(model.for_acc_code, model.for_acc_code_desc, "acc_code_desc", "acc_code", "acccodemast", M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, M_ERR_STR)
                End If
                If xAcc_code.Trim = "" Then
                    Err.Raise(999, 999, "Sorry Please provide for under group code / under group name....!")
                Else
                    model.for_acc_code = xAcc_code.Trim
                End If

                ' This confirms that the resolved group code is really present in acccodemast. The
                ' insert and update of acccoderela depend on that row.
                xSqlStrCmd = "select acc_code from acccodemast where acc_code='" & M_Sql_Quote_Text(model.for_acc_code) & "'"
                dsTemp = GetDataSet_FROM_CURRENT_SESSION_NEW(xSqlStrCmd, M_ERR_STR)
                If dsTemp Is Nothing Then
                    Err.Raise(999, 999, "Error while checking for acc code....!")
                End If
                If dsTemp.Tables(0).Rows.Count = 0 Then
                    Err.Raise(999, 999, "Sorry group code not found ....!")
                End If
            End If

            If pAction = "ADD" Then
                '<Insert ptmast table>
                xSqlStrCmd = ""
                xSqlStrCmdCol1 = ""
                ' The column list is built in xSqlStrCmd and the value list in xSqlStrCmdCol1, one
                ' pair at a time. Adding or removing a column therefore needs both lines changed
                ' together, or the values shift onto the wrong columns.
                xSqlStrCmd = "insert into ptmast("
                xSqlStrCmd = xSqlStrCmd & " party_cd"
                xSqlStrCmdCol1 = "'" & M_Sql_Quote_Text(model.party_Cd) & "'"
                xSqlStrCmd = xSqlStrCmd & ",party_nm"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.party_nm) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Alias_Name"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.alias_name) & "'"
                xSqlStrCmd = xSqlStrCmd & ",po_box_no"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.po_box_no) & "'"
                xSqlStrCmd = xSqlStrCmd & ",addl1"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.addl1) & "'"
                xSqlStrCmd = xSqlStrCmd & ",addl2"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.addl2) & "'"
                xSqlStrCmd = xSqlStrCmd & ",addl3"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.addl3) & "'"
                xSqlStrCmd = xSqlStrCmd & ",city"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.city) & "'"
                xSqlStrCmd = xSqlStrCmd & ",state"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.state) & "'"
                xSqlStrCmd = xSqlStrCmd & ",country"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.country) & "'"
                xSqlStrCmd = xSqlStrCmd & ",contact_person"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.contact_person) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Cust_Grp_Code"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & model.cust_grp_code & "'"
                xSqlStrCmd = xSqlStrCmd & ",res_phone"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.res_phone) & "'"
                xSqlStrCmd = xSqlStrCmd & ",off_phone"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.off_phone) & "'"
                xSqlStrCmd = xSqlStrCmd & ",fax_no"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.fax_no) & "'"
                xSqlStrCmd = xSqlStrCmd & ",email_no"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.email_no) & "'"
                xSqlStrCmd = xSqlStrCmd & ",mobile_no"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.mobile_no) & "'"
                xSqlStrCmd = xSqlStrCmd & ",acc_type"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.acc_type) & "'"
                xSqlStrCmd = xSqlStrCmd & ",excise_no"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.excise_no) & "'"
                xSqlStrCmd = xSqlStrCmd & ",gst_no"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.gst_no) & "'"
                xSqlStrCmd = xSqlStrCmd & ",cst_no"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.cst_no) & "'"
                xSqlStrCmd = xSqlStrCmd & ",payterm_cd"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.payterm_cd) & "'"
                xSqlStrCmd = xSqlStrCmd & ",CODE_GEN_BY"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.code_gen_by) & "'"
                xSqlStrCmd = xSqlStrCmd & ",op_val"
                ' Val turns the opening value text into a number written without quotes.
                ' Non-numeric text gives 0, and "12abc" gives 12.
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & "," & Val(model.op_val)
                xSqlStrCmd = xSqlStrCmd & ",USER_NAME"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.user_name) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Due_Period_Days"
                ' The due period goes through Val in the same way, so an empty value is stored as
                ' 0.
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & "," & Val(model.due_period_days)
                xSqlStrCmd = xSqlStrCmd & ",curr_code"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.curr_code) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Active_InActive"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.active_InActive) & "'"
                xSqlStrCmd = xSqlStrCmd & ",common"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.common) & "'"
                xSqlStrCmd = xSqlStrCmd & ",supplier_Code_no"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.supplier_code_no) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Branch_Code"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.branch_code) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Nationality"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.nationality) & "'"
                xSqlStrCmd = xSqlStrCmd & ",DOB"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.dob) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Remark"
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ",'" & M_Sql_Quote_Text(model.remark) & "'"
                xSqlStrCmd = xSqlStrCmd & ") values("
                xSqlStrCmdCol1 = xSqlStrCmdCol1 & ")"
                xSqlStrCmd = xSqlStrCmd & xSqlStrCmdCol1
                ExecuteSQL_Current_Session_NEW(xSqlStrCmd, M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, M_ERR_STR)
                End If

                '<Insert acccodemast table>
                xSqlStrCmd = "insert into acccodemast("
                xSqlStrCmd = xSqlStrCmd & " acc_code"
                xSqlStrCmd = xSqlStrCmd & ",acc_code_desc"
                xSqlStrCmd = xSqlStrCmd & ",OP_BAL_VAL"
                xSqlStrCmd = xSqlStrCmd & ",type_group_vendor"
                xSqlStrCmd = xSqlStrCmd & ",hidden"
                xSqlStrCmd = xSqlStrCmd & ")values("
                xSqlStrCmd = xSqlStrCmd & "'" & M_Sql_Quote_Text(model.party_Cd) & "',"
                xSqlStrCmd = xSqlStrCmd & "'" & M_Sql_Quote_Text(Trim(model.party_nm)) & "'"
                xSqlStrCmd = xSqlStrCmd & "," & Val(model.op_val)
                xSqlStrCmd = xSqlStrCmd & ",'V'"
                xSqlStrCmd = xSqlStrCmd & ",'O'"
                xSqlStrCmd = xSqlStrCmd & ")"
                ExecuteSQL_Current_Session_NEW(xSqlStrCmd, M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, M_ERR_STR)
                End If

                '<Insert acccoderela table>
                xSqlStrCmd = "select a.acc_code"
                xSqlStrCmd = xSqlStrCmd & ",level_text "
                xSqlStrCmd = xSqlStrCmd & " from acccoderela a "
                xSqlStrCmd = xSqlStrCmd & ",acccodemast b"
                xSqlStrCmd = xSqlStrCmd & " where a.acc_code = b.acc_code "
                xSqlStrCmd = xSqlStrCmd & " and a.acc_code = '" & M_Sql_Quote_Text(Trim(model.for_acc_code)) & "'"
                dsTemp = GetDataSet_FROM_CURRENT_SESSION_NEW(xSqlStrCmd, M_ERR_STR)
                If dsTemp.Tables(0).Rows.Count = 0 Then
                    Err.Raise(999, 999, "group code not found...")
                End If
                Dim xLevelTextDesc As String
                ' The child path is the parent path plus "-" plus the party code. For example, a
                ' parent level_text of "1-10" and the code P001 give "1-10-P001".
                xLevelTextDesc = dsTemp.Tables(0).Rows(0).Item("Level_Text").ToString.Trim & "-" & model.party_Cd
                xSqlStrCmd = "insert into acccoderela("
                xSqlStrCmd = xSqlStrCmd & " acc_code"
                xSqlStrCmd = xSqlStrCmd & ",for_acc_code"
                xSqlStrCmd = xSqlStrCmd & ",level_Text"
                xSqlStrCmd = xSqlStrCmd & ") values("
                xSqlStrCmd = xSqlStrCmd & "'" & M_Sql_Quote_Text(model.party_Cd) & "'"
                xSqlStrCmd = xSqlStrCmd & ",'" & M_Sql_Quote_Text(model.for_acc_code) & "'"
                xSqlStrCmd = xSqlStrCmd & ",'" & M_Sql_Quote_Text(xLevelTextDesc) & "'"
                xSqlStrCmd = xSqlStrCmd & ")"
                ExecuteSQL_Current_Session_NEW(xSqlStrCmd, M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, "error while inserting acccodere...")
                End If

            End If
            If pAction.Trim.ToUpper = "MODIFY" Then
                '<Modify ptmast table>
                xSqlStrCmd = "update ptmast "
                xSqlStrCmd = xSqlStrCmd & " set party_nm ='" & M_Sql_Quote_Text(Trim(model.party_nm)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Alias_Name='" & M_Sql_Quote_Text(Trim(model.alias_name)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",po_box_no='" & M_Sql_Quote_Text(Trim(model.po_box_no)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",addl1='" & M_Sql_Quote_Text(Trim(model.addl1)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",addl2='" & M_Sql_Quote_Text(Trim(model.addl2)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",addl3='" & M_Sql_Quote_Text(Trim(model.addl3)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",city ='" & M_Sql_Quote_Text(Trim(model.city)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",state='" & M_Sql_Quote_Text(Trim(model.state)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",country='" & M_Sql_Quote_Text(Trim(model.country)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",contact_person='" & M_Sql_Quote_Text(Trim(model.contact_person)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",res_phone='" & M_Sql_Quote_Text(Trim(model.res_phone)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",off_phone='" & M_Sql_Quote_Text(Trim(model.off_phone)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",fax_no='" & M_Sql_Quote_Text(Trim(model.fax_no)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",email_no='" & M_Sql_Quote_Text(Trim(model.email_no)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",acc_type ='" & M_Sql_Quote_Text(Trim(model.acc_type)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",excise_no = '" & M_Sql_Quote_Text(Trim(model.excise_no)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Branch_Code ='" & M_Sql_Quote_Text(Trim(model.branch_code)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",gst_no = '" & M_Sql_Quote_Text(Trim(model.gst_no)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",cst_no = '" & M_Sql_Quote_Text(Trim(model.cst_no)) & "'"
                ' The pay term and the customer group are written as bare numbers through Val,
                ' whereas the ADD path quotes them as text.
                xSqlStrCmd = xSqlStrCmd & ",payterm_cd = " & Val(model.payterm_cd)
                xSqlStrCmd = xSqlStrCmd & ",Cust_Grp_Code = " & Val(model.cust_grp_code)
                xSqlStrCmd = xSqlStrCmd & ",curr_code = '" & M_Sql_Quote_Text(Trim(model.curr_code)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Due_Period_Days = " & Val(model.due_period_days)
                xSqlStrCmd = xSqlStrCmd & ",Active_InActive = '" & M_Sql_Quote_Text(model.active_InActive) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Common = '" & M_Sql_Quote_Text(model.common) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Supplier_Code_No= '" & M_Sql_Quote_Text(Trim(model.supplier_code_no)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",mobile_no='" & M_Sql_Quote_Text(Trim(model.mobile_no)) & "'"
                xSqlStrCmd = xSqlStrCmd & ",Remark ='" & M_Sql_Quote_Text(Trim(model.remark)) & "'"
                xSqlStrCmd = xSqlStrCmd & " where party_cd ='" & M_Sql_Quote_Text(model.party_Cd) & "'"
                ExecuteSQL_Current_Session_NEW(xSqlStrCmd, M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, "error while inserting acccodere...")
                End If

                ' Name uniqueness is checked after the update, inside the transaction. A second
                ' row with the same name raises an error, and the Catch then rolls the update
                ' back.
                xSqlStrCmd = "select * from ptmast where party_nm = '" & M_Sql_Quote_Text(Trim(model.party_nm)) & "'"
                dsTemp = GetDataSet_FROM_CURRENT_SESSION_NEW(xSqlStrCmd, M_ERR_STR)
                If dsTemp.Tables(0).Rows.Count > 1 Then
                    Err.Raise(999, 999, "Duplicate Party Name Found.......!")
                End If
                '<Modify acccodemast table>
                xSqlStrCmd = "update acccodemast set acc_code_desc ='" & M_Sql_Quote_Text(Trim(model.party_nm)) & "'"
                xSqlStrCmd = xSqlStrCmd & "where acc_code ='" & M_Sql_Quote_Text(model.party_Cd) & "'"
                ExecuteSQL_Current_Session_NEW(xSqlStrCmd, M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, "error while updating cdmast.......!")
                End If
                'Update acccoderela
                Dim xAcc_Code As String = ""
                Dim xLevel_Text As String = ""
                ' The join again reads the chosen parent group's path, and the party's tree row is
                ' rebuilt from it. Moving a party to another group therefore updates both
                ' for_acc_code and level_text, for example to "2-05-P001" under a parent path of
                ' "2-05".
                xSqlStrCmd = "select a.acc_code,level_text from acccoderela a ,acccodemast b"
                xSqlStrCmd = xSqlStrCmd & " where a.acc_code = b.acc_code and "
                xSqlStrCmd = xSqlStrCmd & " a.acc_code = '" & M_Sql_Quote_Text(Trim(model.for_acc_code)) & "'"
                dsTemp = GetDataSet_FROM_CURRENT_SESSION_NEW(xSqlStrCmd, M_ERR_STR)
                If dsTemp.Tables(0).Rows.Count = 0 Then
                    Err.Raise(999, 999, "records not found at rela.......!")
                Else
                    xAcc_Code = dsTemp.Tables(0).Rows(0).Item("acc_code").ToString
                    xLevel_Text = dsTemp.Tables(0).Rows(0).Item("level_text").ToString.Trim & "-" & model.party_Cd
                End If
                xSqlStrCmd = "update acccoderela set "
                xSqlStrCmd = xSqlStrCmd & " for_acc_code = '" & M_Sql_Quote_Text(xAcc_Code) & "'"
                xSqlStrCmd = xSqlStrCmd & ",level_text = '" & M_Sql_Quote_Text(xLevel_Text) & "'"
                xSqlStrCmd = xSqlStrCmd & " where acc_code ='" & M_Sql_Quote_Text(model.party_Cd) & "'"
                ExecuteSQL_Current_Session_NEW(xSqlStrCmd, M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, "error while updating cdmast.......!")
                End If
                ' The history header must come back with a nonzero code. The two detail rows below
                ' are linked to that code, so a 0 stops the request before any detail is written.
                xHistoryCode = Insert_InTo_History_Header("acccodemast", "MODIFICATION", "acc_code = '" & M_Sql_Quote_Text(Trim(model.party_Cd)) & "'", M_ERR_STR, 0)
                If xHistoryCode = 0 Then
                    Err.Raise(999, 999, M_ERR_STR)
                End If
                If Insert_InTo_History_Detail("ACCCODERELA", "MODIFICATION", "acc_code = '" & M_Sql_Quote_Text(Trim(model.party_Cd)) & "'", M_ERR_STR, xHistoryCode) = False Then
                    Err.Raise(999, 999, M_ERR_STR)
                End If
                If Insert_InTo_History_Detail("ptmast", "MODIFICATION", "party_Cd = '" & M_Sql_Quote_Text(Trim(model.party_Cd)) & "'", M_ERR_STR, xHistoryCode) = False Then
                    Err.Raise(999, 999, M_ERR_STR)
                End If
            End If


            '<=mode of action=DELETE>
            If pAction.Trim.ToUpper = "DELETE" Then
                ' For a deletion only a history header is written, and it is written before the
                ' reference checks and deletes. Any later failure rolls it back along with
                ' everything else.
                xHistoryCode = Insert_InTo_History_Header("acccodemast", "DELETION", "acc_code = '" & M_Sql_Quote_Text(Trim(model.party_Cd)) & "'", M_ERR_STR, 0)
                If xHistoryCode = 0 Then
                    Err.Raise(999, 999, M_ERR_STR)
                End If
                ' The party cannot be deleted while GIISHEAD rows still point to it. Their ref_no
                ' values are listed in the error message.
                xSqlStrCmd = "SELECT ref_no,PARTY_cD FROM GIISHEAD WHERE PARTY_CD = '" & M_Sql_Quote_Text(model.party_Cd) & "'"
                dsTemp = GetDataSet_FROM_CURRENT_SESSION_NEW(xSqlStrCmd, M_ERR_STR)
                If dsTemp.Tables(0).Rows.Count > 0 Then
                    xSqlStrCmd = ""
                    For cntRow As Short = 0 To dsTemp.Tables(0).Rows.Count - 1
                        xSqlStrCmd = xSqlStrCmd & Trim(dsTemp.Tables(0).Rows(cntRow).Item("ref_no").ToString) & ","
                    Next
                    If xSqlStrCmd <> "" Then
                        ' The trailing comma left by the loop is removed, so "R1,R2," becomes
                        ' "R1,R2" in the message.
                        xSqlStrCmd = Mid(xSqlStrCmd, 1, Len(xSqlStrCmd) - 1)
                        M_ERR_STR = "Reference Exist at : " & xSqlStrCmd
                        Err.Raise(999, 999, M_ERR_STR)
                    End If
                End If
                ' A party used in Account_Transactions, either as acc_code or as ref_acc_code,
                ' also blocks the deletion.
                xSqlStrCmd = "select acc_code from Account_Transactions where acc_code = '" & M_Sql_Quote_Text(model.party_Cd) & "'" & " or " & "ref_acc_code = '" & M_Sql_Quote_Text(model.party_Cd) & "'"
                dsTemp = GetDataSet_FROM_CURRENT_SESSION_NEW(xSqlStrCmd, M_ERR_STR)
                If dsTemp.Tables(0).Rows.Count > 0 Then
                    M_ERR_STR = "Record Found In Account Transactions...........!"
                    Err.Raise(999, 999, M_ERR_STR)
                End If

                ' An entry in GIISOtherExpanse with this account code blocks the deletion as well.
                ' Only after all three checks pass are any rows removed.
                xSqlStrCmd = "SELECT ACC_CODE FROM GIISOtherExpanse WHERE ACC_CODE = '" & M_Sql_Quote_Text(model.party_Cd) & "'"
                dsTemp = GetDataSet_FROM_CURRENT_SESSION_NEW(xSqlStrCmd, M_ERR_STR)
                If dsTemp.Tables(0).Rows.Count > 0 Then
                    M_ERR_STR = "Record Found In Other expanse in Sale / Purchase...........!"
                    Err.Raise(999, 999, M_ERR_STR)
                End If

                'Delete ptmast
                xSqlStrCmd = "delete from ptmast where party_cd = '" & M_Sql_Quote_Text(model.party_Cd) & "'"
                ExecuteSQL_Current_Session_NEW(xSqlStrCmd, M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, "error while deleting reference 00001.......!")
                End If
                'Delete acccoderela
                xSqlStrCmd = "select * from  acccoderela where for_acc_code ='" & M_Sql_Quote_Text(model.party_Cd) & "'"
                ExecuteSQL_Current_Session_NEW(xSqlStrCmd, M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, "Error while deleting reference 00002.......!")
                End If
                xSqlStrCmd = "delete from  acccoderela where acc_code ='" & M_Sql_Quote_Text(model.party_Cd) & "'"
                ExecuteSQL_Current_Session_NEW(xSqlStrCmd, M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, "Error while deleting reference 00003.......!")
                End If
                xSqlStrCmd = "delete from  acccodemast where acc_code ='" & M_Sql_Quote_Text(model.party_Cd) & "'"
                ExecuteSQL_Current_Session_NEW(xSqlStrCmd, M_ERR_STR)
                If M_ERR_STR.Trim <> "" Then
                    Err.Raise(999, 999, "Error while deleting reference 00004.......!")
                End If

            End If

        Catch ex As Exception
            ' Any Err.Raise or other exception lands here. Datasets are released, the transaction
            ' of whichever backend was opened is rolled back, and the connection is closed before
            ' the message is returned.
            dsResult.Dispose()
            If dsTemp IsNot Nothing Then dsTemp.Dispose()
            If dsDate IsNot Nothing Then dsDate.Dispose()

            If GalriNexVariables.M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlBeginTrans.Rollback()
                dsResult.Dispose()
                If dsTemp IsNot Nothing Then dsTemp.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If

            ' The caller receives the exception text, which is the description passed to Err.Raise
            ' when the failure was raised in this method.
            X_Return_String = ex.Message
            Return False
        End Try

        ' This point is reached only when the Try block finished without an exception, so every
        ' statement is committed together.
        dsResult.Dispose()
        dsTemp.Dispose()
        dsDate.Dispose()

        If GalriNexVariables.M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If

        ' Only ADD reports the generated party code. The caller needs it, because the request
        ' carried no code.
        If pAction.Trim = "ADD" Then
            X_Return_String = "SuccessFully Addition Done...........!   Generated PartyCode : " & model.party_Cd
        ElseIf pAction = "MODIFY" Then
            X_Return_String = "SuccessFully Modification Done...........!"
        ElseIf pAction = "DELETE" Then
            X_Return_String = "SuccessFully Deletion Done...........!"

        End If
        Return True

' This label is reached only from the validation jumps, before any connection was opened, so
' nothing is rolled back here.
Exit_Failed:
        dsResult.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        Return False
    End Function

    ''' <summary>
    ''' Doubling each apostrophe keeps a value inside its quoted SQL literal, so "O'Brien" becomes
    ''' "O''Brien". Nothing is returned unchanged, and the &amp; concatenation at the call sites
    ''' then treats it as an empty string, giving ''.
    ''' </summary>
    Private Shared Function M_Sql_Quote_Text(ByVal pValue As String) As String
        If pValue Is Nothing Then
            Return pValue
        End If
        Return pValue.Replace("'", "''")
    End Function
End Class
