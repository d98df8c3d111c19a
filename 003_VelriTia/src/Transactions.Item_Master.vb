' Saves one item master record and its related location and link rows inside a single OleDb
' transaction, driven by an XML payload and an ADD, MODIFY or DELETE action. The main routine
' checks the payload and its group codes before any connection is opened. It then works through
' the class-level connection, transaction and command fields: it runs the deletes, assigns a new
' item code when none is given, executes SQL returned by the per-table builder functions, and
' calls Insert_InTo_History_Header. Any exception inside the transactional block rolls every
' statement back and returns its message through X_Result; otherwise the transaction is committed.
' The ADD statement builder shown here doubles single quotes in text values and sends numeric
' values through a checker that turns blanks into NULL and rejects anything that is not a number.
Imports System.Data.OleDb

Partial Public Class Transactions

    ''' <summary>
    ''' Returns True with a success message in X_Result, or False with the reason. The action is
    ''' trimmed but compared case-sensitively, so "add" is rejected. Table 0 of the parsed XML is
    ''' treated as the main item table: its first row supplies the item code for the DELETE of stock
    ''' items, the generated code and the history key.
    ''' </summary>
    Public Function M_Proc_Transaction_ItmMast(ByVal P_XML As String, ByVal pAction As String, ByRef X_Result As String) As Boolean

        Dim mData_Set As New DataSet
        Dim mSQLQuery As String = ""
        Dim i As Integer = 0
        Dim mErr_Msg As String = ""
        Dim mIT_CD As String = ""

        Dim mFI_Grp_CD As String = ""

        ' Every check up to the connection being opened returns before any database work starts,
        ' so rejecting input here leaves no connection or transaction to clean up.
        If P_XML.Trim = "" Then
            X_Result = "XML String not provided............!"
            Return False
        End If

        If pAction.Trim = "ADD" Or pAction.Trim = "MODIFY" Or pAction.Trim = "DELETE" Then
        Else
            X_Result = "Action : " & pAction.Trim & " Not Valid   ...........!" & vbCrLf & "Valid : ADD/MODIFY/DELETE"
            Return False
        End If

        Dim mVoucher_ID As Long

        Dim X_Itmmast_Data_set As New DataSet

        ' The XML becomes a DataSet whose tables are later looked up by name (ITMMAST, FI_ITMMAST,
        ' FI_ITMMAST_LOCATION, FI_ITMMAST_LINK_IXBEVO_ITMMAST) and also by position 0.
        X_Itmmast_Data_set = M_Proc_XML_TO_DataSet(P_XML)

        If X_Itmmast_Data_set.Tables(0).Rows.Count = 0 Then
            X_Result = "No Item Found.......!"
            Return False
        End If

        ' A non-empty string from the field check means unit or item_desc failed its test, and
        ' that text becomes the caller's error message as it stands.
        X_Result = M_Proc_Check_Field_Data(X_Itmmast_Data_set, 0, "unit;item_desc", "unit;item_desc")
        If X_Result <> "" Then
            Return False
        End If

        i = 0

        ' Only table 0 is scanned (i stays 0), but every row in it is. The column name is matched
        ' after trimming and upper-casing, so "grp_cd" and " Grp_Cd " both count. For example,
        ' rows with GRP_CD "G1" and "G9", where only G1 exists in fi_grp_master, stop the whole
        ' call with nothing written.
        For X As Integer = 0 To X_Itmmast_Data_set.Tables(i).Rows.Count - 1

            For Y As Integer = 0 To X_Itmmast_Data_set.Tables(i).Columns.Count - 1

                If X_Itmmast_Data_set.Tables(i).Columns(Y).ColumnName.Trim.ToUpper = "GRP_CD" Then

                    mFI_Grp_CD = ""

                    ' A blank result from the lookup is read as "not found"; single quotes in the
                    ' code are doubled so the value stays inside the SQL literal.
                    mFI_Grp_CD = M_Proc_GetFiled("grp_cd", "fi_grp_master", " grp_cd='" & _
                                                   X_Itmmast_Data_set.Tables(i).Rows(X)(Y).ToString.Trim.Replace("'", "''") & "'")

                    If mFI_Grp_CD.Trim = "" Then
                        X_Result = "Group code not found.....!"
                        Return False
                    End If

                End If

            Next

        Next

        Dim mDS_ID_No As New DataSet
        Dim mData_Set_Common As New DataSet
        Dim mID_No_ConStr As String

        mID_No_ConStr = BuildSQLConnectionString()

        ' The connection, transaction and command are class-level fields, so every statement below
        ' must run through mOleDBCommand to belong to the one transaction that is rolled back or
        ' committed at the end.
        mOleDBCnn = New OleDb.OleDbConnection(mID_No_ConStr)

        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()

        ' The command has to be tied to both the connection and the transaction before its first
        ' ExecuteNonQuery, because OleDb refuses to run a command on a connection with a pending
        ' transaction unless the command is enlisted in it.
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try

            ' DELETE removes the stock rows keyed by the first ITMMAST row. Without an ITMMAST
            ' table, Tables("ITMMAST") gives Nothing, and the resulting exception is caught and
            ' rolled back.
            If pAction = "DELETE" Then 'item wise deletion code 

                mSQLQuery = "DELETE FROM TBL_STKITEMS WHERE ITEM_CD='" & _
                   X_Itmmast_Data_set.Tables("ITMMAST").AsEnumerable()(0).Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"

                mOleDBCommand.CommandText = mSQLQuery
                mOleDBCommand.ExecuteNonQuery()
            End If


            '----------------for Item Code Formation---------------------------
            If X_Itmmast_Data_set.Tables(0) IsNot Nothing Then
                ' Only row 0 decides whether a code is generated. When it is blank, the new code
                ' is written into every table's item_cd, replacing any codes other rows carried.
                If X_Itmmast_Data_set.Tables(0).Rows(0).Item("ITEM_CD").ToString.Trim = "" Then
                    Dim mSql As String = "SELECT MAX(ITEM_CD) FROM ITMMAST"
                    Dim mReDT As String = ""
                    mData_Set_Common = Get_DataSet_From_Query(mSql, mReDT)
                    If mData_Set_Common.Tables(0).Rows.Count > 0 Then
                        ' MAX over an empty table still returns one row holding DBNull, so this
                        ' test is the usual path for the very first item; the Count = 0 branch
                        ' below is a fallback.
                        If mData_Set_Common.Tables(0).Rows(0).Item(0) Is Nothing OrElse IsDBNull(mData_Set_Common.Tables(0).Rows(0).Item(0)) Then
                            mIT_CD = "Z000001"
                        Else
                            ' The next code is derived from the current maximum by
                            ' GenerateNewRefNo. For an empty table the sequence instead starts at
                            ' the literal Z000001.
                            mIT_CD = GenerateNewRefNo(mData_Set_Common.Tables(0).Rows(0).Item(0).ToString.Trim)

                        End If


                    Else
                        mIT_CD = "Z000001"
                    End If

                    ' Every table in the DataSet must have an item_cd column, or Item("item_cd")
                    ' throws and the transaction is rolled back. The Short counters hold up to
                    ' 32767, so a larger table overflows, which also rolls everything back.
                    For mTbl As Short = 0 To X_Itmmast_Data_set.Tables.Count - 1
                        For mRow As Short = 0 To X_Itmmast_Data_set.Tables(mTbl).Rows.Count - 1
                            X_Itmmast_Data_set.Tables(mTbl).Rows(mRow).Item("item_cd") = mIT_CD.Trim
                        Next
                    Next

                End If

            Else
                X_Result = "XML String not supplied..............!"
                Return False
            End If

            ' IndexOf returns -1 when there is no FI_ITMMAST table, and Tables(-1) then throws, so
            ' this table is required for every action. Only its first row is passed to the
            ' builder.
            mSQLQuery = M_Proc_Transaction_FI_Itmmast_SUB01(pAction.Trim, _
                                                        X_Itmmast_Data_set.Tables(X_Itmmast_Data_set.Tables.IndexOf("FI_ITMMAST")).Rows(0))
            mOleDBCommand.CommandText = mSQLQuery
            mOleDBCommand.ExecuteNonQuery()


            ' The string indexer of the table collection returns Nothing for a missing name, so
            ' location rows are optional and the loop is skipped when they are absent.
            If X_Itmmast_Data_set.Tables("FI_ITMMAST_LOCATION") IsNot Nothing Then
                For mRow As Short = 0 To X_Itmmast_Data_set.Tables("FI_ITMMAST_LOCATION").Rows.Count - 1

                    mSQLQuery = ""

                    mSQLQuery = M_Proc_Transaction_FI_Itmmast_location_SUB_02(pAction.Trim, _
                                                                 X_Itmmast_Data_set.Tables("FI_ITMMAST_LOCATION").Rows(mRow))

                    ' A blank statement from the location builder means that row needs no SQL, and
                    ' it is skipped rather than executed.
                    If mSQLQuery.Trim <> "" Then
                        mOleDBCommand.CommandText = mSQLQuery
                        mOleDBCommand.ExecuteNonQuery()
                    End If

                    If mErr_Msg <> "" Then
                        Throw New Exception(mErr_Msg)
                    End If
                Next
            End If


            ' Under MODIFY the item's links are deleted first and then re-inserted from the XML
            ' below, so the XML replaces the stored link set. A MODIFY that carries no link table
            ' leaves the item with no links.
            If pAction = "MODIFY" Then 'item master link item delete code for modification
                mSQLQuery = "DELETE FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST WHERE ITEM_CD='" & _
                       X_Itmmast_Data_set.Tables("FI_ITMMAST").AsEnumerable()(0).Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"

                mOleDBCommand.CommandText = mSQLQuery
                mOleDBCommand.ExecuteNonQuery()
            End If

            ' For DELETE no link rows are checked or inserted; only the stock-item delete and the
            ' statements built above run.
            If pAction = "MODIFY" Or pAction = "ADD" Then
                'FI_ITMMAST_LINK_IXBEVO_ITMMAST

                If X_Itmmast_Data_set.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST") IsNot Nothing Then
                    For mRow As Short = 0 To X_Itmmast_Data_set.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows.Count - 1

                        ' Both ends of each link must already exist. ITEM_CD is looked up in
                        ' FI_ITMMAST and IXBEVO_ITEM_CD in ITMMAST. The first missing code
                        ' stops the whole save.
                        mSQLQuery = "SELECT ITEM_CD FROM FI_ITMMAST WHERE ITEM_CD ='" & _
                        X_Itmmast_Data_set.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(mRow).Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"

                        ' The lookup reports a failure through mErr_Msg rather than by throwing.
                        ' Err.Raise turns that into an exception, which the Catch below rolls
                        ' back.
                        mData_Set = GetDataSet_FROM_CURRENT_SESSION(mSQLQuery, mErr_Msg)


                        If mErr_Msg.Trim <> "" Then
                            Err.Raise(999, "999", mErr_Msg)
                        End If

                        If mData_Set.Tables(0).Rows.Count = 0 Then
                            Err.Raise(999, "999", "Item Code : " & X_Itmmast_Data_set.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(mRow).Item("ITEM_CD").ToString.Trim & " Not Available In Menu Master......!")
                        End If


                        mSQLQuery = "SELECT ITEM_CD FROM ITMMAST WHERE ITEM_CD ='" & _
                       X_Itmmast_Data_set.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(mRow).Item("IXBEVO_ITEM_CD").ToString.Trim.Replace("'", "''") & "'"

                        mData_Set = GetDataSet_FROM_CURRENT_SESSION(mSQLQuery, mErr_Msg)


                        If mErr_Msg.Trim <> "" Then
                            Err.Raise(999, "999", mErr_Msg)
                        End If

                        If mData_Set.Tables(0).Rows.Count = 0 Then
                            Err.Raise(999, "999", "Item Code : " & X_Itmmast_Data_set.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(mRow).Item("IXBEVO_ITEM_CD").ToString.Trim & " Not Available In Item Master ......!")
                        End If

                        mSQLQuery = M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST_SUB_03(pAction.Trim, _
                                                                     X_Itmmast_Data_set.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(mRow))

                        mOleDBCommand.CommandText = mSQLQuery
                        mOleDBCommand.ExecuteNonQuery()

                        If mErr_Msg <> "" Then
                            Throw New Exception(mErr_Msg)
                        End If
                    Next
                End If


            End If

            ' The history key uses ITEM_CD from table 0 row 0, which holds the generated code if
            ' one was assigned above. A zero return is the only failure signal checked.
            mVoucher_ID = Insert_InTo_History_Header("FI_ITMMAST_LINK_IXBEVO_ITMMAST", pAction.Trim, _
                                              "ITEM_CD = '" & X_Itmmast_Data_set.Tables(0).Rows(0).Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'", mErr_Msg, _
                                              0)

            If mVoucher_ID = 0 Then
                Err.Raise(999, 999, "Error at Insert_InTo_History_Header " & vbCrLf & mErr_Msg)
            End If

        Catch ex As Exception
            ' Rolling back undoes every statement executed on mOleDBCommand in this call,
            ' including the deletes, so a failure in any table leaves the database as it was.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Dispose()

            X_Result = ex.Message
            Return False
        End Try

        ' The success messages are set before Commit. Commit sits outside the Try, so an exception
        ' there reaches the caller directly and is not returned through X_Result.
        If pAction.Trim = "ADD" Then
            X_Result = "SuccessFully Inserted Data...........!"
        End If

        If pAction.Trim = "MODIFY" Then
            X_Result = "SuccessFully Modified Data...........!"
        End If

        If pAction.Trim = "DELETE" Then
            X_Result = "SuccessFully Deleted Data...........!"
        End If

        mOleDBTransaction.Commit()

        mOleDBCommand.Dispose()
        mOleDBCnn.Dispose()

        Return True

    End Function

    ''' <summary>
    ''' Builds an INSERT into itmmast from one DataRow. The row must contain every column named
    ''' below; Item on a missing column throws an ArgumentException.
    ''' </summary>
    Private Function M_Proc_Transaction_Itmmast_SUB01(ByVal pAction As String, ByVal X_Itmmast_Data_Row As DataRow) As String
        ' The result starts empty, and only the ADD branch replaces it with a full statement.
        M_Proc_Transaction_Itmmast_SUB01 = ""

        Dim mQRY_Field As String = ""
        Dim mQRY_Value As String = ""

        Dim mData_Set As New DataSet

        If pAction.Trim = "ADD" Then
            mQRY_Field = "insert into itmmast("

            mQRY_Field = mQRY_Field & "item_cd"
            ' Each value, including the first, is added with a leading comma, while the field list
            ' starts without one; the extra comma is removed when the statement is assembled.
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("item_cd").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",Bar_code"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Bar_code").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",cl_stk"
            ' Numeric columns are written unquoted, so their text must pass
            ' M_Proc_Numeric_Field_Value; a non-numeric value throws before any SQL is returned.
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("cl_stk")) & ""


            mQRY_Field = mQRY_Field & ",item_desc"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("item_desc").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Alias_01"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Alias_01").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Alias_02"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Alias_02").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",grp_cd"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("grp_cd").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",unit"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("unit").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",packing_qty"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("packing_qty")) & ""

            mQRY_Field = mQRY_Field & ",Packing_Unit"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Packing_Unit").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",user_name"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("user_name").ToString.Trim.Replace("'", "''") & "'"



            mQRY_Field = mQRY_Field & ",Active_InActive"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Active_InActive").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",Inv_NonInv"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Inv_NonInv").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",Subtitution"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Subtitution").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Model_No"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Model_No").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",Super_session_to"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Super_session_to").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",Brand_Name"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Brand_Name").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Made_in"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Made_in").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Vehical_Name"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Vehical_Name").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Material"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Material").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",type_of_Item"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("type_of_Item").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",rate"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("rate")) & ""

            mQRY_Field = mQRY_Field & ",sale_price"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("sale_price")) & ""

            mQRY_Field = mQRY_Field & ",sale_price2"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("sale_price2")) & ""

            mQRY_Field = mQRY_Field & ",sale_price3"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("sale_price3")) & ""


            mQRY_Field = mQRY_Field & ",Size"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Size").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Batch_Req_Y_N"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Batch_Req_Y_N").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",Collection_Code"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Collection_Code").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Remark_Memo_Itmmast"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Remark_Memo_Itmmast").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Expiry_Days"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Expiry_Days").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Rate_Change_Allow"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Rate_Change_Allow").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Trasnfer_To_POS_Location"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Trasnfer_To_POS_Location").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Restaurant_Stock_Calc_To_Item_Cd"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Restaurant_Stock_Calc_To_Item_Cd").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Restaurant_Item_Cd_Conv"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Restaurant_Item_Cd_Conv").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",Restaurant_Change_Rate_Allowed"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Restaurant_Change_Rate_Allowed").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",Type_Of_Item_F_B_T_G"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Type_Of_Item_F_B_T_G").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Export_To_Zen_Cart"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Export_To_Zen_Cart").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",TAX01"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("TAX01")) & ""

            mQRY_Field = mQRY_Field & ",TAX02"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("TAX02")) & ""

            mQRY_Field = mQRY_Field & ",DateModified"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("DateModified").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",Alias_03"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Alias_03").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Alias_04"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Alias_04").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Alias_05"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Alias_05").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Alias_06"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Alias_06").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Alias_07"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Alias_07").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Alias_08"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Alias_08").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Alias_09"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Alias_09").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Alias_10"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Alias_10").ToString.Trim.Replace("'", "''") & "'"


            mQRY_Field = mQRY_Field & ",AVG_COST"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("AVG_COST")) & ""

            mQRY_Field = mQRY_Field & ",SP_Inclusive_TAX"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("SP_Inclusive_TAX").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",Allow_Item_Name_Modification"
            mQRY_Value = mQRY_Value & "," & "'" & X_Itmmast_Data_Row.Item("Allow_Item_Name_Modification").ToString.Trim.Replace("'", "''") & "'"

            mQRY_Field = mQRY_Field & ",tax03"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("tax03")) & ""

            mQRY_Field = mQRY_Field & ",tax04"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("tax04")) & ""

            mQRY_Field = mQRY_Field & ",tax05"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("tax05")) & ""

            mQRY_Field = mQRY_Field & ",tax06"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("tax06")) & ""

            mQRY_Field = mQRY_Field & ",tax07"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("tax07")) & ""

            mQRY_Field = mQRY_Field & ",tax08"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("tax08")) & ""

            mQRY_Field = mQRY_Field & ",item_weight"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("item_weight")) & ""

            mQRY_Field = mQRY_Field & ",item_volume"
            mQRY_Value = mQRY_Value & "," & "" & M_Proc_Numeric_Field_Value(X_Itmmast_Data_Row.Item("item_volume")) & ""


            ' Substring(1) drops the leading comma of the value list. For example, item_cd "AB'1"
            ' followed by a blank cl_stk gives ",'AB''1',NULL", which becomes "'AB''1',NULL"
            ' inside values(...).
            M_Proc_Transaction_Itmmast_SUB01 = mQRY_Field & ") values(" & mQRY_Value.Substring(1) & ")"

        End If


        If pAction = "MODIFY" Then
            M_Proc_Transaction_Itmmast_SUB01 = mQRY_Field

        End If


        If pAction = "DELETE" Then

        End If


    End Function

    ''' <summary>
    ''' Turns a field value into text that can be placed unquoted in SQL: a blank becomes NULL, a
    ''' valid number passes through unchanged, and anything else throws ArgumentException.
    ''' </summary>
    Private Function M_Proc_Numeric_Field_Value(ByVal pValue As Object) As String
        ' The value is converted with ToString and trimmed, so surrounding spaces never reach the
        ' SQL; a DBNull field becomes "".
        Dim mText As String = pValue.ToString.Trim
        Dim mNumber As Decimal
        ' A DBNull field gives "" from ToString, so an absent number comes back as NULL
        ' and is not rejected.
        If mText = "" Then
            Return "NULL"
        End If
        ' NumberStyles.Float with the invariant culture accepts a sign, a "." decimal point and an
        ' exponent, but no thousands separator. So "-12.5" and "1.5e2" pass, while "1,200", "12,5"
        ' and "abc" throw. A value beyond the Decimal range, such as "1e40", also fails the parse
        ' and throws.
        If Not Decimal.TryParse(mText, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, mNumber) Then
            Throw New ArgumentException("Invalid numeric value : " & mText)
        End If
        ' The trimmed original text is returned rather than mNumber, so " 007.50 " comes back as
        ' "007.50", and an exponent form such as "1.5e2" is passed on as written.
        Return mText
    End Function


End Class
