' Keeps the link table FI_POS_LOC_TO_IXBEVO_LOC_LINK in step with XML requests, and lists pending
' process dates for a location. The link method turns the XML into a DataSet and checks login
' state and fields. It then inserts, updates or deletes one row keyed on Pos_Loc_Code inside a
' transaction on the class's shared mOleDBCnn, mOleDBTransaction and mOleDBCommand. Numeric
' columns pass through M_Proc_SQL_Number, so their SQL text does not depend on the machine's
' culture. The two Get_Data methods put the distinct dates of rows whose ixbevo reference column
' is empty into a temporary table, change that column to a date type for sorting, read it back and
' drop it.
Partial Public Class Transactions

    ''' <summary>
    ''' Returns True only after the transaction commits. X_Return_String carries either the success
    ''' text or the reason for failure. pAction "DELETE" removes the link, and any other action
    ''' inserts or updates it. Only row 0 of the first table is read, so extra rows in the XML have
    ''' no effect.
    ''' </summary>
    Public Function M_Proc_Transactions_FI_POS_LOC_TO_IXBEVO_LOC_LINK(ByVal pAction As String _
                               , ByVal pXML As String _
                               , ByVal X_ComputerName As String _
                               , ByVal X_Computer_IP As String _
                               , ByVal X_MAC_ADDRESS As String _
                               , ByVal X_Computer_User_Name As String _
                               , ByRef X_Return_String As String) As Boolean
        Dim mDataSet_TRANS As New DataSet
        Dim mSubREf As String = ""
        Dim mSQLtext As String = ""
        Dim mSQLtext1 As String = ""
        Dim mSQLtext2 As String = ""
        Dim mSQLtext3 As String = ""
        Dim mSQLtext4 As String = ""
        Dim mIs_Record_EXIST As Boolean = False
        Dim mDataSet_SEARCH As New DataSet
        Dim mSenderDOSCode As String = ""
        Dim mReceiverDOSCode As String = ""
        Dim mJSON_Rule As String = "xmlSchema"
        Dim mError_Raise As Boolean = False

        ' The client details go into shared GalriNexVariables before any check, so they stay set
        ' even when the call stops early.
        GalriNexVariables.M_CLIENT_Computer_IP = X_Computer_IP
        GalriNexVariables.M_CLIENT_ComputerName = X_ComputerName
        GalriNexVariables.M_CLIENT_Computer_User_Name = X_Computer_User_Name
        GalriNexVariables.M_CLIENT_MAC_ADDRESS = X_MAC_ADDRESS

        ' The login, user name and XML checks jump to EndExit, which returns False without running
        ' any query.
        If GalriNexVariables.M_User_Login_Status_Succeed = False Then
            X_Return_String = GalriNexVariables.M_User_Login_Status_Message & vbNewLine
            GoTo EndExit
        End If


        ' Blank text or spaces alone both count as a missing user name, because the value is
        ' trimmed before comparing.
        If GalriNexVariables.M_User_Name.Trim = "" Then
            X_Return_String = "Please provide user name .........!" & vbNewLine
            GoTo EndExit
        End If

        If pXML.Trim = "" Then
            X_Return_String = "Please provide XML string ..........!" & vbNewLine
            GoTo EndExit
        End If
        Dim mXMLDoc As New DataSet
        ' M_Proc_XML_TO_DataSet can give Nothing, a DataSet with no table, or an empty first
        ' table. Each case gets its own message, and the checks run in this order so each test can
        ' rely on the one before.
        mDataSet_TRANS = M_Proc_XML_TO_DataSet(pXML)
        If mDataSet_TRANS Is Nothing Then
            X_Return_String = "Error while creating Dataset............!" & vbNewLine
            GoTo EndExit
        End If
        If mDataSet_TRANS.Tables.Count = 0 Then
            X_Return_String = "Error no any table created............!" & vbNewLine
            GoTo EndExit
        End If
        If mDataSet_TRANS.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Data not given............!" & vbNewLine
            GoTo EndExit
        End If

        ' The semicolon-separated names are passed to M_Proc_Check_Field_Data for row 0. Any text
        ' it returns becomes the failure reply and ends the call before the connection opens.
        X_Return_String = M_Proc_Check_Field_Data(mDataSet_TRANS, 0, "Pos_Loc_Code;Ixbevo_Loc_Code;Sale_Template_Code;Party_Cd;Credit_to;curr_code;Conv_Fac;COST_CODE;Branch_code", "")
        If X_Return_String <> "" Then
            GoTo EndExit
        End If

        ' Values are joined into SQL text inside single quotes, so each quote in a string column
        ' of row 0 is doubled first, e.g. A'B becomes A''B. This changes the row itself, so every
        ' later read, including the itmmast lookup, sees the doubled form. Columns of other types
        ' are left as they are.
        For Each mColumn As DataColumn In mDataSet_TRANS.Tables(0).Columns
            If mColumn.DataType Is GetType(String) AndAlso mDataSet_TRANS.Tables(0).Rows(0)(mColumn).ToString.Contains("'") Then
                mDataSet_TRANS.Tables(0).Rows(0)(mColumn) = mDataSet_TRANS.Tables(0).Rows(0)(mColumn).ToString.Replace("'", "''")
            End If
        Next

        Dim mFinal_XML As New DataSet

        '----------------------------------------------------------------------------------------------------------------------------------------------
        '----------------Data Saving Start -----------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------------------------------------------------

        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        ' The connection and transaction are class fields, and from here this method owns them.
        ' The Catch rolls back and the success path commits, and both paths close and dispose
        ' them.
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn
        Try

            If pAction <> "DELETE" Then

                ' Reading a column the XML did not supply throws inside the Try. So
                ' Generate_Sale_Invoice and every column used by the insert or update must be
                ' present, or the whole call rolls back.
                If mDataSet_TRANS.Tables(0).Rows(0)("item_cd").ToString.Trim <> "" Then
                    mSQLtext = "select item_Cd,Inv_NonInv from itmmast " &
                                  "where item_cd='" & mDataSet_TRANS.Tables(0).Rows(0)("item_cd").ToString.Trim & "'"
                    ' The lookup helper reports errors as text in mSubREf. Raising it here sends
                    ' control to the Catch, which rolls back.
                    mDataSet_SEARCH = GetDataSet_FROM_CURRENT_SESSION(mSQLtext, mSubREf)
                    If mSubREf.Trim <> "" Then
                        Err.Raise(999, "111", mSubREf)
                    End If

                    ' The item must exist and have Inv_NonInv "N" only when Generate_Sale_Invoice
                    ' is exactly "Yes". With any other value, a missing or non-"N" item is
                    ' accepted.
                    If mDataSet_TRANS.Tables(0).Rows(0)("Generate_Sale_Invoice").ToString.Trim = "Yes" Then
                        ' The row count is checked first, because reading row 0 of an empty result
                        ' would throw a less helpful error.
                        If mDataSet_SEARCH.Tables(0).Rows.Count = 0 Then
                            Err.Raise(999, "111", "Item Code : " & mDataSet_TRANS.Tables(0).Rows(0)("item_cd").ToString.Trim & " not available.....!")
                        End If
                        If mDataSet_SEARCH.Tables(0).Rows(0)("Inv_NonInv").ToString.Trim <> "N" Then
                            Err.Raise(999, "111", "Item Code : " & mDataSet_TRANS.Tables(0).Rows(0)("item_cd").ToString.Trim & " should be service item.....!")
                        End If
                    End If
                End If

                ' Pos_Loc_Code is the row key. No match means insert, and a match means every
                ' other column is updated. Pos_Loc_Code itself is never changed, and delete also
                ' matches on it alone.
                mSQLtext = "select Pos_Loc_Code from FI_POS_LOC_TO_IXBEVO_LOC_LINK " &
                                "where Pos_Loc_Code='" & mDataSet_TRANS.Tables(0).Rows(0)("Pos_Loc_Code").ToString.Trim & "'"
                mDataSet_SEARCH = GetDataSet_FROM_CURRENT_SESSION(mSQLtext, mSubREf)
                If mSubREf.Trim <> "" Then
                    Err.Raise(999, "111", mSubREf.Trim)
                End If
                If mDataSet_SEARCH.Tables(0).Rows.Count = 0 Then
                    ' The column list here and the values list below must keep the same order and
                    ' length. A new column has to be added to both lists and to the update as
                    ' well.
                    mSQLtext = " insert into FI_POS_LOC_TO_IXBEVO_LOC_LINK("
                    mSQLtext = mSQLtext & "Pos_Loc_Code "
                    mSQLtext = mSQLtext & ",Ixbevo_Loc_Code,Sale_Template_Code"
                    mSQLtext = mSQLtext & ",Party_Cd,Credit_to"
                    mSQLtext = mSQLtext & ",Credit_to_CORPORATE"
                    mSQLtext = mSQLtext & ",Credit_to_DINEIN"
                    mSQLtext = mSQLtext & ",Credit_to_COUNTER"
                    mSQLtext = mSQLtext & ",Credit_to_DELIVERY"
                    mSQLtext = mSQLtext & ",Credit_to_DRIVERTH"
                    mSQLtext = mSQLtext & ",Credit_to_STAFF"
                    mSQLtext = mSQLtext & ",curr_code,Conv_Fac"
                    mSQLtext = mSQLtext & ",COST_CODE,Branch_code"
                    mSQLtext = mSQLtext & ",FI_Sale_Template_Code"
                    mSQLtext = mSQLtext & ",item_cd"
                    mSQLtext = mSQLtext & ",PAY01"
                    mSQLtext = mSQLtext & ",PAY02"
                    mSQLtext = mSQLtext & ",PAY03"
                    mSQLtext = mSQLtext & ",PAY04"
                    mSQLtext = mSQLtext & ",PAY05"
                    mSQLtext = mSQLtext & ",PAY06"
                    mSQLtext = mSQLtext & ",PAY07"
                    mSQLtext = mSQLtext & ",PAY08"
                    mSQLtext = mSQLtext & ",PAY09"
                    mSQLtext = mSQLtext & ",PAY10"
                    mSQLtext = mSQLtext & ",PAY11"
                    mSQLtext = mSQLtext & ",PAY12"
                    mSQLtext = mSQLtext & ",PAY13"
                    mSQLtext = mSQLtext & ",PAY14"
                    mSQLtext = mSQLtext & ",PAY15"
                    mSQLtext = mSQLtext & ",Item_Consumption"
                    mSQLtext = mSQLtext & ",Generate_Sale_Invoice"

                    mSQLtext = mSQLtext & ",Purchase_Template_Code"
                    mSQLtext = mSQLtext & ",Party_Cd_PURCHASE"
                    mSQLtext = mSQLtext & ",Debit_to_PURCHASE"
                    mSQLtext = mSQLtext & ",curr_code_PURCHASE"
                    mSQLtext = mSQLtext & ",Conv_Fac_PURCHASE"
                    mSQLtext = mSQLtext & ",COST_CODE_PURCHASE"
                    mSQLtext = mSQLtext & ",Branch_code_PURCHASE"
                    mSQLtext = mSQLtext & ",Ixbevo_Loc_Code_PURCHASE"

                    mSQLtext = mSQLtext & ",Purchase_Return_Template_Code"
                    mSQLtext = mSQLtext & ",Party_Cd_PURCHASE_RETURN"
                    mSQLtext = mSQLtext & ",Credit_to_PURCHASE_RETURN"
                    mSQLtext = mSQLtext & ",curr_code_PURCHASE_RETURN"
                    mSQLtext = mSQLtext & ",Conv_Fac_PURCHASE_RETURN"
                    mSQLtext = mSQLtext & ",COST_CODE_PURCHASE_RETURN"
                    mSQLtext = mSQLtext & ",Branch_code_PURCHASE_RETURN"
                    mSQLtext = mSQLtext & ",Ixbevo_Loc_Code_PURCHASE_RETURN"

                    mSQLtext = mSQLtext & ") "
                    mSQLtext = mSQLtext & " values("
                    ' Each text value is trimmed and quoted. A missing cell (DBNull) gives empty
                    ' text, so it is stored as '' rather than NULL.
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Pos_Loc_Code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Ixbevo_Loc_Code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Sale_Template_Code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Party_Cd").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_CORPORATE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_DINEIN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_COUNTER").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_DELIVERY").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_DRIVERTH").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_STAFF").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("curr_code").ToString.Trim & "'"
                    ' Conv_Fac is written unquoted through M_Proc_SQL_Number, e.g. the text " 1.5
                    ' " becomes 1.5. Text that is not a number raises and rolls back the call.
                    mSQLtext = mSQLtext & "," & M_Proc_SQL_Number(mDataSet_TRANS.Tables(0).Rows(0)("Conv_Fac"))
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("COST_CODE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Branch_code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("FI_Sale_Template_Code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Item_Cd").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY01").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY02").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY03").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY04").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY05").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY06").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY07").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY08").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY09").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY10").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY11").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY12").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY13").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY14").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY15").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Item_Consumption").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Generate_Sale_Invoice").ToString.Trim & "'"

                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Purchase_Template_Code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Party_Cd_PURCHASE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Debit_to_PURCHASE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("curr_code_PURCHASE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & "," & M_Proc_SQL_Number(mDataSet_TRANS.Tables(0).Rows(0)("Conv_Fac_PURCHASE"))
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("COST_CODE_PURCHASE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Branch_code_PURCHASE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Ixbevo_Loc_Code_PURCHASE").ToString.Trim & "'"

                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Purchase_Return_Template_Code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Party_Cd_PURCHASE_RETURN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_PURCHASE_RETURN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("curr_code_PURCHASE_RETURN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & "," & M_Proc_SQL_Number(mDataSet_TRANS.Tables(0).Rows(0)("Conv_Fac_PURCHASE_RETURN"))
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("COST_CODE_PURCHASE_RETURN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Branch_code_PURCHASE_RETURN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",'" & mDataSet_TRANS.Tables(0).Rows(0)("Ixbevo_Loc_Code_PURCHASE_RETURN").ToString.Trim & "'"


                    mSQLtext = mSQLtext & ")"
                    ' The write goes through the current-session helper, and its error text in
                    ' mSubREf is raised so the transaction is rolled back.
                    ExecuteSQL_Current_Session(mSQLtext, mSubREf)
                    If mSubREf.Trim <> "" Then
                        Err.Raise(999, "111", mSubREf)
                    End If
                Else
                    ' Every column is overwritten from the request, so a value sent empty replaces
                    ' the stored one with an empty string rather than keeping it.
                    mSQLtext = " UPDATE  FI_POS_LOC_TO_IXBEVO_LOC_LINK SET "
                    mSQLtext = mSQLtext & " Ixbevo_Loc_Code="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Ixbevo_Loc_Code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Sale_Template_Code="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Sale_Template_Code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Party_Cd="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Party_Cd").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Credit_to="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Credit_to_CORPORATE="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_CORPORATE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Credit_to_DINEIN="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_DINEIN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Credit_to_COUNTER="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_COUNTER").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Credit_to_DELIVERY="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_DELIVERY").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Credit_to_DRIVERTH="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_DRIVERTH").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Credit_to_STAFF="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_STAFF").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",curr_code="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("curr_code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Conv_Fac="
                    mSQLtext = mSQLtext & "" & M_Proc_SQL_Number(mDataSet_TRANS.Tables(0).Rows(0)("Conv_Fac"))
                    mSQLtext = mSQLtext & ",COST_CODE="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("COST_CODE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Branch_code= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Branch_code").ToString.Trim & "'"

                    mSQLtext = mSQLtext & ",FI_Sale_Template_Code= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("FI_Sale_Template_Code").ToString.Trim & "'"

                    mSQLtext = mSQLtext & ",Item_Cd= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Item_Cd").ToString.Trim & "'"

                    mSQLtext = mSQLtext & ",PAY01= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY01").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY02= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY02").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY03= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY03").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY04= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY04").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY05= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY05").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY06= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY06").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY07= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY07").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY08= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY08").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY09= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY09").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY10= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY10").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY11= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY11").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY12= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY12").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY13= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY13").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY14= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY14").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",PAY15= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("PAY15").ToString.Trim & "'"

                    mSQLtext = mSQLtext & ",Item_Consumption= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Item_Consumption").ToString.Trim & "'"

                    mSQLtext = mSQLtext & ",Generate_Sale_Invoice= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Generate_Sale_Invoice").ToString.Trim & "'"


                    mSQLtext = mSQLtext & ",Purchase_Template_Code= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Purchase_Template_Code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Party_Cd_PURCHASE= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Party_Cd_PURCHASE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Debit_to_PURCHASE= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Debit_to_PURCHASE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",curr_code_PURCHASE= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("curr_code_PURCHASE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Conv_Fac_PURCHASE= "
                    ' The purchase and purchase-return conversion factors follow the same unquoted
                    ' numeric rule as Conv_Fac.
                    mSQLtext = mSQLtext & "" & M_Proc_SQL_Number(mDataSet_TRANS.Tables(0).Rows(0)("Conv_Fac_PURCHASE"))
                    mSQLtext = mSQLtext & ",COST_CODE_PURCHASE= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("COST_CODE_PURCHASE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Branch_code_PURCHASE= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Branch_code_PURCHASE").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Ixbevo_Loc_Code_PURCHASE= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Ixbevo_Loc_Code_PURCHASE").ToString.Trim & "'"

                    mSQLtext = mSQLtext & ",Purchase_Return_Template_Code= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Purchase_Return_Template_Code").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Party_Cd_PURCHASE_RETURN= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Party_Cd_PURCHASE_RETURN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Credit_to_PURCHASE_RETURN= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Credit_to_PURCHASE_RETURN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",curr_code_PURCHASE_RETURN= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("curr_code_PURCHASE_RETURN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Conv_Fac_PURCHASE_RETURN= "
                    mSQLtext = mSQLtext & "" & M_Proc_SQL_Number(mDataSet_TRANS.Tables(0).Rows(0)("Conv_Fac_PURCHASE_RETURN"))
                    mSQLtext = mSQLtext & ",COST_CODE_PURCHASE_RETURN= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("COST_CODE_PURCHASE_RETURN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Branch_code_PURCHASE_RETURN= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Branch_code_PURCHASE_RETURN").ToString.Trim & "'"
                    mSQLtext = mSQLtext & ",Ixbevo_Loc_Code_PURCHASE_RETURN= "
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Ixbevo_Loc_Code_PURCHASE_RETURN").ToString.Trim & "'"

                    ' The key value has already had its quotes doubled, so it matches the form
                    ' used in the lookup above.
                    mSQLtext = mSQLtext & " WHERE Pos_Loc_Code="
                    mSQLtext = mSQLtext & "'" & mDataSet_TRANS.Tables(0).Rows(0)("Pos_Loc_Code").ToString.Trim & "'"


                    ExecuteSQL_Current_Session(mSQLtext, mSubREf)
                    If mSubREf.Trim <> "" Then
                        Err.Raise(999, "111", mSubREf)
                    End If
                End If
            Else
                ' Delete needs only Pos_Loc_Code, and the item checks are skipped. The field check
                ' above has still required the full field list by this point.
                mSQLtext = "DELETE FROM FI_POS_LOC_TO_IXBEVO_LOC_LINK "
                mSQLtext = mSQLtext & " WHERE Pos_Loc_Code='" & mDataSet_TRANS.Tables(0).Rows(0)("Pos_Loc_Code").ToString.Trim & "'"
                ExecuteSQL_Current_Session(mSQLtext, mSubREf)
                If mSubREf.Trim <> "" Then
                    Err.Raise(999, "111", mSubREf)
                End If
            End If

        Catch Ex As Exception
            ' Rollback undoes whatever this call wrote before the failure, and the exception
            ' message becomes X_Return_String.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = Ex.Message
            Return False
        End Try

        ' Commit happens only when every step in the Try completed without raising.
        mOleDBTransaction.Commit()

        mDataSet_TRANS.Dispose()


        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        ' The success text depends only on pAction, not on whether insert or update ran.
        If pAction = "DELETE" Then
            X_Return_String = "SuccessFully Deleted ...........!"
        Else
            X_Return_String = "SuccessFully Define ...........!"
        End If

        Return True


