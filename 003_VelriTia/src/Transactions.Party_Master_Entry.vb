' Adds or modifies a party record from the first row of an XML payload and reports the outcome in
' X_Return_String with a Boolean result. Login state, request device, action, user name, XML and
' the required party fields are checked before any connection opens, and each failure jumps to
' EventExitSub. After that, the shared mOleDBCnn, mOleDBTransaction and mOleDBCommand fields carry
' one transaction. Inside it, ADD writes ptmast, acccodemast and acccoderela rows, and MODIFY
' updates ptmast and the acccodemast description. Any error raised inside the Try is caught,
' rolled back and returned as the message, and SqlNumber checks every numeric field first.
Imports System.Data.SqlClient
Imports System.Data.DataTableExtensions
Imports System.Math
Imports System
Imports Newtonsoft.Json
Partial Public Class Transactions

    ''' <summary>
    ''' Returns True only after a commit. Every failure returns False with the reason in
    ''' X_Return_String. X_Request_Device_From is passed ByRef but is only read here.
    ''' </summary>
    Public Function M_Proc_PtMast_Master_Entry(ByVal pAction As String, _
                                 ByVal pXML As String, _
                                 ByVal X_ComputerName As String, _
                                ByVal X_Computer_IP As String, _
                                ByVal X_MAC_ADDRESS As String, _
                                ByVal X_Computer_User_Name As String, _
                                ByRef X_Request_Device_From As String, _
                                ByRef X_Return_String As String) As Boolean
        Dim DS As New DataSet
        Dim SQLQuery As String = ""
        Dim pXmlText As String = ""
        Dim mPartyCd As String = ""
        Dim mErrorString As String = ""
        Dim mCust_Grp As Integer = 0
        Dim mOleArrayOpen As Boolean = False
        Dim mPartyNmCheck As String
        Dim DsTemp As New DataSet
        Dim pDocNo As String = ""
        Dim mInsert_Sql As String = "xmlSchema"
        Dim mOpToInsert As Boolean = False
        Dim mSalExe_Id As Integer = 0
        ' The client details are copied into the shared M_CLIENT_* fields before any check, so
        ' they hold this caller's values even when the call fails.
        M_CLIENT_Computer_IP = X_Computer_IP
        M_CLIENT_ComputerName = X_ComputerName
        M_CLIENT_Computer_User_Name = X_Computer_User_Name
        M_CLIENT_MAC_ADDRESS = X_MAC_ADDRESS
        ' A login must already have set M_User_Login_Status_Succeed, because this method does not
        ' log in itself.
        If M_User_Login_Status_Succeed = False Then
            X_Return_String = "User Loign failed " & vbCrLf
            GoTo EventExitSub
        End If
        ' The device value is trimmed and compared case-sensitively against exactly two values, so
        ' "POS" and "BACKOFFICE" pass but "pos" is rejected.
        If X_Request_Device_From.Trim = "" Then
            X_Return_String = "Sorry request device information not provided"
            GoTo EventExitSub
        End If
        If X_Request_Device_From.Trim = "POS" Or X_Request_Device_From.Trim = "BACKOFFICE" Then
        Else
            X_Return_String = "Sorry request device information : " & X_Request_Device_From & " not valid.....!"
            GoTo EventExitSub
        End If

        ' The action is compared case-sensitively, so "Add" or "modify" fail the check below even
        ' though later checks call ToUpper.
        If pAction.Trim = "" Then
            X_Return_String = "Please provide the Mode Of Action: ADD  OR  MODIFY   OR  DELETE" & vbCrLf
            GoTo EventExitSub
        End If
        If pAction.Trim = "ADD" Or _
        pAction.Trim = "MODIFY" Or _
        pAction.Trim = "DELETE" Then
        Else
            X_Return_String = "Your supplied Mode of Action : " & pAction.Trim & " is invalid " & vbCrLf & _
               "Valid Mode Of Action: ADD  OR  MODIFY   OR  DELETE" & vbCrLf
            GoTo EventExitSub
        End If
        ' From here on pAction is compared without trimming, so it is trimmed here once.
        pAction = pAction.Trim
        M_Action_Tranactions = pAction
        ' This repeats the action check on the trimmed value. It returns directly instead of
        ' jumping to EventExitSub, so none of the dispose steps there run on this path.
        If M_Action_Tranactions = "ADD" Or _
           M_Action_Tranactions = "MODIFY" Or _
           M_Action_Tranactions = "DELETE" Then
        Else
            X_Return_String = "XML String not provided............!"
            M_Proc_PtMast_Master_Entry = False
            Exit Function
        End If
        ' M_User_Name is a shared field that must already be set. The USER_NAME written to ptmast
        ' comes from the XML, not from this field.
        If M_User_Name.Trim = "" Then
            X_Return_String = "Please provide user name .........!" & vbCrLf
            GoTo EventExitSub
        End If
        If pXML.Trim = "" Then
            X_Return_String = "Please provide XML string ..........!" & vbCrLf
            GoTo EventExitSub
        End If
        Dim LocalDs As New DataSet
        ' Only Tables(0).Rows(0) is read from here on, so any further rows or tables in the XML
        ' are ignored.
        DS = M_Proc_XML_TO_DataSet(pXML)
        If DS Is Nothing Then
            X_Return_String = "Error while creating Dataset............!" & vbCrLf
            GoTo EventExitSub
        End If
        If DS.Tables.Count = 0 Then
            X_Return_String = "Error no any table created............!" & vbCrLf
            GoTo EventExitSub
        End If
        If DS.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Data not given............!" & vbCrLf
            GoTo EventExitSub
        End If

        ' These column reads happen before the Try. If the XML table has no PARTY_NM, CITY or
        ' COUNTRY column, the indexer throws out to the caller instead of returning False.
        If DS.Tables(0).Rows(0)("PARTY_NM").ToString.Trim = "" Then
            X_Return_String = "Please Provide Party Name............!" & vbCrLf
            GoTo EventExitSub
        End If
        If DS.Tables(0).Rows(0)("CITY").ToString.Trim = "" Then
            X_Return_String = "Please Provide City Name............!" & vbCrLf
            GoTo EventExitSub
        End If
        If DS.Tables(0).Rows(0)("COUNTRY").ToString.Trim = "" Then
            X_Return_String = "Please Provide Country Name............!" & vbCrLf
            GoTo EventExitSub
        End If
        Dim pXML_Dsds As New DataSet
        '----------------------------------------------------------------------------
        '
        'Before Opening Transaction that Connection should be closed 
        'This is Very Important.....................
        '
        '-----------------------------------------------------------------------------
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        '-------------------------------------------------------------
        ' OPEN THE TRANSACTION ONCE OPEN THE CONNECTION
        '
        '*************************************************************
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        ' Both the transaction and the connection are assigned to the shared command, and
        ' mOleArrayOpen then records that there is a transaction to roll back.
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn
        mOleArrayOpen = True
        Try
            '----------------------------------------------------------------------------
            'TAKE LOCAL DATASET NAD FETCH THE DATA CODING SHOULD BE DONE INSIDE TRY--CATCH BLOCK
            '-----------------------------------------------------------------------------
            If Not DS.Tables(0).Rows(0)("Cust_Grp_Name").ToString.Trim = "" Then
                SQLQuery = "select grp_cd from Cust_Grp_Mast where grp_desc='" & SqlText(DS.Tables(0).Rows(0)("Cust_Grp_Name").ToString.Trim) & "'"
                DsTemp = GetDataSet_FROM_CURRENT_SESSION(SQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, "111", mErrorString)
                End If
                If DsTemp.Tables(0).Rows.Count = 0 Then
                    Err.Raise(999, "111", "Customer Group not available")
                End If
                ' If several groups share the description, the first returned row's grp_cd is
                ' used. CInt throws if that value is not numeric, which the Catch turns into a
                ' rollback.
                mCust_Grp = CInt(DsTemp.Tables(0).Rows(0)(0).ToString.Trim)
            Else
                SQLQuery = "select grp_cd from Cust_Grp_Mast where grp_desc='COMMON'"
                DsTemp = GetDataSet_FROM_CURRENT_SESSION(SQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, "111", mErrorString)
                End If
                If DsTemp.Tables(0).Rows.Count = 0 Then
                    Err.Raise(999, "111", "Customer Group not available")
                End If
                mCust_Grp = CInt(DsTemp.Tables(0).Rows(0)(0).ToString.Trim)
            End If
            ' Takes the lowest SalePer_Id, or 0 when the table is empty. The Sale_Executive_ID
            ' written below is read from the XML instead.
            SQLQuery = "select top 1 SalePer_Id from Ptmast_SalesExecutavieMast order by SalePer_Id asc"
            DsTemp = GetDataSet_FROM_CURRENT_SESSION(SQLQuery, mErrorString)
            If mErrorString.Trim <> "" Then
                Err.Raise(999, "111", mErrorString)
            End If
            If DsTemp.Tables(0).Rows.Count = 0 Then
                mSalExe_Id = 0
            Else
                mSalExe_Id = CInt(DsTemp.Tables(0).Rows(0)("SalePer_Id"))
            End If
            ' ADD builds a new code from the party name, while MODIFY and DELETE take PARTY_CD as
            ' supplied in the XML.
            If pAction = "ADD" Then
                mPartyCd = M_Proc_PtMast_AccCodeMast_GenPartyCD(DS.Tables(0).Rows(0)("Party_Nm").ToString)
            Else
                mPartyCd = DS.Tables(0).Rows(0)("PARTY_CD").ToString.Trim
            End If
            If DS.Tables(0).Rows(0)("Party_Nm").ToString.Trim = "" Then
                Err.Raise(999, "111", "Please Provide Party Name")
            End If
            ' ADD refuses three kinds of duplicate before writing anything: an existing account
            ' code, an account description equal to the party name, and, only when a mobile number
            ' is given, an existing ptmast row with that number.
            If pAction = "ADD" Then
                SQLQuery = "select acc_code from acccodemast where acc_code='" & SqlText(mPartyCd) & "'"
                DsTemp = GetDataSet_FROM_CURRENT_SESSION(SQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, "111", mErrorString)
                End If
                If DsTemp.Tables(0).Rows.Count > 0 Then
                    mErrorString = "Sorry Party Cd : " & mPartyCd & " already available"
                    Err.Raise(999, "111", mErrorString)
                End If
                SQLQuery = "select acc_code_desc from acccodemast where acc_code_desc='" & SqlText(DS.Tables(0).Rows(0)("Party_Nm").ToString.Trim) & "'"
                DsTemp = GetDataSet_FROM_CURRENT_SESSION(SQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, "111", mErrorString)
                End If
                If DsTemp.Tables(0).Rows.Count > 0 Then
                    mErrorString = "Sorry Party Name : " & DS.Tables(0).Rows(0)("Party_Nm").ToString.Trim & " already available"
                    Err.Raise(999, "111", mErrorString)
                End If
                If Not DS.Tables(0).Rows(0)("MOBILE_NO").ToString.Trim = "" Then
                    SQLQuery = "select party_Nm from ptmast where MOBILE_NO='" & SqlText(DS.Tables(0).Rows(0)("MOBILE_NO").ToString.Trim) & "'"
                    DsTemp = GetDataSet_FROM_CURRENT_SESSION(SQLQuery, mErrorString)
                    If mErrorString.Trim <> "" Then
                        Err.Raise(999, "111", mErrorString)
                    End If
                    If DsTemp.Tables(0).Rows.Count > 0 Then
                        mErrorString = "Sorry Mobile Number : " & DS.Tables(0).Rows(0)("MOBILE_NO").ToString.Trim & " already available"
                        Err.Raise(999, "111", mErrorString)
                    End If
                End If
                ' The column list and the values appended below must stay in the same order. Both
                ' have 44 entries, from party_cd to POS_Sales_Executive.
                SQLQuery = " insert into ptmast("
                SQLQuery = SQLQuery & " party_cd"
                SQLQuery = SQLQuery & ",party_nm"
                SQLQuery = SQLQuery & ",Alias_Name"
                SQLQuery = SQLQuery & ",po_box_no"
                SQLQuery = SQLQuery & ",addl1"
                SQLQuery = SQLQuery & ",addl2"
                SQLQuery = SQLQuery & ",addl3"
                SQLQuery = SQLQuery & ",city"
                SQLQuery = SQLQuery & ",state"
                SQLQuery = SQLQuery & ",country"
                SQLQuery = SQLQuery & ",contact_person"
                SQLQuery = SQLQuery & ",Cust_Grp_Code"
                SQLQuery = SQLQuery & ",res_phone"
                SQLQuery = SQLQuery & ",off_phone"
                SQLQuery = SQLQuery & ",fax_no"
                SQLQuery = SQLQuery & ",email_no"
                SQLQuery = SQLQuery & ",mobile_no"
                SQLQuery = SQLQuery & ",acc_type"
                SQLQuery = SQLQuery & ",Ref_Code_Given_By_Cust"
                SQLQuery = SQLQuery & ",excise_no"
                SQLQuery = SQLQuery & ",cst_no"
                SQLQuery = SQLQuery & ",payterm_cd"
                SQLQuery = SQLQuery & ",CODE_GEN_BY"
                SQLQuery = SQLQuery & ",op_val"
                SQLQuery = SQLQuery & ",USER_NAME"
                SQLQuery = SQLQuery & ",Due_Period_Days"
                SQLQuery = SQLQuery & ",Credit_Limit"
                SQLQuery = SQLQuery & ",Active_InActive"
                SQLQuery = SQLQuery & ",common"
                SQLQuery = SQLQuery & ",Branch_Code"
                SQLQuery = SQLQuery & ",Sale_Executive_ID"
                SQLQuery = SQLQuery & ",Credit_Days_Lock"
                SQLQuery = SQLQuery & ",GST_NO"
                SQLQuery = SQLQuery & ",Hidden"
                SQLQuery = SQLQuery & ",curr_code"
                SQLQuery = SQLQuery & ",Supplier_Code_No"
                SQLQuery = SQLQuery & ",Opening_Bal_Refresh"
                SQLQuery = SQLQuery & ",PUR_SALE_TTYPE"
                SQLQuery = SQLQuery & ",Nationality"
                SQLQuery = SQLQuery & ",DOB"
                SQLQuery = SQLQuery & ",C_Date"
                SQLQuery = SQLQuery & ",Gender"
                SQLQuery = SQLQuery & ",POS_Branch_Name"
                SQLQuery = SQLQuery & ",POS_Sales_Executive"
                SQLQuery = SQLQuery & ") values ("


                ' Every XML column read by name here must exist. A missing one makes the DataRow
                ' indexer throw, and the Catch rolls back and returns that exception's message.
                SQLQuery = SQLQuery & " '" & SqlText(mPartyCd) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("party_nm").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("Alias_Name").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("po_box_no").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("addl1").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("addl2").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("addl3").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("city").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("state").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("country").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("contact_person").ToString.Trim) & "'"
                ' The customer group code is written unquoted as an integer, unlike the quoted
                ' text fields around it.
                SQLQuery = SQLQuery & "," & mCust_Grp
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("res_phone").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("off_phone").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("fax_no").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("email_no").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("mobile_no").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("acc_type").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("Ref_Code_Given_By_Cust").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("excise_no").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("cst_no").ToString.Trim) & "'"
                ' Numeric fields pass through SqlNumber and are written unquoted. A blank or
                ' non-numeric payterm_cd, op_val, Due_Period_Days, Credit_Limit or
                ' Sale_Executive_ID aborts the whole ADD.
                SQLQuery = SQLQuery & "," & SqlNumber(DS.Tables(0).Rows(0)("payterm_cd").ToString.Trim)
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("CODE_GEN_BY").ToString.Trim) & "'"
                SQLQuery = SQLQuery & "," & SqlNumber(DS.Tables(0).Rows(0)("op_val").ToString.Trim)
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("USER_NAME").ToString.Trim) & "'"
                SQLQuery = SQLQuery & "," & SqlNumber(DS.Tables(0).Rows(0)("Due_Period_Days").ToString.Trim)
                SQLQuery = SQLQuery & "," & SqlNumber(DS.Tables(0).Rows(0)("Credit_Limit").ToString.Trim)
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("Active_InActive").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("common").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("Branch_Code").ToString.Trim) & "'"
                SQLQuery = SQLQuery & "," & SqlNumber(DS.Tables(0).Rows(0)("Sale_Executive_ID").ToString.Trim)
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("Credit_Days_Lock").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("GST_NO").ToString.Trim) & "'"
                ' These five values are not read from the XML. Hidden, Supplier_Code_No and
                ' PUR_SALE_TTYPE are empty, curr_code comes from M_Company_Data, and
                ' Opening_Bal_Refresh is 'N'.
                SQLQuery = SQLQuery & ",''"
                SQLQuery = SQLQuery & ",'" & M_Company_Data.Curr_Code & "'"
                SQLQuery = SQLQuery & ",''"
                SQLQuery = SQLQuery & ",'N'"
                SQLQuery = SQLQuery & ",''"
                If M_MS_Access_Database = True Then
                    ' For MS Access every empty literal '' becomes a single space ' '. Each literal
                    ' is read whole, so a quote doubled inside a value, as in 'O''Brien', stays as
                    ' it is. The replace covers only the statement built so far, so Nationality,
                    ' DOB, C_Date, Gender and the POS columns appended after it are not changed by it.
                    SQLQuery = System.Text.RegularExpressions.Regex.Replace(SQLQuery, "'(?:[^']|'')*'", Function(m) If(m.Value = "''", "' '", m.Value))
                End If
                ' Nationality and DOB are optional on ADD. When their column is absent, ' ' and
                ' '01-01-1900' are written instead.
                If DS.Tables(0).Columns.IndexOf("Nationality") >= 0 Then
                    SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("Nationality").ToString.Trim) & "'"
                Else
                    SQLQuery = SQLQuery & ",' '"
                End If
                If DS.Tables(0).Columns.IndexOf("DOB") >= 0 Then
                    ' A given DOB is written as dd-MMM-yyyy in the invariant culture, for example
                    ' "05-Mar-1990" whatever the server's culture. A missing column writes 01-01-1900 instead.
                    SQLQuery = SQLQuery & ",'" & CDate(DS.Tables(0).Rows(0)("DOB")).ToString("dd-MMM-yyyy", Globalization.CultureInfo.InvariantCulture) & "'"
                Else
                    SQLQuery = SQLQuery & ",'01-01-1900'"
                End If

                ' The creation date is Now written as dd-MMM-yyyy HH:mm:ss in the invariant culture.
                SQLQuery = SQLQuery & ",'" & Now.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"
                ' Gender and the two POS columns have no column check, so the XML table must
                ' always include them.
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("Gender").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("POS_Branch_Name").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("POS_Sales_Executive").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ")"
                ' Any error text that the helper reports is raised. The Catch then rolls back the
                ' transaction, which is why the three inserts need no undo steps of their own.
                ExecuteSQL_Current_Session(SQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, "111", mErrorString)
                End If

                ' Each new party also gets an account row with the same code, the party name as
                ' its description, and fixed values 0, 'V' and 'O'.
                SQLQuery = "insert into acccodemast("
                SQLQuery = SQLQuery & "acc_code"
                SQLQuery = SQLQuery & ",acc_code_desc"
                SQLQuery = SQLQuery & ",OP_BAL_VAL"
                SQLQuery = SQLQuery & ",type_group_vendor"
                SQLQuery = SQLQuery & ",hidden"
                SQLQuery = SQLQuery & ")values("
                SQLQuery = SQLQuery & " '" & SqlText(mPartyCd) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(DS.Tables(0).Rows(0)("party_nm").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",0"
                SQLQuery = SQLQuery & ",'V'"
                SQLQuery = SQLQuery & ",'O'"
                SQLQuery = SQLQuery & ")"
                ExecuteSQL_Current_Session(SQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, "111", mErrorString)
                End If


                Dim mForLevel_AccCode As String = ""
                Dim mForLevel_Text As String = ""
                ' Finds the parent account named by FOR_ACC_CODE together with its level text. The
                ' parent must already have an acccoderela row, or the ADD fails and rolls back.
                SQLQuery = "select "
                SQLQuery = SQLQuery & " a.acc_code"
                SQLQuery = SQLQuery & ",level_text "
                SQLQuery = SQLQuery & " from acccoderela a "
                SQLQuery = SQLQuery & ",acccodemast b"
                SQLQuery = SQLQuery & " where a.acc_code = b.acc_code "
                SQLQuery = SQLQuery & " and b.ACC_CODE = '" & SqlText(DS.Tables(0).Rows(0)("FOR_ACC_CODE").ToString.Trim) & "'"
                DsTemp = GetDataSet_FROM_CURRENT_SESSION(SQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, "111", mErrorString)
                End If
                If DsTemp.Tables(0).Rows.Count = 0 Then
                    Err.Raise(999, "111", "Error generated while taking reference of Level")
                Else
                    mForLevel_AccCode = DsTemp.Tables(0).Rows(0)("ACC_CODE").ToString.Trim
                    ' The new level text is the parent's text plus the party code. For example,
                    ' parent level "1-4" and party code "C0012" give "1-4-C0012".
                    mForLevel_Text = DsTemp.Tables(0).Rows(0)("Level_Text").ToString.Trim & "-" & mPartyCd.Trim
                End If
                ' Links the new party account under the parent account, with the level text built
                ' above.
                SQLQuery = "insert into acccoderela("
                SQLQuery = SQLQuery & " acc_code"
                SQLQuery = SQLQuery & ",for_acc_code"
                SQLQuery = SQLQuery & ",level_Text"
                SQLQuery = SQLQuery & ") values("
                SQLQuery = SQLQuery & "'" & SqlText(mPartyCd.Trim) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(mForLevel_AccCode) & "'"
                SQLQuery = SQLQuery & ",'" & SqlText(mForLevel_Text) & "'"
                SQLQuery = SQLQuery & ")"
                ExecuteSQL_Current_Session(SQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, "111", mErrorString)
                End If
            End If

            ' A POS request updates only the name, address lines, mobile, email, office phone, GST
            ' number, Nationality, DOB and Gender. A BACKOFFICE request also rewrites every other
            ' column listed inside the If.
            If pAction.Trim.ToUpper = "MODIFY" Then
                SQLQuery = "UPDATE PTMAST SET"
                SQLQuery = SQLQuery & " party_nm='" & SqlText(DS.Tables(0).Rows(0)("PARTY_NM").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",addl1='" & SqlText(DS.Tables(0).Rows(0)("ADDL1").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",addl2='" & SqlText(DS.Tables(0).Rows(0)("ADDL2").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",addl3='" & SqlText(DS.Tables(0).Rows(0)("ADDL3").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",mobile_no='" & SqlText(DS.Tables(0).Rows(0)("mobile_no").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",email_no='" & SqlText(DS.Tables(0).Rows(0)("email_no").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",off_phone='" & SqlText(DS.Tables(0).Rows(0)("off_phone").ToString.Trim) & "'"
                SQLQuery = SQLQuery & ",GST_NO='" & SqlText(DS.Tables(0).Rows(0)("GST_NO").ToString.Trim) & "'"
                ' pAction is already trimmed, but X_Request_Device_From is compared here as it was
                ' passed in.
                If X_Request_Device_From <> "POS" Then
                    SQLQuery = SQLQuery & ",Alias_Name='" & SqlText(DS.Tables(0).Rows(0)("Alias_Name").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",po_box_no='" & SqlText(DS.Tables(0).Rows(0)("PO_BOX_NO").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",city='" & SqlText(DS.Tables(0).Rows(0)("CITY").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",state='" & SqlText(DS.Tables(0).Rows(0)("STATE").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",country='" & SqlText(DS.Tables(0).Rows(0)("COUNTRY").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",contact_person='" & SqlText(DS.Tables(0).Rows(0)("contact_person").ToString.Trim) & "'"
                    ' On MODIFY the group code is written quoted, while ADD writes it unquoted.
                    SQLQuery = SQLQuery & ",Cust_Grp_Code='" & mCust_Grp & "'"
                    SQLQuery = SQLQuery & ",res_phone='" & SqlText(DS.Tables(0).Rows(0)("res_phone").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",fax_no='" & SqlText(DS.Tables(0).Rows(0)("fax_no").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",acc_type='" & SqlText(DS.Tables(0).Rows(0)("acc_type").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",Ref_Code_Given_By_Cust='" & SqlText(DS.Tables(0).Rows(0)("Ref_Code_Given_By_Cust").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",excise_no='" & SqlText(DS.Tables(0).Rows(0)("excise_no").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",cst_no='" & SqlText(DS.Tables(0).Rows(0)("cst_no").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",payterm_cd=" & SqlNumber(DS.Tables(0).Rows(0)("payterm_cd").ToString.Trim)
                    SQLQuery = SQLQuery & ",CODE_GEN_BY='" & SqlText(DS.Tables(0).Rows(0)("CODE_GEN_BY").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",op_val=" & SqlNumber(DS.Tables(0).Rows(0)("op_val").ToString.Trim)
                    SQLQuery = SQLQuery & ",USER_NAME='" & SqlText(DS.Tables(0).Rows(0)("USER_NAME").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",Due_Period_Days=" & SqlNumber(DS.Tables(0).Rows(0)("Due_Period_Days").ToString.Trim)
                    SQLQuery = SQLQuery & ",Credit_Limit=" & SqlNumber(DS.Tables(0).Rows(0)("Credit_Limit").ToString.Trim)
                    SQLQuery = SQLQuery & ",Active_InActive='" & SqlText(DS.Tables(0).Rows(0)("Active_InActive").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",common='" & SqlText(DS.Tables(0).Rows(0)("common").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",Branch_Code='" & SqlText(DS.Tables(0).Rows(0)("Branch_Code").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",Sale_Executive_ID=" & SqlNumber(DS.Tables(0).Rows(0)("Sale_Executive_ID").ToString.Trim)
                    SQLQuery = SQLQuery & ",Credit_Days_Lock='" & SqlText(DS.Tables(0).Rows(0)("Credit_Days_Lock").ToString.Trim) & "'"
                    ' Hidden, curr_code, Supplier_Code_No, Opening_Bal_Refresh and PUR_SALE_TTYPE
                    ' are taken from the XML here. ADD fills them with fixed values instead.
                    SQLQuery = SQLQuery & ",Hidden='" & SqlText(DS.Tables(0).Rows(0)("Hidden").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",curr_code='" & SqlText(DS.Tables(0).Rows(0)("curr_code").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",Supplier_Code_No='" & SqlText(DS.Tables(0).Rows(0)("Supplier_Code_No").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",Opening_Bal_Refresh='" & SqlText(DS.Tables(0).Rows(0)("Opening_Bal_Refresh").ToString.Trim) & "'"
                    SQLQuery = SQLQuery & ",PUR_SALE_TTYPE='" & SqlText(DS.Tables(0).Rows(0)("PUR_SALE_TTYPE").ToString.Trim) & "'"
                End If
                ' Unlike ADD, Nationality has no column check here, so MODIFY XML without it
                ' throws and rolls back. DOB is left unchanged when its column is absent.
                SQLQuery = SQLQuery & ",Nationality='" & SqlText(DS.Tables(0).Rows(0)("Nationality").ToString.Trim) & "'"
                If DS.Tables(0).Columns.IndexOf("DOB") >= 0 Then
                    ' The date is written as dd-MMM-yyyy in the invariant culture, as on ADD.
                    SQLQuery = SQLQuery & ",DOB='" & CDate(DS.Tables(0).Rows(0)("DOB")).ToString("dd-MMM-yyyy", Globalization.CultureInfo.InvariantCulture) & "'"
                End If
                SQLQuery = SQLQuery & ",Gender='" & SqlText(DS.Tables(0).Rows(0)("Gender").ToString) & "'"
                ' The row to update is chosen by the PARTY_CD supplied in the XML, the same value
                ' held in mPartyCd.
                SQLQuery = SQLQuery & " WHERE PARTY_CD='" & SqlText(DS.Tables(0).Rows(0)("PARTY_CD").ToString.Trim) & "'"
                ExecuteSQL_Current_Session(SQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, "111", mErrorString)
                End If
                ' Keeps the account description equal to the party name, matching what ADD wrote
                ' into acccodemast.
                SQLQuery = "update ACCCODEMAST set acc_code_desc='" & SqlText(DS.Tables(0).Rows(0)("PARTY_NM").ToString.Trim) & "'"
                SQLQuery = SQLQuery & " WHERE ACC_CODE='" & SqlText(DS.Tables(0).Rows(0)("PARTY_CD").ToString.Trim) & "'"
                ExecuteSQL_Current_Session(SQLQuery, mErrorString)
                If mErrorString.Trim <> "" Then
                    Err.Raise(999, "111", mErrorString)
                End If
            End If
            If pAction.Trim.ToUpper = "DELETE" Then
            End If
            '----------------------------------------------------------------------------
            'coding should done before this line   'coding should not be done after this line 
            'COMMIT ,CLOSE THE TRANSACTION   'CLOSE THE CONNECTION   'CLOSE THE COMMAND
            '-----------------------------------------------------------------------------    
        Catch ex As Exception
            ' Every Err.Raise above lands here. The transaction is undone, the connection is
            ' closed, and the raised description becomes the caller's message.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            M_Proc_PtMast_Master_Entry = False
            Exit Function
        End Try
        ' The commit happens only once the whole Try has finished without an exception, so all
        ' writes for one call are kept or lost together.
        mOleDBTransaction.Commit()
        DS.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        ' The success text is chosen from the action that passed validation.
        If pAction.Trim = "ADD" Then
            X_Return_String = "SuccessFully Customer Added...........!"
        ElseIf pAction = "MODIFY" Then
            X_Return_String = "SuccessFully Customer Modified...........!"
        ElseIf pAction = "DELETE" Then
            X_Return_String = "SuccessFully Customer Deleted...........!"
        End If
        M_Proc_PtMast_Master_Entry = True
        Exit Function
' Reached only from the validation checks before the Try, with X_Return_String already set. On the
' checks shown, the connection has not been opened yet.
EventExitSub:

        ' mOleArrayOpen guards the rollback, so nothing is rolled back unless BeginTransaction has
        ' run.
        If mOleArrayOpen = True Then
            mOleDBTransaction.Rollback()
        End If
        DS.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        M_Proc_PtMast_Master_Entry = False
    End Function


    ''' <summary>
    ''' Checks the text as a number in the invariant culture and returns it unchanged. For example,
    ''' "1500.50" and "-2" pass, while "", "abc" and "1,500" fail because Float does not allow
    ''' thousands separators. A failure raises error 999, which inside the caller's Try becomes the
    ''' returned message.
    ''' </summary>
    Private Function SqlNumber(ByVal pValue As String) As String
        Dim mNumber As Decimal
        If Not Decimal.TryParse(pValue, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, mNumber) Then
            Err.Raise(999, "111", "Invalid numeric value : " & pValue)
        End If
        Return pValue
    End Function

    
End Class
