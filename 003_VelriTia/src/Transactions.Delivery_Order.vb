' Validates a delivery order sent as an XML string and, for ADD, posts it inside one database
' transaction. It first checks the shared login state, the action mode and the required header and
' detail fields, then converts the XML into a DataSet whose first table is the header (DO_HEADER)
' and second the detail. It then opens an OleDb or SqlClient connection and transaction, chosen by
' GalriNexVariables flags, on class-level connection objects that the helper methods run against.
' For ADD it assigns a reference number, inserts header and detail rows, posts debit/credit,
' adjusts stock, writes history, updates linked FI_GIISHEAD rows and RefNoRecord.Last_No, then
' commits. Any failure inside the Try is raised so the Catch rolls back the whole posting.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Data.OleDb
Partial Public Class Transactions


#Region "STOCK ADDJUSTMENT"
    '======================================================================
#Region "STOCK ADJUSTMENT HEADER"
#End Region

#Region "STOCK ADJUSTMENT DETAIL"
#End Region
#End Region '----END REGION OF STOCK ADJUSTMENT

#Region "Delivery Order"
    '======================================================================
#Region "DELIVERY ORDER HEADER"
    ''' <summary>
    ''' Returns True after a commit and False otherwise, with the outcome text in X_Return_String;
    ''' on a successful ADD the two ByRef addition outputs receive the type code and document
    ''' number. Validation failures before the connection opens jump to lblERR2, and failures after
    ''' it raise errors caught below.
    ''' </summary>
    Public Function M_Proc_Transactions_DO(ByVal pAction As String,
                        ByVal pXML As String,
                        ByVal X_ComputerName As String,
                        ByVal X_Computer_IP As String,
                        ByVal X_MAC_ADDRESS As String,
                        ByVal X_Computer_User_Name As String,
                        ByVal X_Request_From As String,
                        ByRef X_Return_String As String,
                        ByRef X_Return_Document_For_Addition As String,
                        ByRef X_Return_Ttype_Cd_For_Addition As String) As Boolean

        Dim mDs As New DataSet
        Dim mQry1 As String = ""
        Dim mQry2 As String = ""
        Dim mQry As String = ""
        Dim mBarCodeSerialNumber As String = ""
        Dim mBarCodeSerialNumber_OnlyNo As String = ""
        Dim mError_Message As String = ""
        '==Credit Control
        Dim mCurrentBalanceCrAmount As Double
        Dim mNumberAutoMANL As Boolean = False
        Dim ds_Tran_method As New DataSet
        Dim mRefNo As String = ""
        Dim TTYPE_CD As String
        Dim mRefNoRecord As String = ""
        Dim mtable As String = "xmlSchema"
        Dim mGenerate_Entry_At_Background_thread As Long

        '***************************************
        Dim Transfer As Boolean = False
        ' The caller's machine identity is written into shared GalriNexVariables before any check,
        ' so it is set even when the request is later rejected.
        GalriNexVariables.M_CLIENT_Computer_IP = X_Computer_IP
        GalriNexVariables.M_CLIENT_ComputerName = X_ComputerName
        GalriNexVariables.M_CLIENT_Computer_User_Name = X_Computer_User_Name
        GalriNexVariables.M_CLIENT_MAC_ADDRESS = X_MAC_ADDRESS

        ' Login state is read from shared variables set elsewhere; a failed login returns before
        ' any connection is opened.
        If GalriNexVariables.M_User_Login_Status_Succeed = False Then
            X_Return_String = GalriNexVariables.M_User_Login_Status_Message + vbCrLf
            GoTo lblERR2
        End If

        '=========== MODE OF ACTION 
        If pAction.Trim = "" Then
            ' After trimming, only ADD, MODIFY or DELETE pass; an empty or other value returns its
            ' message through lblERR2.
            X_Return_String = "Please provide the Mode Of Action: " & "ADD  OR  MODIFY   OR  DELETE" & vbCrLf
            GoTo lblERR2
        ElseIf (pAction.Trim = "ADD" Or pAction.Trim = "MODIFY" Or pAction.Trim = "DELETE") = False Then
            X_Return_String = "Your supplied Mode of Action : " & pAction.Trim & " is invalid " & vbCrLf
            X_Return_String = X_Return_String & "Valid Mode Of Action: " & "ADD  OR  MODIFY   OR  DELETE" & vbCrLf
            GoTo lblERR2
        Else
            ' The trimmed action is kept in the shared GalriNexVariables for the rest of the
            ' request.
            GalriNexVariables.M_Action_Tranactions = pAction.Trim
        End If

        If (GalriNexVariables.M_Action_Tranactions = "ADD" Or GalriNexVariables.M_Action_Tranactions = "MODIFY" Or GalriNexVariables.M_Action_Tranactions = "DELETE") = False Then
            X_Return_String = "XML String not provided............!"
            Return False
        End If

        '=========== CHECK USER NAME 
        If GalriNexVariables.M_User_Name.Trim = "" Then
            X_Return_String = "Please provide user name .........!" & vbCrLf
            GoTo lblERR2
        End If

        If pXML.Trim = "" Then
            X_Return_String = "Please provide XML string ..........!" & vbCrLf
            GoTo lblERR2
        End If

        '=========== CONVERT THE INCOMING XML STRING TO DATASET               
        Dim mDs_xmlSchema As New DataSet
        ' The checks below need at least one table holding at least one row; table 0 is treated as
        ' the header.
        mDs = M_Proc_XML_TO_DataSet(pXML)

        If mDs Is Nothing Then
            X_Return_String = "Error while creating Dataset............!" & vbCrLf
            GoTo lblERR2
        End If

        If mDs.Tables.Count = 0 Then
            X_Return_String = "Error no any table created............!" & vbCrLf
            GoTo lblERR2
        End If

        If mDs.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Data not given............!" & vbCrLf
            GoTo lblERR2
        End If

        '=========== CHECK ALL FIELDS OF DO_HEADER TABLE            
        X_Return_String = M_Proc_Check_Field_Data(mDs, 0, "COST_SNAME;TTYPE_CD;REF_DATE;Currency_Short_Name;Curr_Conv_Fac;Discount;Discount_Amount;EXTR_RATE_MULTIPAL;TOTAL_VALUE;TYPE;Sale_Exe_Comm_Amt;Sale_Exe_Comm_Per", "TTYPE_CD;REF_DATE;Currency_Short_Name;Curr_Conv_Fac;EXTR_RATE_MULTIPAL;TOTAL_VALUE;TYPE;COST_SNAME")

        ' M_Proc_Check_Field_Data returns an empty string when the header passes, otherwise the
        ' text returned becomes the error message.
        If X_Return_String <> "" Then
            GoTo lblERR2
        End If


        ' Requests from POSRESTAURANT skip both the REF_DATE format check and the
        ' accounting-period check.
        If X_Request_From = "POSRESTAURANT" Then
        Else
            ' CDate parses REF_DATE with the current culture; an unparsable date is rejected before
            ' any connection is opened.
            If IsDate(mDs.Tables("DO_HEADER")(0)("REF_DATE").ToString) = False Then
                X_Return_String = "Invalid REF_DATE............!" & vbCrLf
                GoTo lblERR2
            End If
            ' Check_Account_Period_Date writes its own failure text into X_Return_String, so no
            ' message is set here.
            If Check_Account_Period_Date(CDate(mDs.Tables("DO_HEADER")(0)("REF_DATE").ToString), "", X_Return_String) = False Then
                GoTo lblERR2
            End If
        End If

        '=========== CHECK ALL FIELDS OF DO_DETAIL TABLE
        X_Return_String = M_Proc_Check_Field_Data(mDs, 1, "RECORD_NO;ITEM_CD;LOC_SNAME;ENTERED_QTY;UNIT_CONV_FAC;UNIT;CURRENCY_RATE;ITEM_DESC", "RECORD_NO;ITEM_CD;LOC_SNAME;ENTERED_QTY;UNIT_CONV_FAC;UNIT;CURRENCY_RATE;ITEM_DESC")

        ' Same contract as the header check, applied to table 1, the detail rows.
        If X_Return_String <> "" Then
            GoTo lblERR2
        End If

        Dim mDs_Parameter_List As New DataSet
        Dim mDs_Items_List As New DataSet


        '=========== DATABASE OPEN AND START THE TRANSACTION
        If GalriNexVariables.M_MS_Access_Database Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else

            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans =
                    mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If

        ' Every failure inside this block is turned into an exception with Err.Raise, so one Catch
        ' undoes all inserts and updates and returns the raised text.
        Try

            '=========== GET THE SERVER DATE FROM THE SERVER
            If GalriNexVariables.M_MS_Sql_Database Then
                ' Only the error text of this query is checked; the returned server date lands in
                ' mDs_Items_List.
                mDs_Items_List = GetDataSet_FROM_CURRENT_SESSION_NEW("select getdate()", mError_Message)

                If mError_Message.Trim <> "" Then
                    Err.Raise(999, "111", mError_Message)
                End If

            End If

            If pAction.Trim.ToArray = "ADD" Then

                '===== CHECK DATA PROVIDED BY THE USER AND CHECK ALSO OTHER TABLE DATA                
                If M_Proc_DO_Transaction_Check_Data(mDs, mError_Message) = False Then
                    Err.Raise(999, "111", mError_Message)
                End If

                TTYPE_CD = mDs.Tables("DO_HEADER").Rows(0)("TTYPE_CD").ToString.Trim    'PUR\SAL NO
                mRefNoRecord = mDs.Tables("DO_HEADER").Rows(0)("TYPE").ToString.Trim    'PUR\SAL NO

                ' The RefNoRecord row for this TTYPE_CD decides numbering: a Number_Type of "Auto"
                ' means automatic numbering. If no row exists, Rows(0) throws and the Catch rolls
                ' back.
                mQry = "select Number_Type,Transfers from RefNoRecord where Type='" & mDs.Tables("DO_HEADER").Rows(0)("TTYPE_CD").ToString.Trim.Replace("'", "''") & "'"
                ds_Tran_method = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mError_Message)

                If ds_Tran_method.Tables(0).Rows(0)(0).ToString.Trim = "Auto" Then
                    mNumberAutoMANL = True
                Else
                    mNumberAutoMANL = False
                End If

                If ds_Tran_method.Tables(0).Rows(0)("Transfers").ToString.Trim = "Yes" Then
                    Transfer = True
                End If


                ds_Tran_method.Dispose()

                ' On failure GET_NEW_DOC_NO_FROM_REFNORECORD leaves its error text in mRefNo,
                ' which is why mRefNo is raised as the message.
                If mNumberAutoMANL = True Then  'if transaction type wise auto number generation it is y

                    If GET_NEW_DOC_NO_FROM_REFNORECORD(mDs.Tables("DO_HEADER").Rows(0)("TTYPE_CD").ToString.Trim, mDs.Tables("DO_HEADER").Rows(0)("REF_NO").ToString.Trim, mRefNo) = False Then
                        Err.Raise(999, "111", mRefNo)
                    End If

                Else
                    'if transaction no is manual

                    If mDs.Tables("DO_HEADER").Rows(0)("REF_NO").ToString.Trim = "" Then
                        Err.Raise(999, "111", "Please provide Reference Number as Number generation is in manual mode.......")
                    Else
                        mRefNo = mDs.Tables("DO_HEADER").Rows(0)("REF_NO").ToString.Trim
                    End If

                    If M_Proc_GIISHEAD_Check_Duplicate_Number(mRefNo) = False Then
                        Err.Raise(999, "111", "Duplicate Reference Number : " & mRefNo & " Found.............!")
                    End If
                End If

            Else
                ' For non-ADD actions the existing header and detail rows for REF_NO and TTYPE_CD
                ' are loaded into the class-level mDs_SALEHEADER and mDs_SALEDETAIL.
                TTYPE_CD = mDs.Tables("DO_HEADER").Rows(0)("TTYPE_CD").ToString.Trim    'PUR\SAL NO
                mRefNo = mDs.Tables("DO_HEADER").Rows(0)("REF_NO").ToString.Trim    'PUR\SAL NO

                ' Single quotes in the values are doubled so they stay inside the SQL string
                ' literals.
                mQry = "select REF_NO,REF_DATE,TYPE,TTYPE_CD " &
                        "FROM D_GIISHEAD " &
                        "WHERE REF_NO='" & mRefNo.Replace("'", "''") & "' AND TTYPE_CD = '" & TTYPE_CD.Replace("'", "''") & "'"

                mDs_SALEHEADER = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mError_Message)

                mQry = "select REF_NO,TYPE,TTYPE_CD,ITEM_CD,RATE " &
                        "FROM D_GIISFTR " &
                        "WHERE REF_NO='" & mRefNo.Replace("'", "''") & "' AND TTYPE_CD = '" & TTYPE_CD.Replace("'", "''") & "'"

                mDs_SALEDETAIL = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mError_Message)
            End If


            ' The posting steps run in a fixed order: header, detail, debit/credit, stock and
            ' history calls, all keyed by mRefNo and TTYPE_CD inside this transaction. The later
            ' steps therefore run only after the inserts before them have succeeded.
            If pAction.Trim.ToUpper = "ADD" Then

                ''=========== DO THE TRANSACTION IN D_GIISHEAD TABLE
                mCurrentBalanceCrAmount = M_Proc_Get_Party_Credit_Limit_CURRENT_SESSION("", mDs.Tables(0).Rows(0)("party_nm"))
                If M_Proc_Transactions_Insert_DO_Header(mDs.Tables(0), mRefNo, X_Return_String, mDs) = False Then
                    Err.Raise(99, "111", X_Return_String)
                End If

                If M_Proc_Transactions_Insert_DO_Detail(mDs.Tables(0), mRefNo, mDs, X_Request_From, X_Return_String) = False Then
                    Err.Raise(99, "111", X_Return_String)
                End If

                If PUT_DEBIT_CREDIT_IN_GIISFTR(mRefNo, TTYPE_CD, X_Return_String) = False Then
                    Err.Raise(99, "111", X_Return_String)
                End If

                ' A True result means a later stock adjustment was found, which aborts the
                ' addition with the returned message.
                If To_Check_Later_Stk_Adjustment_Found_Y_N("ADD", "", mRefNo, TTYPE_CD, "Sale", mError_Message) = True Then
                    Err.Raise(999, 999, mError_Message)
                End If

                ' The stock items update is called with "REMOVE_STOCK", while the quantity detail
                ' update below is called with "ADD_STOCK".
                If Update_TBL_STKITEMS_From_Giisftr_Table(mRefNo.Trim, mRefNoRecord, "REMOVE_STOCK", TTYPE_CD, "", True, False, mError_Message) = False Then
                    Err.Raise(999, 999, mError_Message)
                End If

                If Multi_Update_TBL_QtyDetail_From_GIISFTR_Table(mRefNo, mRefNoRecord, "ADD_STOCK", TTYPE_CD, mError_Message) = False Then
                    Err.Raise(999, 999, mError_Message)
                End If

                ' Insert_InTo_History_Header returns a Long where 0 means failure. The same value
                ' is passed to Insert_InTo_History_Detail so the detail history rows go with this
                ' header entry.
                mGenerate_Entry_At_Background_thread = Insert_InTo_History_Header("GIISHEAD", "ADDITION", "REF_NO = '" & mRefNo.Trim.Replace("'", "''") & "' AND TTYPE_CD ='" & TTYPE_CD.Trim.Replace("'", "''") & "'", mError_Message, 0)


                If mGenerate_Entry_At_Background_thread = 0 Then
                    Err.Raise(999, 999, "Error at Insert_InTo_History_Header " & vbCrLf & mError_Message)
                End If

                If Insert_InTo_History_Detail("GIISFTR", "ADDITION", "REF_NO = '" & mRefNo.Trim.Replace("'", "''") & "' AND TTYPE_CD ='" & TTYPE_CD.Replace("'", "''") & "'", mError_Message, mGenerate_Entry_At_Background_thread) = False Then
                    Err.Raise(999, 999, "Error at Insert_InTo_History_Detail " & vbCrLf & mError_Message)
                End If

                ' The "S" argument is passed through unchanged with the document keys.
                If M_Proc_Update_Column_current_date_time(TTYPE_CD, "S", mRefNo, mError_Message) = False Then
                    Err.Raise(999, 999, "Module M_Proc_Update_Column_current_date_time : " & mError_Message & vbCrLf & mError_Message)
                End If

                '============== UPDATE FILED OF FI_GIISHEAD TABLE IF APPLICABLE
                For mCntr As Int16 = 0 To mDs.Tables.Count - 1
                    If mDs.Tables(mCntr).TableName.ToUpper.Trim = "FI_GIISHEAD" Then
                        If Proc_Update_Fi_GIISHEAD_IXBEVO(mRefNo, mDs.Tables(mCntr), X_Return_String) = False Then
                            Err.Raise(999, "999", X_Return_String)
                        End If

                        ' REFNO is converted with CLng, so "00125" becomes WHERE REF_NO=125, and a
                        ' non-numeric REFNO throws and rolls everything back. LOCATION is quoted
                        ' as text.
                        mQry = "UPDATE FI_GIISHEAD " &
                                "SET IXBEVO_REF_NO='" & mRefNo.Replace("'", "''") & "' " &
                                "WHERE REF_NO=" & CLng(mDs.Tables("FI_GIISHEAD").Rows(0)("REFNO").ToString) & " " &
                                "AND LOC_CODE ='" & mDs.Tables("FI_GIISHEAD").Rows(0)("LOCATION").ToString.Replace("'", "''") & "'"

                        ' ExecuteSQL_Current_Session_NEW reports failure only through
                        ' mError_Message, so the text is checked after each call.
                        ExecuteSQL_Current_Session_NEW(mQry, mError_Message)

                        If mError_Message.Trim = "" Then
                        Else
                            Err.Raise(999, "999", mError_Message)
                        End If


                        ' The settled table gets the same IXBEVO_REF_NO under the same REFNO and
                        ' LOCATION match as FI_GIISHEAD.
                        mQry = "UPDATE FI_GIISHEAD_SETTLED " &
                                "SET IXBEVO_REF_NO='" & mRefNo.Replace("'", "''") & "' " &
                                "WHERE REF_NO=" & CLng(mDs.Tables("FI_GIISHEAD").Rows(0)("REFNO").ToString) & " " &
                                "AND LOC_CODE ='" & mDs.Tables("FI_GIISHEAD").Rows(0)("LOCATION").ToString.Replace("'", "''") & "'"

                        ExecuteSQL_Current_Session_NEW(mQry, mError_Message)

                        If mError_Message.Trim = "" Then
                        Else
                            Err.Raise(999, "999", mError_Message)
                        End If

                    End If

                    If mDs.Tables(mCntr).TableName.ToUpper.Trim = "FI_GIISFTR_RM_CONSUMPTION" Then
                        ' REF_DATE from the header is passed as text in dd-MMM-yyyy form: a
                        ' two-digit day, a three-letter month abbreviation and a four-digit year.
                        If PROC_FI_GIISFTR_RM_CONSUMPTION(mRefNo, mDs.Tables(mCntr), Format(CDate(mDs.Tables(0).Rows(0)("REF_DATE")), "dd-MMM-yyyy").ToString.Trim, X_Return_String) = False Then
                            Err.Raise(999, "999", X_Return_String)
                        End If
                    End If

                Next


                ' Last_No is set to the number used in both automatic and manual mode.
                mQry = "update RefNoRecord " &
                        " set Last_No = '" & mRefNo.Replace("'", "''") & "' where  type ='" & TTYPE_CD.Replace("'", "''") & "'"

                ExecuteSQL_Current_Session_NEW(mQry, mError_Message)

                If mError_Message.Trim = "" Then
                Else
                    Err.Raise(999, 999, "Module Updating Last_no : " & mError_Message & vbCrLf & mError_Message)
                End If

            End If


            If pAction.Trim.ToUpper = "MODIFY" Then

            End If

            If pAction.Trim.ToUpper = "DELETE" Then

            End If

        Catch ex As Exception

            ' The rollback runs before the connection objects are disposed. X_Return_String then
            ' receives the raised description, such as a helper's error text.
            If GalriNexVariables.M_MS_Access_Database Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()

                mDs.Dispose()
            Else
                mSqlBeginTrans.Rollback()
                mDs.Dispose()
                ds_Tran_method.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If

            X_Return_String = ex.Message
            Return False

        End Try

        ' The commit is reached only when the Try block finished without an exception.
        If GalriNexVariables.M_MS_Access_Database Then
            mOleDBTransaction.Commit()
            mDs.Dispose()
            ds_Tran_method.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlBeginTrans.Commit()
            mDs.Dispose()
            ds_Tran_method.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If

        ' Only ADD fills the two addition outputs; the success message for ADD includes the
        ' document number.
        If pAction.Trim = "ADD" Then
            X_Return_Ttype_Cd_For_Addition = TTYPE_CD
            X_Return_Document_For_Addition = mRefNo
            X_Return_String = "SuccessFully Addition Done...........! Document Number : " & mRefNo
        ElseIf pAction = "MODIFY" Then
            X_Return_String = "SuccessFully Modification Done...........!"
        ElseIf pAction = "DELETE" Then
            X_Return_String = "SuccessFully Deletion Done...........!"
        End If
        Return True

' Reached only from checks made before any connection or transaction was opened. It disposes the
' DataSet and the OleDb objects and returns False, with X_Return_String already holding the
' message.
lblERR2:
        If mDs IsNot Nothing Then mDs.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        Return False

    End Function
#End Region

#Region "DO DETAIL"
 
#End Region
#End Region

End Class