' Reached only from the early checks, before this call opened the connection. It releases the
' request DataSet and the shared command and connection, then reports False.
EndExit:

        ' mDataSet_TRANS can be Nothing here when the XML conversion failed, hence the check.
        If mDataSet_TRANS IsNot Nothing Then mDataSet_TRANS.Dispose()


        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        Return False

    End Function
    ''' <summary>
    ''' Returns the distinct dates of FI_giisftr lines for X_Loc_Code whose ixbevo_ref_no is null or
    ''' empty, oldest first. Each row has Select '0' and Process as day text. On failure it returns
    ''' Nothing with the message in X_Result_Str.
    ''' </summary>
    Public Function FI_FoodItems_Consumption_Process_Get_Data(ByVal X_Loc_Code As String _
                                   , ByRef X_Result_Str As String) As DataSet
        Dim mDataSet As New DataSet
        Dim mSQLtext As String = ""
        Dim mSubRef As String = ""
        ' The temp table name comes from M_Proc_Generate_Temp_File_Name for the current user. The
        ' same name is used to create, alter, read and drop the table.
        Dim X_temp_file_Name As String = M_Proc_Generate_Temp_File_Name(GalriNexVariables.M_User_Name, True, "get_date")

        Try
            ' DISTINCT works on the day text, so lines at different times on one day give a single
            ' row. SQL Server style 106 gives day, short month name and year. The other branch
            ' uses format with dd-MMM-yyyy.
            If GalriNexVariables.M_MS_Sql_Database = True Then
                mSQLtext = "select distinct convert(varchar(50),ftr_ref_date,106) as [ProcessDate] "
            Else
                mSQLtext = "select  distinct format(ftr_ref_date,'dd-MMM-yyyy') as [ProcessDate] "
            End If
            ' SELECT INTO creates the temp table from the query result, so a table of that name
            ' must not already exist.
            mSQLtext = mSQLtext & " into " & X_temp_file_Name
            mSQLtext = mSQLtext & " from FI_giisftr "
            ' Both NULL and empty ixbevo_ref_no count as not yet processed.
            mSQLtext = mSQLtext & " where (ixbevo_ref_no is null  or ixbevo_ref_no ='')" & vbTab
            ' Doubling quotes keeps a location code that contains a quote inside its SQL literal.
            mSQLtext = mSQLtext & " and loc_code = '" & Replace(X_Loc_Code, "'", "''") & "'"
            ExecuteSQL(mSQLtext, mSubRef)
            If mSubRef.Trim <> "" Then
                Err.Raise(999, "999", mSubRef.Trim)
            End If
            If GalriNexVariables.M_MS_Sql_Database = True Then
                ' The text column becomes a date type so the final ORDER BY sorts by date. As
                ' text, a day in a later month could sort ahead of an earlier one.
                mSQLtext = "alter table " & X_temp_file_Name & " alter column ProcessDate datetime "
            Else
                mSQLtext = "alter table " & X_temp_file_Name & " alter column ProcessDate date "
            End If
            ExecuteSQL(mSQLtext, mSubRef)
            If mSubRef.Trim <> "" Then
                Err.Raise(999, "999", mSubRef.Trim)
            End If
            If GalriNexVariables.M_MS_Access_Database = True Then
                ' After sorting, the dates are turned back into text for the result. Every row
                ' starts with '0' in the Select column.
                mSQLtext = "select '0' as [Select], format(ProcessDate,'dd-MMM-yyyy') as [Process] from " & X_temp_file_Name & " order by ProcessDate asc"
            Else
                mSQLtext = "select '0' as [Select], convert(varchar(40),ProcessDate,106) as [Process] from " & X_temp_file_Name & " order by ProcessDate asc"
            End If
            mDataSet = GetDataSet(mSQLtext, mSubRef)
            If mSubRef.Trim <> "" Then
                Err.Raise(999, "999", mSubRef.Trim)
            End If
            ' The drop's error text is not checked. A failed drop after a successful read still
            ' returns the data with an empty X_Result_Str.
            mSQLtext = "drop table " & X_temp_file_Name
            ExecuteSQL(mSQLtext, mSubRef)
        Catch ex As Exception
            ' The drop also runs when the failure came before the table existed. Its own error is
            ' ignored, and the original message is kept.
            mSQLtext = "drop table " & X_temp_file_Name
            ExecuteSQL(mSQLtext, mSubRef)
            X_Result_Str = ex.Message
            Return Nothing
        End Try
        X_Result_Str = ""
        Return mDataSet

    End Function
    ''' <summary>
    ''' Works like the consumption version, but the dates come from Cashier_Settled_Date of
    ''' FI_giishead_SETTLED rows for the location whose ixbevo_ref_no_si_no is null or empty.
    ''' </summary>
    Public Function FI_FoodItems_Sale_Invoice_Get_Data(ByVal X_Loc_Code As String _
                                   , ByRef X_Result_Str As String) As DataSet
        Dim mDataSet As New DataSet
        Dim mSQLtext As String = ""
        Dim mSubRef As String = ""
        Dim X_temp_file_Name As String = M_Proc_Generate_Temp_File_Name(GalriNexVariables.M_User_Name, True, "get_date")

        Try
            If GalriNexVariables.M_MS_Sql_Database = True Then
                mSQLtext = "select distinct convert(varchar(50),Cashier_Settled_Date,106) as [ProcessDate] "
            Else
                mSQLtext = "select  distinct format(Cashier_Settled_Date,'dd-MMM-yyyy') as [ProcessDate] "
            End If
            mSQLtext = mSQLtext & " into " & X_temp_file_Name
            mSQLtext = mSQLtext & " from FI_giishead_SETTLED "
            ' Both NULL and empty ixbevo_ref_no_si_no count as not yet given a sale invoice
            ' reference.
            mSQLtext = mSQLtext & " where (ixbevo_ref_no_si_no is null  or ixbevo_ref_no_si_no ='')"
            mSQLtext = mSQLtext & " and loc_code = '" & Replace(X_Loc_Code, "'", "''") & "'"
            ExecuteSQL(mSQLtext, mSubRef)
            If mSubRef.Trim <> "" Then
                Err.Raise(999, "999", mSubRef.Trim)
            End If
            ' As in the consumption version, the date type lets the read below sort by date
            ' instead of by text.
            If GalriNexVariables.M_MS_Sql_Database = True Then
                mSQLtext = "alter table " & X_temp_file_Name & " alter column ProcessDate datetime "
            Else
                mSQLtext = "alter table " & X_temp_file_Name & " alter column ProcessDate date "
            End If
            ExecuteSQL(mSQLtext, mSubRef)
            If mSubRef.Trim <> "" Then
                Err.Raise(999, "999", mSubRef.Trim)
            End If
            If GalriNexVariables.M_MS_Access_Database = True Then
                mSQLtext = "select '0' as [Select], format(ProcessDate,'dd-MMM-yyyy') as [Process] from " & X_temp_file_Name & " order by ProcessDate asc"
            Else
                mSQLtext = "select '0' as [Select], convert(varchar(40),ProcessDate,106) as [Process] from " & X_temp_file_Name & " order by ProcessDate asc"
            End If
            mDataSet = GetDataSet(mSQLtext, mSubRef)
            If mSubRef.Trim <> "" Then
                Err.Raise(999, "999", mSubRef.Trim)
            End If
            mSQLtext = "drop table " & X_temp_file_Name
            ExecuteSQL(mSQLtext, mSubRef)
        Catch ex As Exception
            ' Dropping here means a failed step does not leave the temp table behind. Only the
            ' original exception message is returned.
            mSQLtext = "drop table " & X_temp_file_Name
            ExecuteSQL(mSQLtext, mSubRef)
            X_Result_Str = ex.Message
            Return Nothing
        End Try
        X_Result_Str = ""
        Return mDataSet

    End Function
    ''' <summary>
    ''' Turns a value into culture-neutral numeric text for SQL. Strings are parsed with invariant
    ''' culture and Float style, which allows surrounding spaces, a sign, a decimal point and an
    ''' exponent, but no thousands separator. So " 1.5 " gives 1.5, "1e3" gives 1000, and "1,5"
    ''' raises error 999.
    ''' </summary>
    Private Function M_Proc_SQL_Number(ByVal pValue As Object) As String
        Dim mNumber As Decimal
        If TypeOf pValue Is String Then
            Dim mText As String = CStr(pValue).Trim
            If Not Decimal.TryParse(mText, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, mNumber) Then
                Err.Raise(999, "111", "Invalid numeric value : " & mText)
            End If
        Else
            ' Values that are not strings go through Convert.ToDecimal. A Decimal keeps its scale,
            ' so 2.50 comes out as 2.50, and Nothing gives 0.
            mNumber = Convert.ToDecimal(pValue, Globalization.CultureInfo.InvariantCulture)
        End If
        ' Invariant formatting always uses a dot, so a machine whose decimal separator is a comma
        ' still produces SQL such as 0.75.
        Return mNumber.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
