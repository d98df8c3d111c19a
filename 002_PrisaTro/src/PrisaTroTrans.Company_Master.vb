' Saves and reads company-level settings keyed by location code. The save routine checks its
' action and XML arguments, turns the XML into a DataSet with M_Proc_XML_TO_DataSet, and reads
' only the first row of its first table. It builds one UPDATE of FI_Company_MASTER as SQL text and
' runs it. When the tax country is INDIA or U.A.E., it then fills default tax names in
' FI_TAX_NAME. The connection, transaction and command it uses are class-level members: they are
' set up here before any statement runs, then committed or rolled back and disposed at the end.
' The two read routines each run one SELECT through GetDataSet and report errors through their
' ByRef string.
Imports System.Data.OleDb

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Only an pAction of "UPDATE" is accepted, compared after Trim and ToUpper, so " update "
    ''' passes and "SAVE" fails. Returns False with a message in X_Return_String for a wrong action,
    ''' blank XML or any exception raised inside the Try. On success it returns True with
    ''' "SuccessFully save data".
    ''' </summary>
    Public Function M_Proc_Save_FI_Company_MASTER(ByVal pAction As String, ByVal X_Loc_code As String, _
                                                          ByVal pXML As String, _
                                                          ByVal X_ComputerName As String, _
                                                          ByVal X_Computer_IP As String, _
                                                          ByVal X_MAC_ADDRESS As String, _
                                                          ByVal X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean
        ' Filled from pXML. Every value below is read from Tables(0).Rows(0), so further rows or
        ' tables in the XML have no effect. A missing row or a missing required column raises
        ' inside the Try and ends in a rollback.
        Dim mDataSet As New DataSet
        Dim mSQLCmd As String = ""
        Dim mRetStr As String = ""

        ' Holds the FI_TAX_NAME rows read for the tax-name defaults at the end.
        Dim Ds2 As New DataSet
        If pAction.Trim.ToUpper <> "UPDATE" Then
            X_Return_String = "pAction is wrong........!"
            Return False
        End If
        ' Whitespace-only XML is rejected here, since it is trimmed before the comparison.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If
        ' Runs before the connection opens and outside the Try, so a failure in the conversion
        ' reaches the caller as an exception rather than as a False return.
        mDataSet = M_Proc_XML_TO_DataSet(pXML)

        ' Order matters: the connection is opened and the transaction begun before the command is
        ' bound to both. The Catch and the success path each close and dispose these same three
        ' objects.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        ' This transaction is committed only after every statement below has returned with a blank
        ' error string. Any exception leads to Rollback instead.
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn
        Try

            ' The statement is built as text. Each string value is trimmed and every single quote
            ' is doubled before it is wrapped in quotes, e.g. Joe's Cafe becomes 'Joe''s Cafe'.
            mSQLCmd = "UPDATE FI_Company_MASTER SET"
            ' For SQL Server the literal gets an N prefix so it is sent as Unicode text; the
            ' Access branch writes a plain quoted literal.
            If M_MS_Access_Database = True Then
                mSQLCmd += " COMP_NAME='" & mDataSet.Tables(0).Rows(0).Item("COMP_NAME").ToString.Trim.Replace("'", "''") & "'"
            Else
                mSQLCmd += " COMP_NAME=N'" & mDataSet.Tables(0).Rows(0).Item("COMP_NAME").ToString.Trim.Replace("'", "''") & "'"
            End If
            If M_MS_Access_Database = True Then
                mSQLCmd += ",COMP_ADDL1='" & mDataSet.Tables(0).Rows(0).Item("COMP_ADDL1").ToString.Trim.Replace("'", "''") & "'"
            Else
                mSQLCmd += ",COMP_ADDL1=N'" & mDataSet.Tables(0).Rows(0).Item("COMP_ADDL1").ToString.Trim.Replace("'", "''") & "'"
            End If

            If M_MS_Access_Database = True Then
                mSQLCmd += ",COMP_ADDL2='" & mDataSet.Tables(0).Rows(0).Item("COMP_ADDL2").ToString.Trim.Replace("'", "''") & "'"
            Else
                mSQLCmd += ",COMP_ADDL2=N'" & mDataSet.Tables(0).Rows(0).Item("COMP_ADDL2").ToString.Trim.Replace("'", "''") & "'"
            End If

            If M_MS_Access_Database = True Then
                mSQLCmd += ",COMP_ADDL3='" & mDataSet.Tables(0).Rows(0).Item("COMP_ADDL3").ToString.Trim.Replace("'", "''") & "'"
            Else
                mSQLCmd += ",COMP_ADDL3=N'" & mDataSet.Tables(0).Rows(0).Item("COMP_ADDL3").ToString.Trim.Replace("'", "''") & "'"
            End If

            If M_MS_Access_Database = True Then
                ' From city through PO_BOX_NO, the Access branch writes a single space when the
                ' value is blank, e.g. an empty city becomes COMP_CITY=' '. The SQL Server branch
                ' writes N'' in the same case.
                If mDataSet.Tables(0).Rows(0).Item("COMP_CITY").ToString.Trim <> "" Then
                    mSQLCmd += ",COMP_CITY='" & mDataSet.Tables(0).Rows(0).Item("COMP_CITY").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",COMP_CITY=' '"
                End If
            Else
                mSQLCmd += ",COMP_CITY=N'" & mDataSet.Tables(0).Rows(0).Item("COMP_CITY").ToString.Trim.Replace("'", "''") & "'"
            End If

            If M_MS_Access_Database = True Then
                If mDataSet.Tables(0).Rows(0).Item("COMP_STATE").ToString.Trim <> "" Then
                    mSQLCmd += ",COMP_STATE='" & mDataSet.Tables(0).Rows(0).Item("COMP_STATE").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",COMP_STATE=' '"
                End If
            Else
                mSQLCmd += ",COMP_STATE=N'" & mDataSet.Tables(0).Rows(0).Item("COMP_STATE").ToString.Trim.Replace("'", "''") & "'"
            End If

            If M_MS_Access_Database = True Then
                If mDataSet.Tables(0).Rows(0).Item("COMP_COUNTRY").ToString.Trim <> "" Then
                    mSQLCmd += ",COMP_COUNTRY='" & mDataSet.Tables(0).Rows(0).Item("COMP_COUNTRY").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",COMP_COUNTRY=' '"
                End If
            Else
                mSQLCmd += ",COMP_COUNTRY=N'" & mDataSet.Tables(0).Rows(0).Item("COMP_COUNTRY").ToString.Trim.Replace("'", "''") & "'"
            End If


            If M_MS_Access_Database = True Then
                If mDataSet.Tables(0).Rows(0).Item("COMP_PHONE").ToString.Trim <> "" Then
                    mSQLCmd += ",COMP_PHONE='" & mDataSet.Tables(0).Rows(0).Item("COMP_PHONE").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",COMP_PHONE=' '"
                End If
            Else
                mSQLCmd += ",COMP_PHONE=N'" & mDataSet.Tables(0).Rows(0).Item("COMP_PHONE").ToString.Trim.Replace("'", "''") & "'"
            End If


            If M_MS_Access_Database = True Then
                If mDataSet.Tables(0).Rows(0).Item("COMP_FAX").ToString.Trim <> "" Then
                    mSQLCmd += ",COMP_FAX='" & mDataSet.Tables(0).Rows(0).Item("COMP_FAX").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",COMP_FAX=' '"
                End If
            Else
                mSQLCmd += ",COMP_FAX=N'" & mDataSet.Tables(0).Rows(0).Item("COMP_FAX").ToString.Trim.Replace("'", "''") & "'"
            End If


            If M_MS_Access_Database = True Then
                If mDataSet.Tables(0).Rows(0).Item("COMP_EMAIL").ToString.Trim <> "" Then
                    mSQLCmd += ",COMP_EMAIL='" & mDataSet.Tables(0).Rows(0).Item("COMP_EMAIL").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",COMP_EMAIL=' '"
                End If
            Else
                mSQLCmd += ",COMP_EMAIL=N'" & mDataSet.Tables(0).Rows(0).Item("COMP_EMAIL").ToString.Trim.Replace("'", "''") & "'"
            End If


            If M_MS_Access_Database = True Then

                If mDataSet.Tables(0).Rows(0).Item("PO_BOX_NO").ToString.Trim <> "" Then
                    mSQLCmd += ",PO_BOX_NO='" & mDataSet.Tables(0).Rows(0).Item("PO_BOX_NO").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",PO_BOX_NO=' '"
                End If
            Else
                mSQLCmd += ",PO_BOX_NO=N'" & mDataSet.Tables(0).Rows(0).Item("PO_BOX_NO").ToString.Trim.Replace("'", "''") & "'"
            End If


            ' DateFormat gets no N prefix on either database and is written as given, so a blank
            ' value becomes ''.
            mSQLCmd += ",DateFormat='" & mDataSet.Tables(0).Rows(0).Item("DateFormat").ToString.Trim.Replace("'", "''") & "'"

            ' Val reads the leading number in the text and gives 0 when there is none, e.g. "3"
            ' gives 3, "2x" gives 2 and "" gives 0. Formatting with the invariant culture keeps a
            ' dot as the decimal separator, so 2.5 reaches the SQL as 2.5 even where the local
            ' culture uses a comma.
            mSQLCmd += ",Qty_Decimal=" & Val(mDataSet.Tables(0).Rows(0).Item("Qty_Decimal").ToString.Trim).ToString(Globalization.CultureInfo.InvariantCulture)

            mSQLCmd += ",Rate_Decimal=" & Val(mDataSet.Tables(0).Rows(0).Item("Rate_Decimal").ToString.Trim).ToString(Globalization.CultureInfo.InvariantCulture)

            ' These flag and style values are copied as text with no default, so a blank in the
            ' XML overwrites the stored value with ''.
            mSQLCmd += ",Main_Button_Color_ARGB='" & mDataSet.Tables(0).Rows(0).Item("Main_Button_Color_ARGB").ToString.Trim.Replace("'", "''") & "'"

            mSQLCmd += ",Code_Req_IN_Receipt='" & mDataSet.Tables(0).Rows(0).Item("Code_Req_IN_Receipt").ToString.Trim.Replace("'", "''") & "'"

            mSQLCmd += ",Stock_Deduction_RealTime='" & mDataSet.Tables(0).Rows(0).Item("Stock_Deduction_RealTime").ToString.Trim.Replace("'", "''") & "'"

            mSQLCmd += ",RSDB_Type='" & mDataSet.Tables(0).Rows(0).Item("RSDB_Type").ToString.Trim.Replace("'", "''") & "'"


            ' For the remote-database settings, a blank value is stored as a single space on both
            ' databases, and never with an N prefix.
            If mDataSet.Tables(0).Rows(0).Item("RMAccess_File").ToString.Trim <> "" Then
                mSQLCmd += ",RMAccess_File='" & mDataSet.Tables(0).Rows(0).Item("RMAccess_File").ToString.Trim.Replace("'", "''") & "'"
            Else
                mSQLCmd += ",RMAccess_File=' '"
            End If


            If mDataSet.Tables(0).Rows(0).Item("RServer_Name").ToString.Trim <> "" Then
                mSQLCmd += ",RServer_Name='" & mDataSet.Tables(0).Rows(0).Item("RServer_Name").ToString.Trim.Replace("'", "''") & "'"
            Else
                mSQLCmd += ",RServer_Name=' '"
            End If


            If mDataSet.Tables(0).Rows(0).Item("RServer_PWD").ToString.Trim <> "" Then
                mSQLCmd += ",RServer_PWD='" & mDataSet.Tables(0).Rows(0).Item("RServer_PWD").ToString.Trim.Replace("'", "''") & "'"
            Else
                mSQLCmd += ",RServer_PWD=' '"
            End If

            ' This is an optional column. It is written only when the XML table has a column of
            ' this name at a position above 0; otherwise the stored value is left unchanged.
            If mDataSet.Tables(0).Columns.IndexOf("RServer_PWD_POLICY") > 0 Then
                If mDataSet.Tables(0).Rows(0).Item("RServer_PWD_POLICY").ToString.Trim <> "" Then
                    mSQLCmd += ",RServer_PWD_POLICY='" & mDataSet.Tables(0).Rows(0).Item("RServer_PWD_POLICY").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",RServer_PWD_POLICY=' '"
                End If
            End If


            If mDataSet.Tables(0).Rows(0).Item("RSDB_Name").ToString.Trim <> "" Then
                mSQLCmd += ",RSDB_Name='" & mDataSet.Tables(0).Rows(0).Item("RSDB_Name").ToString.Trim.Replace("'", "''") & "'"
            Else
                mSQLCmd += ",RSDB_Name=' '"
            End If


            If mDataSet.Tables(0).Rows(0).Item("RServer_SQL_USER").ToString.Trim <> "" Then
                mSQLCmd += ",RServer_SQL_USER='" & mDataSet.Tables(0).Rows(0).Item("RServer_SQL_USER").ToString.Trim.Replace("'", "''") & "'"
            Else
                mSQLCmd += ",RServer_SQL_USER=' '"
            End If


            ' The KOT flags fall back to the text 'No' when blank, rather than to a space.
            If mDataSet.Tables(0).Rows(0).Item("KOT_With_Code").ToString.Trim <> "" Then
                mSQLCmd += ",KOT_With_Code='" & mDataSet.Tables(0).Rows(0).Item("KOT_With_Code").ToString.Trim.Replace("'", "''") & "'"
            Else
                mSQLCmd += ",KOT_With_Code='No'"
            End If


            If mDataSet.Tables(0).Rows(0).Item("KOT_Combo_Name_Required").ToString.Trim <> "" Then
                mSQLCmd += ",KOT_Combo_Name_Required='" & mDataSet.Tables(0).Rows(0).Item("KOT_Combo_Name_Required").ToString.Trim.Replace("'", "''") & "'"
            Else
                mSQLCmd += ",KOT_Combo_Name_Required='No'"
            End If

            ' KOT_REQUIRED through ZeroValueRequired and Second_Language have no blank default, so
            ' an empty value writes ''.
            mSQLCmd += ",KOT_REQUIRED='" & mDataSet.Tables(0).Rows(0).Item("KOT_REQUIRED").ToString.Trim.Replace("'", "''") & "'"

            mSQLCmd += ",Deno_REQUIRED='" & mDataSet.Tables(0).Rows(0).Item("Deno_REQUIRED").ToString.Trim.Replace("'", "''") & "'"


            mSQLCmd += ",Sp_Bosnia_Printing='" & mDataSet.Tables(0).Rows(0).Item("Sp_Bosnia_Printing").ToString.Trim.Replace("'", "''") & "'"


            mSQLCmd += ",Duplicate_Printing_Allow='" & mDataSet.Tables(0).Rows(0).Item("Duplicate_Printing_Allow").ToString.Trim.Replace("'", "''") & "'"


            mSQLCmd += ",CashierName_In_ReceiptP='" & mDataSet.Tables(0).Rows(0).Item("CashierName_In_ReceiptP").ToString.Trim.Replace("'", "''") & "'"


            mSQLCmd += ",Bill_Receipt_Print_Style='" & mDataSet.Tables(0).Rows(0).Item("Bill_Receipt_Print_Style").ToString.Trim.Replace("'", "''") & "'"

            mSQLCmd += ",ZeroValueRequired='" & mDataSet.Tables(0).Rows(0).Item("ZeroValueRequired").ToString.Trim.Replace("'", "''") & "'"

            'SECOND_LANGUAGE
            mSQLCmd += ",Second_Language='" & mDataSet.Tables(0).Rows(0).Item("Second_Language").ToString.Trim.Replace("'", "''") & "'"


            'Type_OF_Business
            If mDataSet.Tables(0).Rows(0).Item("Type_OF_Business").ToString.Trim <> "" Then
                ' Type_OF_Business and TAX_Country are added only when non-blank, so a blank in
                ' the XML keeps what is stored.
                mSQLCmd += ",Type_OF_Business='" & mDataSet.Tables(0).Rows(0).Item("Type_OF_Business").ToString.Trim.Replace("'", "''") & "'"
            End If

            '-------------------------------------------------------------------------
            If mDataSet.Tables(0).Rows(0).Item("TAX_Country").ToString.Trim <> "" Then
                mSQLCmd += ",TAX_Country='" & mDataSet.Tables(0).Rows(0).Item("TAX_Country").ToString.Trim.Replace("'", "''") & "'"
            End If

            mSQLCmd += ",invoice_pre_fix='" & mDataSet.Tables(0).Rows(0).Item("invoice_pre_fix").ToString.Trim.Replace("'", "''") & "'"
            ' The invoice length goes through Val like the decimals, e.g. "6" gives 6 and a blank
            ' gives 0. Prefix and suffix are written as quoted text.
            mSQLCmd += ",invoice_length=" & Val(mDataSet.Tables(0).Rows(0).Item("invoice_length").ToString.Trim).ToString(Globalization.CultureInfo.InvariantCulture)

            mSQLCmd += ",invoice_sub_fix='" & mDataSet.Tables(0).Rows(0).Item("invoice_sub_fix").ToString.Trim.Replace("'", "''") & "'"

            '-------------------------------------------------------------------------

            mSQLCmd += ",CDSR='" & mDataSet.Tables(0).Rows(0).Item("CDSR").ToString.Trim.Replace("'", "''") & "'"

            '-------------------------------------------------------------------------

            mSQLCmd += ",Return_Remark_Y_N='" & mDataSet.Tables(0).Rows(0).Item("Return_Remark_Y_N").ToString.Trim.Replace("'", "''") & "'"

            '-------------------------------------------------------------------------

            If mDataSet.Tables(0).Columns.IndexOf("Corporate_Rate_To_Default_Rate") > 0 Then
                ' Optional flags use the same column check as RServer_PWD_POLICY. Their blank
                ' defaults differ by flag: Yes for this one, Negative_Stock_Allowed,
                ' Tax_Option_Required, KOT_Print_OnTheSpot and the void-item flag; No for the
                ' stock pop-up and the Excel file flag.
                If mDataSet.Tables(0).Rows(0).Item("Corporate_Rate_To_Default_Rate").ToString.Trim <> "" Then
                    mSQLCmd += ",Corporate_Rate_To_Default_Rate='" & mDataSet.Tables(0).Rows(0).Item("Corporate_Rate_To_Default_Rate").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",Corporate_Rate_To_Default_Rate='Yes'"
                End If
            End If

            If mDataSet.Tables(0).Columns.IndexOf("Negative_Stock_Allowed") > 0 Then
                If mDataSet.Tables(0).Rows(0).Item("Negative_Stock_Allowed").ToString.Trim <> "" Then
                    mSQLCmd += ",Negative_Stock_Allowed='" & mDataSet.Tables(0).Rows(0).Item("Negative_Stock_Allowed").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",Negative_Stock_Allowed='Yes'"
                End If
            End If

            If mDataSet.Tables(0).Columns.IndexOf("POP_UP_Required_For_Min_Stk_Lev") > 0 Then
                If mDataSet.Tables(0).Rows(0).Item("POP_UP_Required_For_Min_Stk_Lev").ToString.Trim <> "" Then
                    mSQLCmd += ",POP_UP_Required_For_Min_Stk_Lev='" & mDataSet.Tables(0).Rows(0).Item("POP_UP_Required_For_Min_Stk_Lev").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",POP_UP_Required_For_Min_Stk_Lev='No'"
                End If
            End If


            If mDataSet.Tables(0).Columns.IndexOf("Tax_Option_Required") > 0 Then
                If mDataSet.Tables(0).Rows(0).Item("Tax_Option_Required").ToString.Trim <> "" Then
                    mSQLCmd += ",Tax_Option_Required='" & mDataSet.Tables(0).Rows(0).Item("Tax_Option_Required").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",Tax_Option_Required='Yes'"
                End If
            End If

            If mDataSet.Tables(0).Columns.IndexOf("KOT_Print_OnTheSpot") > 0 Then
                If mDataSet.Tables(0).Rows(0).Item("KOT_Print_OnTheSpot").ToString.Trim <> "" Then
                    mSQLCmd += ",KOT_Print_OnTheSpot='" & mDataSet.Tables(0).Rows(0).Item("KOT_Print_OnTheSpot").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",KOT_Print_OnTheSpot='Yes'"
                End If
            End If

            If mDataSet.Tables(0).Columns.IndexOf("ExcelFile_Store_Required_AF_CashOut") > 0 Then
                If mDataSet.Tables(0).Rows(0).Item("ExcelFile_Store_Required_AF_CashOut").ToString.Trim <> "" Then
                    mSQLCmd += ",ExcelFile_Store_Required_AF_CashOut='" & mDataSet.Tables(0).Rows(0).Item("ExcelFile_Store_Required_AF_CashOut").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",ExcelFile_Store_Required_AF_CashOut='No'"
                End If
            End If
            If mDataSet.Tables(0).Columns.IndexOf("Void_Item_BF_Save_Required_In_Sale_Summary") > 0 Then
                If mDataSet.Tables(0).Rows(0).Item("Void_Item_BF_Save_Required_In_Sale_Summary").ToString.Trim <> "" Then
                    mSQLCmd += ",Void_Item_BF_Save_Required_In_Sale_Summary='" & mDataSet.Tables(0).Rows(0).Item("Void_Item_BF_Save_Required_In_Sale_Summary").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSQLCmd += ",Void_Item_BF_Save_Required_In_Sale_Summary='Yes'"
                End If
            End If

            '-------------------------------------------------------------------------
            If mDataSet.Tables(0).Rows(0).Item("TAX_Per").ToString.Trim <> "" Then
                ' TAX_Per is added only when non-blank, so a blank keeps the stored rate rather
                ' than writing 0.
                mSQLCmd += ",TAX_Per=" & Val(mDataSet.Tables(0).Rows(0).Item("TAX_Per").ToString.Trim).ToString(Globalization.CultureInfo.InvariantCulture)
            End If
            '--------------------------------
            If mDataSet.Tables(0).Columns.IndexOf("Fix_Discount_Per") > 0 Then
                ' This checks for DBNull rather than for blank text, so an empty string still
                ' passes and Val turns it into 0.
                If IsDBNull(mDataSet.Tables(0).Rows(0).Item("Fix_Discount_Per")) = False Then
                    mSQLCmd += ",Fix_Discount_Per=" & Val(mDataSet.Tables(0).Rows(0).Item("Fix_Discount_Per").ToString.Trim).ToString(Globalization.CultureInfo.InvariantCulture)
                End If
            End If
            '----------------------------------------------------

            mSQLCmd += " where loc_code='" & X_Loc_code.Replace("'", "''") & "'"

            ' The WHERE clause limits the update to the row whose loc_code equals X_Loc_code, with
            ' quotes doubled. Errors come back as text in mRetStr rather than as exceptions, so a
            ' non-blank value is turned into an exception to reach the Catch and roll back.
            ExecuteSQL_Current_Session(mSQLCmd, mRetStr)

            If mRetStr.Trim <> "" Then Throw New Exception(mRetStr)

            ' This is an exact, case-sensitive match after Trim, so "India" does not match. The
            ' column is named with different casing from TAX_Country above; DataTable name lookup
            ' ignores case when only one column matches.
            If mDataSet.Tables(0).Rows(0).Item("TAX_COUNTRY").ToString.Trim = "INDIA" Then

                ' Reads every row of FI_TAX_NAME to decide between filling blank names and
                ' inserting the two default rows.
                Ds2 = GetDataSet_FROM_CURRENT_SESSION("select TAX_TEXT,TAX_NAME from FI_TAX_NAME", mRetStr)
                If mRetStr.Trim <> "" Then Throw New Exception(mRetStr)
                If Ds2.Tables(0).Rows.Count > 0 Then

                    ' Only blank names on the TAX1 and TAX2 rows are filled, so names already set
                    ' are kept. For example, TAX1 blank and TAX2 'CGST' leads to one UPDATE that
                    ' sets TAX1 to SGST. Rows with other TAX_TEXT values are ignored.
                    For Cnt As Short = 0 To Ds2.Tables(0).Rows.Count - 1
                        If Ds2.Tables(0).Rows(Cnt).Item("TAX_TEXT").ToString.Trim = "TAX1" Then
                            If Ds2.Tables(0).Rows(Cnt).Item("TAX_NAME").ToString.Trim = "" Then
                                mSQLCmd = "UPDATE FI_TAX_NAME SET TAX_NAME='SGST' WHERE TAX_TEXT='TAX1'"
                                ExecuteSQL_Current_Session(mSQLCmd, mRetStr)
                                If mRetStr.Trim <> "" Then Throw New Exception(mRetStr)
                            End If
                        End If
                        If Ds2.Tables(0).Rows(Cnt).Item("TAX_TEXT").ToString.Trim = "TAX2" Then
                            If Ds2.Tables(0).Rows(Cnt).Item("TAX_NAME").ToString.Trim = "" Then
                                mSQLCmd = "UPDATE FI_TAX_NAME SET TAX_NAME='CGST' WHERE TAX_TEXT='TAX2'"
                                ExecuteSQL_Current_Session(mSQLCmd, mRetStr)
                                If mRetStr.Trim <> "" Then Throw New Exception(mRetStr)
                            End If
                        End If
                    Next
                Else

                    ' With an empty table, both rows are inserted: TAX1 as SGST and TAX2 as CGST.
                    ' Each result is checked so that a failed insert rolls back the company update
                    ' too.
                    mSQLCmd = "INSERT INTO FI_TAX_NAME(TAX_TEXT,TAX_NAME) VALUES('TAX1','SGST')"
                    ExecuteSQL_Current_Session(mSQLCmd, mRetStr)
                    If mRetStr.Trim <> "" Then Throw New Exception(mRetStr)
                    mSQLCmd = "INSERT INTO FI_TAX_NAME(TAX_TEXT,TAX_NAME) VALUES('TAX2','CGST')"
                    ExecuteSQL_Current_Session(mSQLCmd, mRetStr)
                    If mRetStr.Trim <> "" Then Throw New Exception(mRetStr)
                End If

            End If

            '--------------------------------------------------------------------------------------------------
            If mDataSet.Tables(0).Rows(0).Item("TAX_COUNTRY").ToString.Trim = "U.A.E." Then

                ' For U.A.E. the same read is made. Here a blank TAX1 name becomes VAT and a blank
                ' TAX2 name becomes CGST.
                Ds2 = GetDataSet_FROM_CURRENT_SESSION("select TAX_TEXT,TAX_NAME from FI_TAX_NAME", mRetStr)
                If mRetStr.Trim <> "" Then Throw New Exception(mRetStr)
                ' There is no Else branch here, so an empty FI_TAX_NAME stays empty for U.A.E.;
                ' unlike the INDIA path, no rows are inserted.
                If Ds2.Tables(0).Rows.Count > 0 Then

                    For Cnt As Short = 0 To Ds2.Tables(0).Rows.Count - 1
                        If Ds2.Tables(0).Rows(Cnt).Item("TAX_TEXT").ToString.Trim = "TAX1" Then
                            If Ds2.Tables(0).Rows(Cnt).Item("TAX_NAME").ToString.Trim = "" Then
                                mSQLCmd = "UPDATE FI_TAX_NAME SET TAX_NAME='VAT' WHERE TAX_TEXT='TAX1'"
                                ExecuteSQL_Current_Session(mSQLCmd, mRetStr)
                                If mRetStr.Trim <> "" Then Throw New Exception(mRetStr)
                            End If
                        End If
                        If Ds2.Tables(0).Rows(Cnt).Item("TAX_TEXT").ToString.Trim = "TAX2" Then
                            If Ds2.Tables(0).Rows(Cnt).Item("TAX_NAME").ToString.Trim = "" Then
                                mSQLCmd = "UPDATE FI_TAX_NAME SET TAX_NAME='CGST' WHERE TAX_TEXT='TAX2'"
                                ExecuteSQL_Current_Session(mSQLCmd, mRetStr)
                                If mRetStr.Trim <> "" Then Throw New Exception(mRetStr)
                            End If
                        End If
                    Next
                End If

            End If

        Catch ex As Exception

            ' Rolls back and releases the class-level connection objects. The message, whether
            ' from mRetStr or from the runtime, becomes X_Return_String.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

            X_Return_String = ex.Message
            Return False
        End Try

        ' Reached only when nothing in the Try threw. The commit happens before the connection is
        ' closed and disposed.
        mOleDBTransaction.Commit()
        mDataSet.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        X_Return_String = "SuccessFully save data"
        Return True
    End Function

    ''' <summary>
    ''' Reads the company settings row for one location. The code is trimmed and its quotes doubled
    ''' before it goes into the WHERE clause.
    ''' </summary>
    Public Function Get_Data_FI_Company_MASTER_LOCAL(ByVal X_Loc_Code As String, ByRef X_Error As String) As DataSet
        Dim Ds As New DataSet
        Dim M_SQL As String = ""
        M_SQL = "select * from FI_Company_MASTER where loc_code='" & X_Loc_Code.Trim.Replace("'", "''") & "'"
        Try
            Ds = GetDataSet(M_SQL, X_Error, "")
            ' GetDataSet reports failure through X_Error. It is rethrown so the Catch stores the
            ' trimmed message; the DataSet returned is then whatever GetDataSet gave, or the empty
            ' one created above if it threw.
            If X_Error.Trim <> "" Then Throw New Exception(X_Error)
        Catch ex As Exception
            X_Error = ex.Message.Trim
        End Try
        Return Ds
    End Function

    ''' <summary>
    ''' Reads the mode link rows whose Mode_code_link is above 0, e.g. rows with 0 or a negative
    ''' code are left out. The WHERE clause does not filter on location. Errors are handled the same
    ''' way as in the company read above.
    ''' </summary>
    Public Function Get_Data_FI_Mode_Master_Link(ByVal X_Loc_Code As String, ByRef X_Error As String) As DataSet
        Dim Ds As New DataSet
        Dim M_SQL As String = ""
        M_SQL = "select "
        M_SQL += " Mode_Code_Master"
        M_SQL += ",Mode_code_link"
        M_SQL += ",Mode_Name_link"
        M_SQL += ",Mode_Name_Link_Oth"
        M_SQL += ",Record_ID"
        M_SQL += ",Status"
        M_SQL += ",Order_by "
        M_SQL += " from Mode_Master_Link"
        M_SQL += " where Mode_code_link > 0"
        Try
            Ds = GetDataSet(M_SQL, X_Error, "")
            If X_Error.Trim <> "" Then Throw New Exception(X_Error)
        Catch ex As Exception
            X_Error = ex.Message.Trim
        End Try
        Return Ds
    End Function


End Class
