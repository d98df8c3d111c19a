' Expands a sold menu item into the stock items it uses and writes one row per leaf into a table
' the caller names. Check_BOM_Restaurant first follows rows in FI_ITMMAST_LINK_IXBEVO_ITMMAST,
' calling itself on each linked code. When an item has no link rows, it walks Bommast through
' Check_BOM. Check_BOM calls itself down the component tree, multiplying quantities as it goes,
' then writes one row at each item with no components. The connection and transaction are shared
' class fields, and nested calls pass False so they reuse the connection the outer call opened.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Math

Partial Public Class Transactions

#Region "DECLARATIONS"

#End Region


    ''' <summary>
    ''' The quantity written depends on the branch. On a self-linked row it is CONVERSION_FACTOR
    ''' times X_Menu_Qty, and X_Qty is ignored. On the Bommast path X_Qty is carried down and
    ''' multiplied. X_Menu_Qty, X_Record_No, X_Ref_no and the date pass through unchanged to every
    ''' row written.
    ''' </summary>
    Public Sub Check_BOM_Restaurant(ByVal X_Item_Cd As String, ByVal X_SubAssy_Code As String, ByVal X_Ref_no As String, ByVal X_Table_Name As String, ByVal X_Qty As Double, ByVal X_Menu_Qty As Double, ByVal X_Record_No As Int16, ByVal X_Date_ddMMMyyyy As String, ByVal X_Start_Connection_Required As Boolean, ByVal X_Main_Menu_Item As String, ByVal X_Food_Dept_Code As Int16)

        Dim mIXBEVO_DataSet As New DataSet
        Dim mSqlQuery As String = ""
        Dim mErrorString As String = ""
        Dim mSqlInsert As String = ""


        '18SEP2014
        '17FEB2017
        If X_Start_Connection_Required = True Then
            ' M_MS_Access_Database chooses which set of shared connection fields is filled. The
            ' Finally block tests the same flag, so it closes the same provider that was opened
            ' here.
            If M_MS_Access_Database = True Then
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
        End If


        ' There is no Catch, so any exception reaches the caller. The Finally still disposes the
        ' command and connection when this call opened them.
        Try
        mSqlQuery = "select * from FI_ITMMAST_LINK_IXBEVO_ITMMAST where item_cd='" & Replace(X_Item_Cd.Trim, "'", "''") & "'"
        mIXBEVO_DataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mSqlQuery, mErrorString)
        ' Any link row sends the item down the link path. Bommast is read only when the item has
        ' no link rows.
        If mIXBEVO_DataSet.Tables(0).Rows.Count > 0 Then

            For I As Int16 = 0 To mIXBEVO_DataSet.Tables(0).Rows.Count - 1

                If mIXBEVO_DataSet.Tables(0).Rows(I)("IXBEVO_item_cd").ToString.Trim = "Z000429" Then
                End If

                ' A row whose IXBEVO_ITEM_CD equals its own item_cd, compared trimmed and
                ' case-insensitively, ends the chain and writes a row. Any other row recurses with
                ' the linked code as the new item.
                If mIXBEVO_DataSet.Tables(0).Rows(I)("ITEM_CD").ToString.Trim.ToUpper = mIXBEVO_DataSet.Tables(0).Rows(I)("IXBEVO_ITEM_CD").ToString.Trim.ToUpper Then
                    If X_Table_Name.Trim <> "" Then
                        mSqlInsert = "insert into " & X_Table_Name & "(item_cd,Qty,For_Item_Cd,Ref_no,Menu_Qty,Record_No,Ref_date,Main_Menu_Item,Food_Dept_Code)"
                        mSqlInsert = mSqlInsert & " values("
                        mSqlInsert = mSqlInsert & "'" & Replace(X_Item_Cd.Trim, "'", "''") & "'"
                        ' For example, a conversion factor of 0.25 with a menu quantity of 4
                        ' writes Qty 1. Val turns a blank or non-numeric factor into 0, so such a
                        ' row records 0. For_Item_Cd below is the item itself, not X_SubAssy_Code.
                        mSqlInsert = mSqlInsert & "," & SqlNumber(Val(mIXBEVO_DataSet.Tables(0).Rows(I)("CONVERSION_FACTOR").ToString.Trim) * Val(X_Menu_Qty))
                        mSqlInsert = mSqlInsert & ",'" & Replace(X_Item_Cd.Trim, "'", "''") & "'"
                        mSqlInsert = mSqlInsert & ",'" & Replace(X_Ref_no, "'", "''") & "'"
                        mSqlInsert = mSqlInsert & "," & SqlNumber(X_Menu_Qty)
                        mSqlInsert = mSqlInsert & "," & X_Record_No
                        mSqlInsert = mSqlInsert & ",'" & Replace(X_Date_ddMMMyyyy, "'", "''") & "'"
                        mSqlInsert = mSqlInsert & ",'" & Replace(X_Main_Menu_Item.Trim, "'", "''") & "'"
                        mSqlInsert = mSqlInsert & "," & X_Food_Dept_Code
                        mSqlInsert = mSqlInsert & ")"
                        ExecuteSQL_Current_Session_NEW(mSqlInsert, mErrorString) ' Need to change to Revenue
                        ' Failures come back through mErrorString rather than as exceptions.
                        ' Throwing here stops the loop and leaves the method through Finally.
                        If mErrorString.Trim <> "" Then Throw New Exception(mErrorString)

                    End If
                Else
                    ' The linked code becomes the item and the current item becomes the
                    ' sub-assembly code. CONVERSION_FACTOR is passed in X_Qty. False keeps the
                    ' nested call on the connection that is already open.
                    Check_BOM_Restaurant(mIXBEVO_DataSet.Tables(0).Rows(I)("IXBEVO_ITEM_CD").ToString.Trim, mIXBEVO_DataSet.Tables(0).Rows(I)("item_cd").ToString.Trim, X_Ref_no, X_Table_Name, mIXBEVO_DataSet.Tables(0).Rows(I)("CONVERSION_FACTOR"), X_Menu_Qty, X_Record_No, X_Date_ddMMMyyyy, False, X_Main_Menu_Item, X_Food_Dept_Code)
                End If

            Next

        Else

            ' Bommast rows whose for_item is this item are its components.
            mSqlQuery = "select * from Bommast where for_item='" & Replace(X_Item_Cd.Trim, "'", "''") & "'"
            mIXBEVO_DataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mSqlQuery, mErrorString)
            If mIXBEVO_DataSet.Tables(0).Rows.Count > 0 Then

                For I As Int16 = 0 To mIXBEVO_DataSet.Tables(0).Rows.Count - 1
                    If mIXBEVO_DataSet.Tables(0).Rows(I)("item_cd").ToString.Trim = "Z000142" Then
                    End If
                    ' Each component's qty per unit is multiplied by the running quantity. For
                    ' example, qty 2 with X_Qty 3 passes 6 to Check_BOM.
                    Check_BOM(mIXBEVO_DataSet.Tables(0).Rows(I)("item_cd").ToString.Trim, mIXBEVO_DataSet.Tables(0).Rows(I)("for_item").ToString.Trim, X_Ref_no, X_Table_Name, mIXBEVO_DataSet.Tables(0).Rows(I)("qty") * X_Qty, X_Menu_Qty, X_Record_No, X_Date_ddMMMyyyy, X_Main_Menu_Item, X_Food_Dept_Code)

                Next

            Else

                ' An item with neither links nor components is written as it stands with X_Qty.
                ' Unlike Check_BOM, no std_qty division is applied on this path.
                If X_Table_Name.Trim <> "" Then
                    mSqlInsert = "insert into " & X_Table_Name & "(item_cd,Qty,For_Item_Cd,Ref_no,Menu_Qty,Record_No,Ref_date,Main_Menu_Item,Food_Dept_Code)"
                    mSqlInsert = mSqlInsert & " values("
                    mSqlInsert = mSqlInsert & "'" & Replace(X_Item_Cd.Trim, "'", "''") & "'"
                    mSqlInsert = mSqlInsert & "," & SqlNumber(X_Qty)
                    mSqlInsert = mSqlInsert & ",'" & Replace(X_SubAssy_Code.Trim, "'", "''") & "'"
                    mSqlInsert = mSqlInsert & ",'" & Replace(X_Ref_no, "'", "''") & "'"
                    mSqlInsert = mSqlInsert & "," & SqlNumber(X_Menu_Qty)
                    mSqlInsert = mSqlInsert & "," & X_Record_No
                    mSqlInsert = mSqlInsert & ",'" & Replace(X_Date_ddMMMyyyy, "'", "''") & "'"
                    mSqlInsert = mSqlInsert & ",'" & Replace(X_Main_Menu_Item.Trim, "'", "''") & "'"
                    mSqlInsert = mSqlInsert & "," & X_Food_Dept_Code
                    mSqlInsert = mSqlInsert & ")"
                    ExecuteSQL_Current_Session_NEW(mSqlInsert, mErrorString) ' Need to change to Revenue
                    If mErrorString.Trim <> "" Then Throw New Exception(mErrorString)
                End If

            End If


        End If


        Finally
        ' Only the call that opened the connection closes it, so nested calls leave it open for
        ' the outer call.
        If X_Start_Connection_Required = True Then
            If M_MS_Access_Database = True Then

                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If

        End If
        End Try

    End Sub


    ''' <summary>
    ''' Walks the tree depth-first. X_Qty is the product of qty values along the path from the top
    ''' item. For example, 2 of a sub-assembly that needs 0.5 of a component reaches that component
    ''' with 1 times the outer quantity. Only leaves produce rows.
    ''' </summary>
    Public Sub Check_BOM(ByVal X_Item_Cd As String, ByVal X_SubAssy_Code As String, ByVal X_Ref_no As String, ByVal X_Table_Name As String, ByVal X_Qty As Double, _
                             ByVal X_Menu_Qty As Double, ByVal X_Record_No As Int16, ByVal X_Ref_Date_ddMMMyyyy As String, ByVal X_Main_Menu_Item As String, ByVal X_Food_Dept_Code As Int16)

        Dim mSqlDataSet As New DataSet
        Dim mSqlQuery As String = ""
        Dim mErrorString As String = ""
        Dim mSqlInsert As String = ""
        Dim mDataSet_BOM As New DataSet
        Dim mStd_Qty As Double = 0


        If X_Item_Cd = "Z000142" Then
        End If

        ' A non-empty result means this item is an assembly and is expanded instead of written.
        mSqlQuery = "select * from Bommast where for_item='" & Replace(X_Item_Cd.Trim, "'", "''") & "'"
        mSqlDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mSqlQuery, mErrorString)
        If mSqlDataSet.Tables(0).Rows.Count > 0 Then

            For I As Int16 = 0 To mSqlDataSet.Tables(0).Rows.Count - 1
                ' The row's for_item equals X_Item_Cd, so each child gets its parent as its
                ' sub-assembly code.
                Check_BOM(mSqlDataSet.Tables(0).Rows(I)("item_cd").ToString.Trim, mSqlDataSet.Tables(0).Rows(I)("for_item").ToString.Trim, X_Ref_no, X_Table_Name, mSqlDataSet.Tables(0).Rows(I)("qty") * X_Qty, X_Menu_Qty, X_Record_No, X_Ref_Date_ddMMMyyyy, X_Main_Menu_Item, X_Food_Dept_Code)
            Next

        Else

            ' With an empty table name the tree is still walked, but no row is written.
            If X_Table_Name.Trim <> "" Then
                ' std_qty is read from the Bommast row that links this leaf to the parent it was
                ' reached from.
                mSqlQuery = "select std_qty from  bommast where item_cd='" & Replace(X_Item_Cd.Trim, "'", "''") & "' and for_item='" & Replace(X_SubAssy_Code.Trim, "'", "''") & "'"
                mDataSet_BOM = GetDataSet_FROM_CURRENT_SESSION_NEW(mSqlQuery, mErrorString)
                ' mErrorString is set to "" above, so whenever an std_qty row exists the quantity
                ' is divided by it, e.g. qty 2 with std_qty 4 records 0.5. Only the first matching
                ' row is used. An std_qty of 0 leaves the quantity as it is.
                If mErrorString.Trim = "" Then
                    If mDataSet_BOM.Tables.Count > 0 Then
                        If mDataSet_BOM.Tables(0).Rows.Count > 0 Then
                            mStd_Qty = Val(mDataSet_BOM.Tables(0).Rows(0).Item(0).ToString)
                            If mStd_Qty <> 0 Then X_Qty = X_Qty / mStd_Qty
                        End If
                    End If
                End If


                ' X_Main_Menu_Item is escaped but not trimmed here, unlike the other two inserts.
                mSqlQuery = "insert into " & X_Table_Name & "(item_cd,Qty,For_Item_Cd,Ref_no,Menu_Qty,Record_No,ref_date,Main_Menu_Item,Food_Dept_Code)"
                mSqlQuery = mSqlQuery & " values("
                mSqlQuery = mSqlQuery & "'" & Replace(X_Item_Cd.Trim, "'", "''") & "'"
                mSqlQuery = mSqlQuery & "," & SqlNumber(X_Qty)
                mSqlQuery = mSqlQuery & ",'" & Replace(X_SubAssy_Code.Trim, "'", "''") & "'"
                mSqlQuery = mSqlQuery & ",'" & Replace(X_Ref_no, "'", "''") & "'"
                mSqlQuery = mSqlQuery & "," & SqlNumber(X_Menu_Qty)
                mSqlQuery = mSqlQuery & "," & X_Record_No
                mSqlQuery = mSqlQuery & ",'" & Replace(X_Ref_Date_ddMMMyyyy, "'", "''") & "'"
                mSqlQuery = mSqlQuery & ",'" & Replace(X_Main_Menu_Item, "'", "''") & "'"
                mSqlQuery = mSqlQuery & "," & X_Food_Dept_Code
                mSqlQuery = mSqlQuery & ")"
                ExecuteSQL_Current_Session_NEW(mSqlQuery, mErrorString) ' Need to change to Revenue
                ' A failed insert throws, which unwinds every nested Check_BOM call back to the
                ' first caller.
                If mErrorString.Trim <> "" Then Throw New Exception(mErrorString)
            End If

        End If


    End Sub


End Class
