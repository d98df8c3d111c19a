' Saves one menu item, passed in as XML, together with its location rows, recipe links and an
' optional stock item, all inside one database transaction. The XML becomes a DataSet whose first
' table is the item. Tables named FI_ITMMAST_LOCATION and FI_ITMMAST_LINK_IXBEVO_ITMMAST are
' processed when present. After the input checks, the method opens either the OleDb or the SQL
' Server connection held outside it. It then runs the statements from the sub-query builders and
' its own inline SQL in a fixed order, and commits at the end or rolls back in the Catch.
Imports DormeFenLib001.DormeFenCommon
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DormeFenLib001
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Convert
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid.Util.Licensing
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Data
Imports System.Text.RegularExpressions

Partial Public Class PrisaTroTrans
    ''' <summary>
    ''' Returns True after the commit, and False with the reason in X_Result on any check or
    ''' database failure. Only row 0 of the first parsed table is saved to fi_itmmast, so the XML
    ''' carries one item per call.
    ''' </summary>
    Function M_Proc_Transaction_FI_Itmmast(ByVal P_XML As String, ByVal pAction As String, ByRef X_Result As String, ByVal X_POS_LOCAL As Boolean) As Boolean
        Dim mDs As New DataSet
        Dim mStr As String = ""
        Dim X As Integer = 0
        Dim mVAr_Sql_Filter As String = ""
        Dim ReferenceNo As String = ""
        Dim mYear As String = ""
        Dim mMonth As String = ""
        Dim mErr_Msg As String = ""
        Dim mCount As String = ""
        Dim mItional_desc_Ref As String = ""
        Dim mSeq_number As Long
        Dim mItemID As Integer = 0
        ' These checks run before any connection is opened, so the early returns here need no
        ' cleanup.
        If P_XML.Trim = "" Then
            X_Result = "XML String not provided............!"
            Return False
        End If
        If pAction.Trim <> "ADD" And pAction.Trim <> "MODIFY" And pAction.Trim <> "DELETE" Then
            X_Result = "Action : " & pAction.Trim & " Not Valid   ...........!" & vbCrLf & "Valid : ADD/MODIFY/DELETE"
            Return False
        End If


        Dim mI_Mat_Dt As New DataSet
        ' From here on, row 0 of Tables(0) is treated as the item, so the XML's first table must
        ' be the item table.
        mI_Mat_Dt = M_Proc_XML_TO_DataSet(P_XML)
        If mI_Mat_Dt.Tables(0).Rows.Count = 0 Then
            X_Result = "No Item Found.......!"
            Return False
        End If


        ' The field lists are passed as semicolon-separated names. Any non-empty result is taken
        ' as an error message and ends the save.
        X_Result = M_Proc_Check_Field_Data(mI_Mat_Dt, 0, "unit;item_desc", "unit;item_desc")
        If X_Result <> "" Then
            Return False
        End If

        X = 0


        ' Every GRP_CD cell in the first table must match a grp_cd in fi_grp_master. A single miss
        ' fails the save before anything is written.
        For mIRow = 0 To mI_Mat_Dt.Tables(X).Rows.Count - 1
            For mICol = 0 To mI_Mat_Dt.Tables(X).Columns.Count - 1
                If mI_Mat_Dt.Tables(X).Columns(mICol).ColumnName.Trim.ToUpper = "GRP_CD" Then
                    mStr = ""
                    mStr = M_Proc_GetFiled("grp_cd", "fi_grp_master", " grp_cd='" & mI_Mat_Dt.Tables(X).Rows(mIRow)(mICol).ToString.Trim.Replace("'", "''") & "'")
                    If mStr.Trim = "" Then
                        X_Result = "Group code not found.....!"
                        Return False
                    End If
                End If
            Next
        Next

        ' The connection and transaction are opened here, before the Try. They are committed after
        ' the Try or rolled back in its Catch, so any exception raised inside the Try, Err.Raise
        ' included, undoes every write made so far.
        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        Dim mStrCheck As String = ""
        Dim mServerDateTime As DateTime = M_Proc_Get_Server_Date_Time_Current_Session()

        Dim mDs_Itmmast_Location As New DataSet
        Dim mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST As New DataSet

        Try

            ' ADD takes the next id as MAX(ItemID)+1, e.g. 41 becomes 42. An empty table, where
            ' MAX is NULL, or a zero result gives 1.
            If pAction.Trim = "ADD" Then
                mStr = "select max(ItemID) from fi_itmmast"
                mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                If IsDBNull(mDs.Tables(0).Rows(0).Item(0)) Then
                    mItemID = 1
                Else
                    mItemID = mDs.Tables(0).Rows(0).Item(0)
                    mItemID = mItemID + 1
                End If
                If mItemID = 0 Then
                    mItemID = 1
                End If
            Else
                ' MODIFY and DELETE read ItemID from the item row, and the text is converted
                ' implicitly to Integer. A missing or non-numeric ItemID therefore throws into the
                ' Catch.
                mItemID = mI_Mat_Dt.Tables(0).Rows(0).Item("ItemID").ToString.Trim
            End If

            ' A new item's description must be unused: any existing row with the same ITEM_DESC
            ' aborts the ADD.
            If pAction = "ADD" Then
                mStr = "SELECT COUNT(*) FROM FI_ITMMAST WHERE ITEM_DESC ='" & mI_Mat_Dt.Tables(0).Rows(0).Item("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'"
                mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                If Val(mDs.Tables(0).Rows(0).Item(0)) > 0 Then
                    mErr_Msg = "Item Name : " & mI_Mat_Dt.Tables(0).Rows(0).Item("ITEM_DESC").ToString.Trim & " already given......!"
                    Throw New Exception(mErr_Msg)
                End If
            End If

            ' A history header row is written before fi_itmmast changes. A returned sequence of 0
            ' means the write failed, and Err.Raise then throws into the Catch.
            mSeq_number = Insert_InTo_History_Header_NEW("FI_ITMMAST", pAction, " itemID=" & mItemID, mErr_Msg, 0)
            If mSeq_number = 0 Then
                Err.Raise(999, 999, "Error at Insert InTo History table " & vbCrLf & mErr_Msg)
            End If

            ' DELETE is refused when the item is itself a combo, because it appears as ComboID, or
            ' belongs to one, because it appears as itemID. Otherwise its location rows and recipe
            ' links are removed first, ahead of the fi_itmmast delete built by SUB01.
            If pAction = "DELETE" Then
                mStr = "SELECT ComboID FROM FI_Combo_Items_Relation WHERE ComboID=" & mI_Mat_Dt.Tables("FI_ITMMAST")(0).Item("ITEMID").ToString.Trim
                mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                If mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows.Count > 0 Then
                    Throw New Exception("Please delete 1St Combo items........!")
                End If
                ' COUNT(*) always returns one row, so the decision rests on its value being above
                ' 0.
                mStr = "SELECT COUNT(*) FROM FI_Combo_Items_Relation WHERE itemID=" & mI_Mat_Dt.Tables("FI_ITMMAST")(0).Item("ITEMID").ToString.Trim
                mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                If mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows(0).Item(0)) Then
                        If Val(mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows(0).Item(0)) > 0 Then
                            Throw New Exception("Sorry item used in Combo........!")
                        End If
                    End If
                End If
                mStr = "DELETE FROM FI_ITMMAST_LOCATION WHERE ITEM_CD='" & mI_Mat_Dt.Tables("FI_ITMMAST")(0).Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                If mErr_Msg <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                mStr = "DELETE FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST WHERE ITEM_CD='" & mI_Mat_Dt.Tables("FI_ITMMAST")(0).Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                If mErr_Msg <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
            End If


            ' When the item row has no ITEM_CD, a code is made by applying GenerateNewRefNo to the
            ' highest ITEMID, e.g. MAX(ITEMID) 41 gives "42". An empty table has a NULL maximum,
            ' which reads as empty text and gives "Z00001". The code is then written into the
            ' item_cd column of every row of every parsed table, so each of those tables needs
            ' that column.
            If Not (mI_Mat_Dt.Tables(0) Is Nothing) Then
                If mI_Mat_Dt.Tables(0).Rows(0).Item("ITEM_CD").ToString.Trim = "" Then
                    mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST = GetDataSet_FROM_CURRENT_SESSION_NEW("SELECT MAX(ITEMID) FROM FI_ITMMAST", mErr_Msg, False)
                    If mErr_Msg <> "" Then
                        Throw New Exception(mErr_Msg)
                    End If
                    If mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows.Count > 0 Then
                        If mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows(0).Item(0) Is Nothing Then
                            ReferenceNo = "Z00001"
                        Else
                            If mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows(0).Item(0).ToString.Trim = "" Then
                                ReferenceNo = "Z00001"
                            Else
                                ReferenceNo = GenerateNewRefNo(mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows(0).Item(0).ToString.Trim)
                            End If
                        End If
                    Else
                        ReferenceNo = "Z00001"
                    End If
                    For mIfi_Tables As Int16 = 0 To mI_Mat_Dt.Tables.Count - 1
                        For mRow As Int16 = 0 To mI_Mat_Dt.Tables(mIfi_Tables).Rows.Count - 1
                            mI_Mat_Dt.Tables(mIfi_Tables).Rows(mRow)("item_cd") = ReferenceNo.Trim
                        Next
                    Next
                End If
            Else
                X_Result = "XML String not supplied..............!"
                Return False
            End If

            ' Builds the fi_itmmast statement from the table named FI_ITMMAST and runs it; for
            ' DELETE, this is where the item row itself goes.
            mStr = M_Proc_Transaction_FI_Itmmast_SUB01(pAction.Trim, mI_Mat_Dt.Tables(mI_Mat_Dt.Tables.IndexOf("FI_ITMMAST")).Rows(0), mItemID)
            ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
            If mErr_Msg <> "" Then
                Throw New Exception(mErr_Msg)
            End If
            ' After the UPDATE the item's own row carries the new name, so one match is expected.
            ' A count above 1 means another item already uses the name, and the change is undone
            ' through the Catch.
            If pAction = "MODIFY" Then
                mStr = "SELECT COUNT(*) FROM FI_ITMMAST WHERE ITEM_DESC ='" & mI_Mat_Dt.Tables(0).Rows(0).Item("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'"
                mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                If Val(mDs.Tables(0).Rows(0).Item(0)) > 1 Then
                    mErr_Msg = "Item Name : " & mI_Mat_Dt.Tables(0).Rows(0).Item("ITEM_DESC").ToString.Trim & " already given......!"
                    Throw New Exception(mErr_Msg)
                End If
            End If

            ' Each location row is written with the statement from
            ' M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW. An empty result means there is
            ' nothing to do for that location.
            If Not (mI_Mat_Dt.Tables("FI_ITMMAST_LOCATION") Is Nothing) Then
                For mRow As Int16 = 0 To mI_Mat_Dt.Tables("FI_ITMMAST_LOCATION").Rows.Count - 1
                    ' Before a location is unselected, fi_giisftr and fi_giisftr_settled are
                    ' searched for the item at that location, and any hit aborts the whole save.
                    ' The location's short name from fi_loc_master is used as the loc_code value
                    ' in those searches, falling back to the raw code when no name is found.
                    If mI_Mat_Dt.Tables("FI_ITMMAST_LOCATION").Rows(mRow)("SELECTED").ToString.Trim <> "1" Then
                        Dim mStrSql As String = ""
                        mStrSql = "select loc_sname from fi_loc_master where loc_code='" & mI_Mat_Dt.Tables("FI_ITMMAST_LOCATION").Rows(mRow)("LOC_CODE").ToString.Trim & "'"
                        mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStrSql, mErr_Msg, False)
                        If mErr_Msg.Trim <> "" Then
                            Throw New Exception(mErr_Msg)
                        End If
                        Dim mLoc_Txt As String = ""
                        If mDs.Tables(0).Rows.Count > 0 Then
                            mLoc_Txt = mDs.Tables(0).Rows(0).Item(0).ToString.Trim
                        Else
                            mLoc_Txt = mI_Mat_Dt.Tables("FI_ITMMAST_LOCATION").Rows(mRow)("LOC_CODE").ToString.Trim
                        End If

                        mStrSql = "select top 1 ref_no from fi_giisftr where item_cd='" & mI_Mat_Dt.Tables("FI_ITMMAST_LOCATION")(mRow)("item_cd").ToString.Trim.Replace("'", "''") & "' and loc_code='" & mLoc_Txt.Replace("'", "''") & "'"
                        mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStrSql, mErr_Msg, False)
                        If mErr_Msg.Trim <> "" Then
                            Throw New Exception(mErr_Msg)
                        End If
                        If mDs.Tables(0).Rows.Count > 0 Then
                            mErr_Msg = "Sorry record/s exits at Location : " & mLoc_Txt & " ......!"
                            Throw New Exception(mErr_Msg)
                        End If

                        mStrSql = "select top 1 ref_no from fi_giisftr_settled where item_cd='" & mI_Mat_Dt.Tables("FI_ITMMAST_LOCATION")(mRow)("item_cd").ToString.Trim.Replace("'", "''") & "' and loc_code='" & mLoc_Txt.Replace("'", "''") & "'"
                        mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStrSql, mErr_Msg, False)
                        If mErr_Msg.Trim <> "" Then
                            Throw New Exception(mErr_Msg)
                        End If
                        If mDs.Tables(0).Rows.Count > 0 Then
                            mErr_Msg = "Sorry record/s exits at Location : " & mLoc_Txt & " ......!"
                            Throw New Exception(mErr_Msg)
                        End If

                    End If
                    mStr = ""
                    mStr = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW(pAction.Trim, mI_Mat_Dt.Tables("FI_ITMMAST_LOCATION").Rows(mRow))
                    If mStr.Trim <> "" Then
                        ' The statement runs through the DataSet helper rather than the execute
                        ' helper, and only its error text is checked.
                        mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                        If mErr_Msg <> "" Then
                            Throw New Exception(mErr_Msg)
                        End If
                    End If
                Next
            End If

            ' MODIFY first clears every recipe link for the item, so the link table in the XML
            ' becomes the complete new set.
            If pAction = "MODIFY" Then
                mStr = "DELETE FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST WHERE ITEM_CD='" & mI_Mat_Dt.Tables("FI_ITMMAST")(0).Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
            End If

            ' A link is accepted only if its menu item exists in FI_ITMMAST and its IXBEVO_ITEM_CD
            ' exists in ITMMAST. For ADD the menu item was inserted above, so the first check
            ' finds it. A history header is written per link before the statement from SUB_03
            ' runs.
            If pAction = "MODIFY" Or pAction = "ADD" Then
                If Not (mI_Mat_Dt.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST") Is Nothing) Then
                    For mRow As Int16 = 0 To mI_Mat_Dt.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows.Count - 1
                        mStr = "SELECT ITEM_CD FROM FI_ITMMAST WHERE ITEM_CD ='" & mI_Mat_Dt.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(mRow)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                        mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                        If mErr_Msg.Trim <> "" Then
                            Err.Raise(999, "999", mErr_Msg)
                        End If
                        ' Err.Raise throws like Throw, so a missing code lands in the same Catch
                        ' and rolls back the transaction.
                        If mDs.Tables(0).Rows.Count = 0 Then
                            Err.Raise(999, "999", "Item Code : " & mI_Mat_Dt.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(mRow)("ITEM_CD").ToString.Trim & " Not Available In Menu Master......!")
                        End If
                        mStr = "SELECT ITEM_CD FROM ITMMAST WHERE ITEM_CD ='" & mI_Mat_Dt.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(mRow)("IXBEVO_ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                        mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                        If mErr_Msg.Trim <> "" Then
                            Err.Raise(999, "999", mErr_Msg)
                        End If
                        If mDs.Tables(0).Rows.Count = 0 Then
                            Err.Raise(999, "999", "Item Code : " & mI_Mat_Dt.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(mRow)("IXBEVO_ITEM_CD").ToString.Trim & " Not Available In Item Master ......!")
                        End If
                        mSeq_number = Insert_InTo_History_Header_NEW("FI_ITMMAST_LINK_IXBEVO_ITMMAST", pAction.Trim, "ITEM_CD = '" & mI_Mat_Dt.Tables(0).Rows(0)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'", mErr_Msg, 0)
                        If mSeq_number = 0 Then
                            Err.Raise(999, 999, "Error at Insert_InTo_History_Header " & vbCrLf & mErr_Msg)
                        End If
                        mStr = M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST_SUB_03(pAction.Trim, mI_Mat_Dt.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(mRow))
                        mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                        If mErr_Msg.Trim <> "" Then
                            Throw New Exception(mErr_Msg)
                        End If
                        If mErr_Msg <> "" Then
                            Throw New Exception(mErr_Msg)
                        End If
                    Next
                End If
            End If


            ' One more history header for the link table is written for every action, DELETE
            ' included.
            mSeq_number = Insert_InTo_History_Header_NEW("FI_ITMMAST_LINK_IXBEVO_ITMMAST", pAction.Trim, "ITEM_CD = '" & mI_Mat_Dt.Tables(0).Rows(0)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'", mErr_Msg, 0)
            If mSeq_number = 0 Then
                Err.Raise(999, 999, "Error at Insert_InTo_History_Header " & vbCrLf & mErr_Msg)
            End If

            If pAction = "ADD" Or pAction = "MODIFY" Then
                If mI_Mat_Dt.Tables(0).Rows(0).Item("item_cd").ToString.Trim = "Yes" Then

                End If
            End If

            Dim mItemCode As String = ""
            Dim mItem_Str As String = ""
            ' Handle_Inventory "1" means the menu item is mirrored by a stock item in ITMMAST
            ' coded "R*" plus the menu code. Any other value removes that stock item when it has
            ' no sales. The item table therefore needs a Handle_Inventory column for every action.
            If mI_Mat_Dt.Tables(0).Rows(0).Item("Handle_Inventory").ToString = "1" Then
                Dim mGrp_CD As String = ""
                ' The stock group is found by short name in GRP_MASTER. If none exists, a new
                ' group is created under parent "00001".
                mStr = "SELECT GRP_CD,GRP_SNAME FROM GRP_MASTER WHERE GRP_SNAME='" & mI_Mat_Dt.Tables(0).Rows(0).Item("GRP_SNAME").ToString.Trim.Replace("'", "''") & "'"
                mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                If mErr_Msg.Trim = "" Then
                    If mDs.Tables(0).Rows.Count = 0 Then
                        mStr = "SELECT max(GRP_CD) from GRP_MASTER "
                        mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                        If mErr_Msg <> "" Then
                            Throw New Exception(mErr_Msg)
                        End If
                        ' The new group code is the highest GRP_CD incremented, e.g. "00012" gives
                        ' "00013". An empty GRP_MASTER gives "1", because its NULL maximum reads
                        ' as empty text and GenerateNewRefNo of empty text returns "1". LEVEL_TEXT
                        ' is the parent code followed by the new code, e.g. "0000100013".
                        mGrp_CD = GenerateNewRefNo(mDs.Tables(0).Rows(0)(0).ToString)
                        mItem_Str = "00001" & mGrp_CD.ToString.Trim
                        mStr = "INSERT INTO GRP_MASTER ("
                        mStr += " GRP_CD"
                        mStr += ",GRP_SNAME"
                        mStr += ",GRP_NAME"
                        mStr += ",FOR_GRP_CD"
                        mStr += ",GROUP_YN"
                        mStr += ",LEVEL_TEXT"
                        mStr += ",Customer_Profit_Percentage"
                        mStr += ",Delear_Profit_Percentage"
                        mStr += ",Export_To_Zen_Cart"
                        mStr += ",Notes"
                        mStr += ") values("
                        mStr += "'" & mGrp_CD.Trim & "'"
                        mStr += ",'" & mI_Mat_Dt.Tables(0).Rows(0).Item("GRP_SNAME").ToString.Trim.Replace("'", "''") & "'"
                        mStr += ",'" & mI_Mat_Dt.Tables(0).Rows(0).Item("GRP_SNAME").ToString.Trim.Replace("'", "''") & "'"
                        mStr += ",'" & "00001" & "'"
                        mStr += ",'" & "N" & "'"
                        mStr += ",'" & mItem_Str.Trim & "'"
                        mStr += "," & 0
                        mStr += "," & 0
                        mStr += ",'" & "N" & "'"
                        mStr += ",' '"
                        mStr += ")"
                        ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                        If mErr_Msg.Trim <> "" Then
                            Throw New Exception("Group Master : " & mErr_Msg)
                        End If
                    Else
                        mGrp_CD = mDs.Tables(0).Rows(0).Item("GRP_CD").ToString.Trim
                    End If
                End If
                ' The stock item is always measured in PCS, so that unit is created on first use.
                mStr = "select unit_code from UNIT_MASTER where unit_code='PCS'"
                mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                If mDs.Tables(0).Rows.Count = 0 Then
                    mStr = "INSERT INTO UNIT_MASTER("
                    mStr += " UNIT_CODE"
                    mStr += ",UNIT_NAME"
                    mStr += ",C_USER"
                    mStr += ") VALUES("
                    mStr += " 'PCS'"
                    mStr += ",'PCS'"
                    mStr += ",'" & M_User_Name.Replace("'", "''") & "'"
                    mStr += ")"
                    ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                    If mErr_Msg.Trim <> "" Then
                        Throw New Exception("Unit Master : " & mErr_Msg)
                    End If
                End If
                ' For example, menu code "42" gives stock code "R*42".
                mItemCode = "R*" & mI_Mat_Dt.Tables(0).Rows(0).Item("ITEM_CD").ToString.Trim
                ' A menu item may point only at its own R* stock item. Any link to a different
                ' stock code, including links just written from the XML, makes the save fail.
                mStr = "select count(*) from FI_ITMMAST_LINK_IXBEVO_ITMMAST where ITEM_CD ='" & mI_Mat_Dt.Tables(0).Rows(0)("ITEM_CD").ToString.Trim.Replace("'", "''") & "' and  IXBEVO_ITEM_CD <> '" & mItemCode.Replace("'", "''") & "' "
                mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                If Val(mDs.Tables(0).Rows(0).Item(0).ToString.Trim) > 0 Then
                    mErr_Msg = "Sorry already receipe defined"
                    Throw New Exception(mErr_Msg)
                End If

                mStr = "SELECT ITEM_CD FROM ITMMAST WHERE ITEM_CD='" & mItemCode.Replace("'", "''") & "'"
                mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                Dim mVal As String = ""
                ' A missing stock item is created with neutral defaults, taking only the
                ' description, group, taxes and stock levels from the menu item. An existing one
                ' only has its minimum and maximum stock levels refreshed.
                If mDs.Tables(0).Rows.Count = 0 Then
                    mStr = "insert into itmmast("
                    mStr += " item_cd"
                    mVal += "'" & mItemCode.Replace("'", "''") & "'"
                    mStr += ",Bar_code"
                    mVal += ",''"
                    mStr += ",cl_stk"
                    mVal += "," & 0
                    mStr += ",item_desc"
                    mVal += ",'" & mI_Mat_Dt.Tables(0).Rows(0).Item("item_desc").ToString.Trim.Replace("'", "''") & "'"
                    mStr += ",Alias_01"
                    mVal += ",''"
                    mStr += ",Alias_02"
                    mVal += ",''"
                    mStr += ",grp_cd"
                    mVal += ",'" & mGrp_CD & "'"
                    mStr += ",unit"
                    mVal += ",'PCS'"
                    mStr += ",packing_qty"
                    mVal += "," & 0
                    mStr += ",Packing_Unit"
                    mVal += ",''"
                    mStr += ",user_name"
                    mVal += ",'" & M_User_Name.Replace("'", "''") & "'"
                    mStr += ",Active_InActive"
                    mVal += ",'A'"
                    mStr += ",Inv_NonInv"
                    mVal += ",'I'"
                    mStr += ",Subtitution"
                    mVal += ",''"
                    mStr += ",Model_No"
                    mVal += ",''"
                    mStr += ",Super_session_to"
                    mVal += ",'" & " " & "'"
                    mStr += ",Brand_Name"
                    mVal += ",'" & " " & "'"
                    mStr += ",Made_in"
                    mVal += ",'" & " " & "'"
                    mStr += ",Vehical_Name"
                    mVal += ",'" & " " & "'"
                    mStr += ",Material"
                    mVal += ",''"
                    mStr += ",type_of_Item"
                    mVal += ",'" & "F" & "'"
                    mStr += ",rate"
                    mVal += "," & 0
                    mStr += ",sale_price"
                    mVal += "," & 0
                    mStr += ",sale_price2"
                    mVal += "," & 0
                    mStr += ",sale_price3"
                    mVal += "," & 0
                    mStr += ",sale_price4"
                    mVal += "," & 0
                    mStr += ",sale_price5"
                    mVal += "," & 0
                    mStr += ",[Size]"
                    mVal += ",'" & " " & "'"
                    mStr += ",Batch_Req_Y_N"
                    mVal += ",'" & "N" & "'"
                    mStr += ",Collection_Code"
                    mVal += ",'" & "00001" & "'"
                    mStr += ",Remark_Memo_Itmmast"
                    mVal += ",''"
                    mStr += ",Expiry_Days"
                    mVal += "," & 0
                    mStr += ",Rate_Change_Allow"
                    mVal += ",'" & "No" & "'"
                    mStr += ",Trasnfer_To_POS_Location"
                    mVal += ",'" & "No" & "'"
                    mStr += ",Restaurant_Stock_Calc_To_Item_Cd"
                    mVal += ",'" & " " & "'"
                    mStr += ",Restaurant_Item_Cd_Conv"
                    mVal += "," & 0
                    mStr += ",Restaurant_Change_Rate_Allowed"
                    mVal += ",'" & "N" & "'"
                    mStr += ",Type_Of_Item_F_B_T_G"
                    mVal += ",'Food'"
                    mStr += ",Export_To_Zen_Cart"
                    mVal += ",'" & "N" & "'"
                    mStr += ",TAX01"
                    ' Val followed by ToString with InvariantCulture keeps a dot as the decimal
                    ' separator in the SQL text, whatever the machine's culture. Empty or
                    ' non-numeric text becomes 0.
                    mVal += "," & Val(mI_Mat_Dt.Tables(0).Rows(0).Item("TAX1").ToString.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    mStr += ",TAX02"
                    mVal += "," & Val(mI_Mat_Dt.Tables(0).Rows(0).Item("TAX2").ToString.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    mStr += ",DateModified"
                    mVal += ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm") & "'"
                    mStr += ",Alias_03"
                    mVal += ",''"
                    mStr += ",Alias_04"
                    mVal += ",''"
                    mStr += ",Alias_05"
                    mVal += ",''"
                    mStr += ",Alias_06"
                    mVal += ",''"
                    mStr += ",Alias_07"
                    mVal += ",''"
                    mStr += ",Alias_08"
                    mVal += ",''"
                    mStr += ",Alias_09"
                    mVal += ",''"
                    mStr += ",Alias_10"
                    mVal += ",''"
                    mStr += ",AVG_COST"
                    mVal += "," & 0
                    mStr += ",SP_Inclusive_TAX"
                    mVal += ",'" & "No" & "'"
                    mStr += ",tax03"
                    mVal += "," & 0
                    mStr += ",tax04"
                    mVal += "," & 0
                    mStr += ",tax05"
                    mVal += "," & 0
                    mStr += ",tax06"
                    mVal += "," & 0
                    mStr += ",tax07"
                    mVal += "," & 0
                    mStr += ",tax08"
                    mVal += "," & 0
                    mStr += ",item_weight"
                    mVal += "," & 0
                    mStr += ",item_volume"
                    mVal += "," & 0
                    mStr += ",ABC"
                    mVal += ",'" & "A" & "'"
                    mStr += ",XYZ"
                    mVal += ",'" & "X" & "'"
                    mStr += ",Loyalty_Points"
                    mVal += "," & 0
                    mStr += ",MIN_STK_LEVEL"
                    mVal += "," & Val(mI_Mat_Dt.Tables(0).Rows(0).Item("MIN_STK_LEVEL").ToString.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    mStr += ",MAX_STK_LEVEL"
                    mVal += "," & Val(mI_Mat_Dt.Tables(0).Rows(0).Item("MAX_STK_LEVEL").ToString.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    mStr += ") values ("
                    mStr += mVal
                    mStr += ")"
                    ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                    If mErr_Msg.Trim <> "" Then
                        Throw New Exception(mErr_Msg)
                    End If
                Else
                    ' Only the stock levels change on an existing stock item; its description,
                    ' group and taxes are left as they were.
                    mStr = "UPDATE ITMMAST SET MIN_STK_LEVEL=" & Val(mI_Mat_Dt.Tables(0).Rows(0).Item("MIN_STK_LEVEL").ToString.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    mStr = mStr & ",MAX_STK_LEVEL=" & Val(mI_Mat_Dt.Tables(0).Rows(0).Item("MAX_STK_LEVEL").ToString.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    mStr = mStr & " WHERE ITEM_CD='" & mItemCode.Replace("'", "''") & "'"
                    ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                    If mErr_Msg.Trim <> "" Then
                        Throw New Exception(mErr_Msg)
                    End If
                End If
                mVal = ""

                ' A TBL_STKITEMS row with zero opening figures is added for every non-group
                ' location that lacks one, so the stock item exists at each location.
                mStr = "select loc_code,loc_sname from LOC_MASTER where GROUP_YN='N'"
                mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                Dim mDs_TblStkItems As New DataSet
                For lLoop As Int16 = 0 To mDs.Tables(0).Rows.Count - 1
                    mVal = ""
                    ' The location code read from LOC_MASTER is used as is; only the stock code
                    ' has its quotes doubled.
                    mStr = "select loc_code from TBL_STKITEMS where loc_code='" & mDs.Tables(0).Rows(lLoop).Item("LOC_CODE").ToString.Trim & "' AND ITEM_CD ='" & mItemCode.Trim.Replace("'", "''") & "'"
                    mDs_TblStkItems = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                    If mErr_Msg.Trim <> "" Then
                        Throw New Exception(mErr_Msg)
                    End If
                    If mDs_TblStkItems.Tables(0).Rows.Count = 0 Then
                        mStr = " INSERT INTO TBL_STKITEMS ("
                        mStr += " ITEM_CD"
                        mVal += "'" & mItemCode.Replace("'", "''") & "'"
                        mStr += ",trasfer_item_to_loc_y_n"
                        mVal += ",'" & "N" & "'"
                        mStr += ",LOC_CODE"
                        mVal += ",'" & mDs.Tables(0).Rows(lLoop).Item("LOC_CODE").ToString.Trim & "'"
                        mStr += ",OP_RATE"
                        mVal += "," & 0
                        mStr += ",OP_RATE_BACKUP"
                        mVal += "," & 0
                        mStr += ",OP_STOCK"
                        mVal += "," & 0
                        mStr += ",OP_STOCK_BACKUP"
                        mVal += "," & 0
                        mStr += ",OP_VALUE"
                        mVal += "," & 0
                        mStr += ",SELL_PR1"
                        mVal += "," & 0
                        mStr += ",SELL_PR2"
                        mVal += "," & 0
                        mStr += ",SELL_PR3"
                        mVal += "," & 0
                        mStr += ",MIN_STK_LEV"
                        mVal += "," & 0
                        mStr += ",MAX_STK_LEV"
                        mVal += "," & 0
                        mStr += ",RE_ORDER_LEV"
                        mVal += "," & 0
                        mStr += ",RE_ORDER_QTY"
                        mVal += "," & 0
                        mStr += ",AVG_COST"
                        mVal += "," & 0
                        mStr += ",ABC"
                        mVal += ",'" & "A" & "'"
                        mStr += ",XYZ"
                        mVal += ",'" & "X" & "'"
                        mStr += ",C_USER"
                        mVal += ",'" & M_User_Name.Replace("'", "''") & "'"
                        mStr += ",CL_STK"
                        mVal += "," & 0
                        mStr += ") VALUES ("
                        mStr += mVal
                        mStr += ")"
                        ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                        If mErr_Msg.Trim <> "" Then
                            Throw New Exception(mErr_Msg)
                        End If
                    End If
                Next

                ' The link from the menu item to its stock item is added, with conversion factor 1
                ' and Deduct_BOM_Y_N 'Y', if it is not already present.
                mStr = "select item_cd from FI_ITMMAST_LINK_IXBEVO_ITMMAST where item_cd='" & mI_Mat_Dt.Tables(0).Rows(0).Item("item_cd").ToString.Trim.Replace("'", "''") & "' and  IXBEVO_ITEM_CD = '" & mItemCode.Replace("'", "''") & "'"
                mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                If mDs.Tables(0).Rows.Count = 0 Then
                    mStr = "insert into FI_ITMMAST_LINK_IXBEVO_ITMMAST("
                    mStr += " ITEM_CD"
                    mStr += ",IXBEVO_ITEM_CD"
                    mStr += ",CONVERSION_FACTOR"
                    mStr += ",Deduct_BOM_Y_N"
                    mStr += ") values("
                    mStr += " '" & mI_Mat_Dt.Tables(0).Rows(0).Item("item_cd").ToString.Trim.Replace("'", "''") & "'"
                    mStr += ",'" & mItemCode.Replace("'", "''") & "'"
                    mStr += "," & 1
                    mStr += ",'Y'"
                    mStr += ")"
                    ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                    If mErr_Msg.Trim <> "" Then
                        Throw New Exception(mErr_Msg)
                    End If
                End If
                ' Records the stock code in fi_itmmast and sets Handle_Inventory to 1, keyed on
                ' the ItemID worked out above.
                mStr = "update fi_itmmast set  Inventory_Item_Code='" & mItemCode.Replace("'", "''") & "',Handle_Inventory=1 where ItemID=" & mItemID
                ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
            Else
                ' Turning inventory off: the stock item and its per-location rows are removed only
                ' when giisftr holds no transaction for it; otherwise the save fails.
                Dim mDel_Item_Premast As Boolean = False
                ' After a DELETE the fi_itmmast row is already gone, so this finds no row and goes
                ' straight to the flag update, which then matches nothing.
                mStr = "select item_cd from fi_itmmast where itemID=" & mItemID
                mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                If mErr_Msg.Trim <> "" Then
                    Throw New Exception(mErr_Msg)
                End If
                If mDs.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(mDs.Tables(0).Rows(0).Item(0)) Then
                        If mDs.Tables(0).Rows(0).Item(0).ToString.Trim <> "" Then
                            ' The stock code is derived only when the stored item_cd is non-empty.
                            ' Otherwise mItemCode stays empty and the searches below use it as it
                            ' is.
                            mItemCode = "R*" & mI_Mat_Dt.Tables(0).Rows(0).Item("ITEM_CD").ToString.Trim
                        End If
                        mStr = "select top 1 item_cd from giisftr where item_cd= '" & mItemCode.Replace("'", "''") & "'"
                        mDs = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, False)
                        If mErr_Msg.Trim <> "" Then
                            Throw New Exception(mErr_Msg)
                        End If
                        ' The per-location rows are deleted before the stock item itself.
                        If mDs.Tables(0).Rows.Count = 0 Then
                            mStr = "delete from TBL_STKITEMS where item_cd='" & mItemCode.Trim.Replace("'", "''") & "'"
                            ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                            If mErr_Msg.Trim <> "" Then
                            End If
                            mStr = "delete from itmmast where item_cd='" & mItemCode.Trim.Replace("'", "''") & "'"
                            ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                            If mErr_Msg.Trim <> "" Then
                            End If
                            mDel_Item_Premast = True
                        Else
                            mErr_Msg = "Sorry you can not remove item inventory as transaction already exits.....!"
                            Throw New Exception(mErr_Msg)
                        End If
                    Else
                        mDel_Item_Premast = True
                    End If
                Else
                    mDel_Item_Premast = True
                End If
                ' mDel_Item_Premast is set on every path that does not throw, so fi_itmmast always
                ' ends here with Handle_Inventory 0 and an empty Inventory_Item_Code.
                If mDel_Item_Premast = True Then
                    mStr = "update fi_itmmast set  Inventory_Item_Code='',Handle_Inventory=0 where ItemID=" & mItemID
                    ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                    If mErr_Msg.Trim <> "" Then
                        Throw New Exception(mErr_Msg)
                    End If
                End If
            End If
            ' An item without a KITCHEN_NO gets the number from the first kitchen_master row. If
            ' kitchen_master is empty, the column stays NULL.
            mStr = "select KITCHEN_NO from fi_itmmast where ItemID=" & mItemID
            mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, True)
            If mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows.Count > 0 Then
                If IsDBNull(mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows(0).Item("KITCHEN_NO")) Then
                    mStr = "select top 1 kitchen_no from kitchen_master"
                    mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST = GetDataSet_FROM_CURRENT_SESSION_NEW(mStr, mErr_Msg, True)
                    If mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows.Count > 0 Then
                        mStr = "update fi_itmmast set KITCHEN_NO = " & mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Tables(0).Rows(0).Item(0) & " where ItemID=" & mItemID
                        ExecuteSQL_Current_Session_NEW(mStr, mErr_Msg)
                        If mErr_Msg.Trim <> "" Then
                            Throw New Exception(mErr_Msg)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any exception from the Try, including those from Err.Raise, ends here. The DataSets
            ' are disposed, the transaction is rolled back and the connection closed, and the
            ' message is returned in X_Result.
            mDs_Itmmast_Location.Dispose()
            mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Dispose()
            mI_Mat_Dt.Dispose()
            If PrisaTro_General_Variables.M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlBeginTrans.Rollback()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            X_Result = ex.Message
            Return False
        End Try

        ' Reached only when the Try finished without an exception; the success text depends on the
        ' action.
        If pAction.Trim = "ADD" Then
            X_Result = "SuccessFully Inserted Data...........!"
        End If
        If pAction.Trim = "MODIFY" Then
            X_Result = "SuccessFully Modified Data...........!"
        End If
        If pAction.Trim = "DELETE" Then
            X_Result = "SuccessFully Deleted Data...........!"
        End If

        mDs_Itmmast_Location.Dispose()
        mDs_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Dispose()
        mDs.Dispose()
        mI_Mat_Dt.Dispose()
        ' All changes since BeginTransaction become permanent here, and the command and connection
        ' are then disposed.
        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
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
        Return True
    End Function

End Class
