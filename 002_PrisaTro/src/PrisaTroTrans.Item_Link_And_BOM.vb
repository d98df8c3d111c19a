' Builds SQL text for item-location prices and for links between menu items (FI_ITMMAST) and
' inventory items (ITMMAST), saves link sets inside a database transaction, and expands a menu
' item through those links and the Bommast bill of materials into per-ingredient rows in a
' caller-named table. Numbers always pass through M_Proc_Sql_Number_Text and text values are
' quoted with single quotes doubled. The transactional save and the top-level BOM expansion share
' the class fields mOleDBCnn, mOleDBCommand and mOleDBTransaction, which must be given a
' connection string, opened and bound to the command before any statement runs. The BOM expansion
' first follows link rows, then Bommast rows recursively, and writes one row only for each item
' that has no further components.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ThinkSoftAccounts
Imports System.Convert
Imports System.Printing
Imports ThinkSoftERP_BL
Imports System.Math
Imports System.Globalization
Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Turns a value into a SQL numeric literal. Convertible non-string values such as Decimal,
    ''' Double, Integer or Boolean (True becomes 1) are converted directly. Strings and DBNull are
    ''' parsed instead, and DBNull reaches the parser as an empty string, so a null price raises
    ''' FormatException rather than writing 0.
    ''' </summary>
    Private Shared Function M_Proc_Sql_Number_Text(ByVal X_Value As Object) As String
        Dim mNumber As Decimal
        If Not TypeOf X_Value Is String AndAlso Not IsDBNull(X_Value) AndAlso TypeOf X_Value Is IConvertible Then
            mNumber = Convert.ToDecimal(X_Value)
        ElseIf Not Decimal.TryParse(X_Value.ToString.Trim, NumberStyles.Float, CultureInfo.InvariantCulture, mNumber) Then
            Throw New FormatException("Invalid numeric value : " & X_Value.ToString.Trim)
        End If
        ' The invariant culture always writes "." as the decimal separator, so 12.5 stays "12.5"
        ' even when the thread culture uses a comma.
        Return mNumber.ToString(CultureInfo.InvariantCulture)
    End Function
  
    ''' <summary>
    ''' Returns one statement for FI_Itmmast_location, or "" when nothing should run; the caller
    ''' executes the text. With ADD, an INSERT is returned only for a row whose SELECTED is "1".
    ''' With MODIFY, the existing (ITEM_CD, LOC_CODE) row is looked up first. A missing row becomes
    ''' an INSERT if it is selected and "" if not. An existing row becomes an UPDATE if it is
    ''' selected and a DELETE if not. Any other action returns "".
    ''' </summary>
    Private Function M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW(ByVal pAction As String, ByVal X_Itmmast_Data_Row As DataRow) As String
        '
        M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = ""
        Dim mInsertSring As String = ""
        Dim mValueString As String = ""
        Dim mDataSet As New DataSet
        Dim mResult As String = ""
        Dim mInsert_Upload_Update_String As String = ""
        ' The INSERT text is built only for selected rows, so for unselected rows
        ' mInsert_Upload_Update_String stays "" and the ADD branch returns an empty string.
        If X_Itmmast_Data_Row("SELECTED").ToString.Trim = "1" Then
            '

            mInsertSring = "insert into FI_Itmmast_location ( "
            mInsertSring = mInsertSring & "ITEM_CD"
            mInsertSring = mInsertSring & ",LOC_CODE"

            mInsertSring = mInsertSring & ",SALE_PRICE"
            mInsertSring = mInsertSring & ",Dine_IN_Price"
            mInsertSring = mInsertSring & ",Counter_Price"
            mInsertSring = mInsertSring & ",Delivery_Price"
            mInsertSring = mInsertSring & ",Corporate_Price"
            mInsertSring = mInsertSring & ",Drive_Through_Price"
            mInsertSring = mInsertSring & ",Staff_Price"
            mInsertSring = mInsertSring & ",ACTIVE_INACTIVE"

            mInsertSring = mInsertSring & ") VALUES ("
            '
            If M_MS_Access_Database Then

                mValueString = "'" & X_Itmmast_Data_Row("ITEM_CD").ToString.Replace("'", "''") & "'"
            Else
                mValueString = "N'" & X_Itmmast_Data_Row("ITEM_CD").ToString.Replace("'", "''") & "'"
            End If
            mValueString = mValueString & ",'" & X_Itmmast_Data_Row("LOC_CODE").ToString.Replace("'", "''") & "'"

            ' Every price must be numeric; a DBNull or non-numeric price throws FormatException,
            ' and no statement is returned.
            mValueString = mValueString & "," & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("SALE_PRICE"))
            mValueString = mValueString & "," & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Dine_IN_Price"))
            mValueString = mValueString & "," & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Counter_Price"))
            mValueString = mValueString & "," & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Delivery_Price"))
            mValueString = mValueString & "," & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Corporate_Price"))
            mValueString = mValueString & "," & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Drive_Through_Price"))
            mValueString = mValueString & "," & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Staff_Price"))

            ' The comparison is case-sensitive: "True" (a Boolean column's text) or "1" stores
            ' '1'; "true", "False", "0" or blank all store '0'.
            If X_Itmmast_Data_Row("ACTIVE_INACTIVE").ToString.Trim = "True" Or X_Itmmast_Data_Row("ACTIVE_INACTIVE").ToString.Trim = "1" Then
                mValueString = mValueString & ",'1'"
            Else
                mValueString = mValueString & ",'0'"
            End If

            mValueString = mValueString & ")"
            mInsert_Upload_Update_String = mInsertSring & mValueString

        End If
        If pAction = "ADD" Then
            M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = mInsert_Upload_Update_String
            Exit Function
        End If
        '
        'pAction = Modify

        If pAction = "MODIFY" Then

            ' The existence check uses the trimmed codes, matching the WHERE clauses of the UPDATE
            ' and DELETE built below.
            mInsertSring = "SELECT ITEM_CD FROM  FI_Itmmast_location WHERE ITEM_CD='" & X_Itmmast_Data_Row("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
            mInsertSring = mInsertSring & " AND LOC_CODE='" & X_Itmmast_Data_Row("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
            ' Tables(0) is read right after this call, so the lookup must return at least one
            ' table for the count check to work.
            mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mInsertSring, mResult, True)

            If mDataSet.Tables(0).Rows.Count = 0 Then
                
                If X_Itmmast_Data_Row("SELECTED").ToString = "1" Then
                    M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = mInsert_Upload_Update_String
                    Exit Function
                Else

                    'WILL NOT BE UPLOADED OR UPDATED..
                    M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = ""
                    Exit Function
                End If
            End If

            '

            If X_Itmmast_Data_Row("SELECTED").ToString = "1" Then


                ' The UPDATE is built straight into the return value and covers the same seven
                ' prices and flag as the INSERT. Only the key columns stay untouched.
                M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = "UPDATE FI_Itmmast_location SET "

                M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW & "SALE_PRICE =" & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("SALE_PRICE"))
                M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW & ",Dine_IN_Price =" & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Dine_IN_Price"))
                M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW & ",Counter_Price =" & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Counter_Price"))
                M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW & ",Delivery_Price =" & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Delivery_Price"))
                M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW & ",Corporate_Price =" & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Corporate_Price"))
                M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW & ",Drive_Through_Price =" & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Drive_Through_Price"))
                M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW & ",Staff_Price =" & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("Staff_Price"))

                If X_Itmmast_Data_Row("ACTIVE_INACTIVE").ToString.Trim = "True" Or X_Itmmast_Data_Row("ACTIVE_INACTIVE").ToString.Trim = "1" Then
                    M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW & ",ACTIVE_INACTIVE ='1'"
                Else
                    M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW & ",ACTIVE_INACTIVE ='0'"
                End If
                M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW & " WHERE ITEM_CD='" & X_Itmmast_Data_Row("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW & " AND LOC_CODE='" & X_Itmmast_Data_Row("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"

            Else
                ' T-SQL allows DELETE without FROM. An unselected location that already exists is
                ' removed rather than left in place.
                mInsertSring = "DELETE FI_Itmmast_location  WHERE ITEM_CD='" & X_Itmmast_Data_Row("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                mInsertSring = mInsertSring & " AND LOC_CODE='" & X_Itmmast_Data_Row("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                M_Proc_Transaction_FI_Itmmast_location_SUB_02_NEW = mInsertSring


            End If

            Exit Function
        Else
            Exit Function

        End If

    End Function
    ''' <summary>
    ''' The first column of the first row that pFilterExpression selects from pTableNAme, or ""
    ''' when no row does (VelriTia.Transactions.M_Proc_GetFiled on this class's connection).
    ''' </summary>
    Public Function M_Proc_GetFiled(ByVal pColName As String, ByVal pTableNAme As String, ByVal pFilterExpression As String) As String
        Dim mError As String = ""
        ' All three arguments are pasted into the SELECT as they are, so any quoting or escaping
        ' inside pFilterExpression is the caller's job.
        Dim mDs As DataSet = GetDataSet_Without_Show_ErrorMessage("Select " & pColName & " from " & pTableNAme & " Where " & pFilterExpression, mError)
        ' A query error and an empty result both give "", so callers cannot tell a missing row
        ' from a failed lookup.
        If mError.Trim <> "" OrElse mDs.Tables(0).Rows.Count = 0 Then Return ""
        Return mDs.Tables(0).Rows(0).Item(0).ToString.Trim
    End Function
    ''' <summary>
    ''' Checks a table against two ';'-separated column lists and returns "" when it passes, or the
    ''' first problem as a message. Names are matched trimmed and case-insensitively. Every name in
    ''' the first list must be a column. For each row, every column in the second list must be
    ''' non-blank (for String, DateTime and Boolean) or non-zero by Val (for other types). For
    ''' example, a Decimal QTY column holding 0 gives "QTY Should have value.....!".
    ''' </summary>
    Private Function M_Proc_Check_Field_Data(ByVal X_DataSet As DataSet, ByVal X_Table_No As Integer, ByVal X_Field_Names_MUST_BE_IN_XML As String, ByVal X_Field_Names_MUST_HAVE_VALUE As String) As String
        '
        M_Proc_Check_Field_Data = ""
        Dim mblnfound As Boolean = False
        ' An empty first list is treated as an error, not as "nothing to check".
        If X_Field_Names_MUST_BE_IN_XML.Trim = "" Then
            M_Proc_Check_Field_Data = "Field not supplied"
            Exit Function
        End If
        Dim s As Array
        Dim iCnt As Integer
        Dim I As Integer
        ' A trailing ';' produces an empty name that matches no column, so "ITEM_CD;" fails with a
        ' "missing" message.
        s = Split(X_Field_Names_MUST_BE_IN_XML, ";")
        iCnt = UBound(s)
        '
        'CHECK WHETHER FIELD NAMES IN STRING EXIST IN THE TABLE...............
        For I = 0 To iCnt Step 1
            mblnfound = False
            For J As Integer = 0 To X_DataSet.Tables(X_Table_No).Columns.Count - 1
                If X_DataSet.Tables(X_Table_No).Columns(J).ColumnName.Trim.ToUpper = s(I).ToString.Trim.ToUpper Then
                    mblnfound = True
                    Exit For
                End If
            Next
            If mblnfound = False Then
                M_Proc_Check_Field_Data = "Field Name : " & s(I).ToString.Trim & " missing in XML String .........!"
                Exit Function
            End If
        Next
        '
        'CHECK WHETHER DATA FIELDS EXISTS WITH DATA ...........
        If X_Field_Names_MUST_HAVE_VALUE.Trim = "" Then Exit Function
        s = Split(X_Field_Names_MUST_HAVE_VALUE, ";")
        For I = 0 To X_DataSet.Tables(X_Table_No).Rows.Count - 1
            For J As Integer = 0 To X_DataSet.Tables(X_Table_No).Columns.Count - 1
                mblnfound = False
                For K = 0 To UBound(s)
                    If X_DataSet.Tables(X_Table_No).Columns(J).ColumnName.Trim.ToUpper = s(K).ToString.Trim.ToUpper Then
                        If X_DataSet.Tables(X_Table_No).Columns(J).DataType.ToString = "System.String" Or _
                           X_DataSet.Tables(X_Table_No).Columns(J).DataType.ToString = "System.DateTime" Or _
                           X_DataSet.Tables(X_Table_No).Columns(J).DataType.ToString = "System.Boolean" Then
                            ' DBNull prints as "", so a null in a listed text, date or flag column
                            ' counts as blank.
                            If X_DataSet.Tables(X_Table_No).Rows(I)(J).ToString.Trim = "" Then
                                M_Proc_Check_Field_Data = X_DataSet.Tables(X_Table_No).Columns(J).ColumnName.Trim.ToUpper & " Should not blank.....!"
                                Exit Function
                            End If
                        Else
                            ' Val reads leading digits only, so "abc", "0.00" and null all count
                            ' as 0 and fail. Negative numbers pass.
                            If Val(X_DataSet.Tables(X_Table_No).Rows(I)(J).ToString.Trim) = 0 Then
                                M_Proc_Check_Field_Data = X_DataSet.Tables(X_Table_No).Columns(J).ColumnName.Trim.ToUpper & " Should have value.....!"
                                Exit Function
                            End If
                        End If
                    End If
                Next
            Next
        Next
        '
    End Function
    ''' <summary>
    ''' Builds the INSERT for one link row: the menu item, the inventory item it maps to, the
    ''' conversion factor as a numeric literal, and the Deduct_BOM_Y_N text stored exactly as
    ''' supplied.
    ''' </summary>
    Private Function M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST_SUB_03(ByVal pAction As String, ByVal X_Itmmast_Data_Row As DataRow) As String
        '
        M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST_SUB_03 = ""
        Dim mInsertSring As String = ""
        Dim mValueString As String = ""
        '
        mInsertSring = "insert into FI_ITMMAST_LINK_IXBEVO_ITMMAST ( "
        mInsertSring = mInsertSring & "ITEM_CD"
        mInsertSring = mInsertSring & ",IXBEVO_ITEM_CD"

        mInsertSring = mInsertSring & ",CONVERSION_FACTOR"
        mInsertSring = mInsertSring & ",Deduct_BOM_Y_N"


        mInsertSring = mInsertSring & ") VALUES ("
        '
        mValueString = "'" & X_Itmmast_Data_Row("ITEM_CD").ToString.Replace("'", "''") & "'"
        mValueString = mValueString & ",'" & X_Itmmast_Data_Row("IXBEVO_ITEM_CD").ToString.Replace("'", "''") & "'"
        mValueString = mValueString & "," & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("CONVERSION_FACTOR"))
        mValueString = mValueString & ",'" & X_Itmmast_Data_Row("Deduct_BOM_Y_N").ToString.Replace("'", "''") & "'"

        mValueString = mValueString & ")"
        '
        M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST_SUB_03 = mInsertSring & mValueString

        '
    End Function
    ''' <summary>
    ''' Saves a menu item's link set in one transaction and reports the outcome through X_Result.
    ''' DELETE removes every link row for the item in the first FI_ITMMAST row. MODIFY does the same
    ''' delete and then reinserts the links from the XML. ADD only inserts. Each inserted link needs
    ''' its ITEM_CD in FI_ITMMAST and its IXBEVO_ITEM_CD in ITMMAST. A history header is written
    ''' last. Any exception rolls back, disposes the connection and returns False. Success commits
    ''' and returns True.
    ''' </summary>
    Public Function M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST(ByVal P_XML As String, _
                                             ByVal pAction As String, _
                                             ByRef X_Result As String) As Boolean
        '
       
        Dim mDataSet As New DataSet
        Dim mSql As String = ""
        Dim mVariableDecimal As Decimal
        Dim mVariableLong As Long
        Dim mStartingItemCodeNo As Integer = 0
        Dim mResult As String = ""
        Dim mTaxTable As DataTable
        '
        If P_XML.Trim = "" Then
            X_Result = "XML String not provided............!"
            Return False
        End If

        ' The action check is case-sensitive after trimming, so "add" is rejected.
        If pAction.Trim <> "ADD" And pAction.Trim <> "MODIFY" And pAction.Trim <> "DELETE" Then
            X_Result = "Action : " & pAction.Trim & " Not Valid   ...........!" & vbCrLf & "Valid : ADD/MODIFY/DELETE"
            Return False
        End If
        '
        Dim mDataSetMasters As New DataSet
        '
        mDataSetMasters = M_Proc_XML_TO_DataSet(P_XML)
        '
        If Not mDataSetMasters Is Nothing Then
            If mDataSetMasters.Tables.Count = 0 Then
                X_Result = "No Item Found.......!"
                Return False
            Else
                If mDataSetMasters.Tables(0).Rows.Count = 0 Then
                    X_Result = "No Item Found.......!"
                    Return False
                End If
            End If
            '
        End If
        '
        mStartingItemCodeNo = 0
        '
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn
        '
        Try

            '
            If pAction = "DELETE" Then
                '
                'DELETE DETAIL FILES
                mSql = "DELETE FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST WHERE ITEM_CD='" & mDataSetMasters.Tables("FI_ITMMAST")(0).Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                ' The XML must contain a table named FI_ITMMAST. If it does not, indexing Nothing
                ' throws, and the Catch turns that into a rollback and an error message.
                mOleDBCommand.CommandText = mSql
                mOleDBCommand.ExecuteNonQuery()
                '
            End If
            '
            If mDataSetMasters.Tables(0) Is Nothing Then
                X_Result = "XML String not supplied..............!"
                Return False
            End If
            '
            If pAction = "MODIFY" Then
                '
                'DELETE DETAIL FILES
                mSql = "DELETE FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST WHERE ITEM_CD='" & mDataSetMasters.Tables("FI_ITMMAST")(0).Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                ' MODIFY replaces the whole link set: any link left out of the XML is gone after
                ' commit.
                mOleDBCommand.CommandText = mSql
                mOleDBCommand.ExecuteNonQuery()
                '
                'Update DATA
            End If
            If pAction = "MODIFY" Or pAction = "ADD" Then
                '
                If Not mDataSetMasters.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST") Is Nothing Then
                    '
                    For I As Short = 0 To mDataSetMasters.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows.Count - 1
                        '
                        '
                        ' CHECK WHETHER ITEM EXISTS IN THE MAIN ITEMS
                        '
                        mSql = "SELECT ITEM_CD FROM FI_ITMMAST WHERE ITEM_CD ='" & mDataSetMasters.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(I)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                        ' Err.Raise throws a normal exception here. A lookup error or an unknown
                        ' menu item therefore lands in the Catch and rolls back all work done so
                        ' far, including the earlier delete.
                        mDataSet = GetDataSet_FROM_CURRENT_SESSION(mSql, mResult)
                        If mResult.Trim <> "" Then Err.Raise(999, "999", mResult)
                        If mDataSet.Tables(0).Rows.Count = 0 Then
                            Err.Raise(999, "999", "Item Code : " & mDataSetMasters.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(I)("ITEM_CD").ToString.Trim & " Not Available In Menu Master......!")
                        End If

                        '
                        ' CHECK WHETHER ITEM EXISTS IN THE MAIN ITEMS
                        '
                        mSql = "SELECT ITEM_CD FROM ITMMAST WHERE ITEM_CD ='" & mDataSetMasters.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(I)("IXBEVO_ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                        mDataSet = GetDataSet_FROM_CURRENT_SESSION(mSql, mResult)
                        If mResult.Trim <> "" Then Err.Raise(999, "999", mResult)
                        If mDataSet.Tables(0).Rows.Count = 0 Then
                            Err.Raise(999, "999", "Item Code : " & mDataSetMasters.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(I)("IXBEVO_ITEM_CD").ToString.Trim & " Not Available In Item Master ......!")
                        End If

                        '
                        mSql = M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST_SUB_03(pAction.Trim, mDataSetMasters.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(I))
                        mOleDBCommand.CommandText = mSql
                        mOleDBCommand.ExecuteNonQuery()
                        '
                        If mResult <> "" Then Throw New Exception(mResult)
                        '
                    Next
                End If
            End If

            '
            mVariableLong = Insert_InTo_History_Header("FI_ITMMAST_LINK_IXBEVO_ITMMAST", pAction.Trim, "ITEM_CD = '" & mDataSetMasters.Tables(0).Rows(0)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'", mResult, 0)
            If mVariableLong = 0 Then
                Err.Raise(999, 999, "Error at Insert_InTo_History_Header " & vbCrLf & mResult)
            End If
        Catch Excp As Exception
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Dispose()
            X_Result = Excp.Message
            Return False
        End Try
        '
        If pAction.Trim = "ADD" Then X_Result = "SuccessFully Inserted Data...........!"
        If pAction.Trim = "MODIFY" Then X_Result = "SuccessFully Modified Data...........!"
        If pAction.Trim = "DELETE" Then X_Result = "SuccessFully Deleted Data...........!"
        '
        mOleDBTransaction.Commit()
        mOleDBCommand.Dispose()
        mOleDBCnn.Dispose()
        '
        Return True
    End Function
    ''' <summary>
    ''' Makes sure ITMMAST has a row for the item. It returns True when the row already exists, and
    ''' otherwise inserts the link-style columns from the data row and returns True only if the
    ''' insert reported no error text.
    ''' </summary>
    Private Function M_Proc_Transaction_ITMMAST_FOR_INVENTORY(ByVal X_Itmmast_Data_Row As DataRow) As Boolean
        '
        Dim mSql As String = ""
        Dim mDataSet As New DataSet
        Dim mSql1 As String = ""
        Dim mSql2 As String = ""
        Dim mResult As String = ""

        mSql = "select item_cd from itmmast where item_cd='" & X_Itmmast_Data_Row("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
        ' An error from this lookup is not examined. The method relies on Tables(0) being present.
        mDataSet = GetDataSet_FROM_CURRENT_SESSION(mSql, mResult)

        If mDataSet.Tables(0).Rows.Count = 0 Then
            mSql1 = "insert into ITMMAST ( "
            mSql1 = mSql1 & "ITEM_CD"
            mSql1 = mSql1 & ",IXBEVO_ITEM_CD"
            mSql1 = mSql1 & ",CONVERSION_FACTOR"
            mSql1 = mSql1 & ",Deduct_BOM_Y_N"
            mSql1 = mSql1 & ") VALUES ("
            '
            mSql2 = "'" & X_Itmmast_Data_Row("ITEM_CD").ToString.Replace("'", "''") & "'"
            mSql2 = mSql2 & ",'" & X_Itmmast_Data_Row("IXBEVO_ITEM_CD").ToString.Replace("'", "''") & "'"
            mSql2 = mSql2 & "," & M_Proc_Sql_Number_Text(X_Itmmast_Data_Row("CONVERSION_FACTOR"))
            mSql2 = mSql2 & ",'" & X_Itmmast_Data_Row("Deduct_BOM_Y_N").ToString.Replace("'", "''") & "'"
            mSql2 = mSql2 & ")"

            mSql = mSql1 & mSql2

            ExecuteSQL_Current_Session(mSql, mResult)
            Return mResult.Trim = ""
        Else
            Return True
        End If
        '
    End Function
    ''' <summary>
    ''' Expands a sold menu item into ingredient rows. If the item has link rows, each linked
    ''' inventory item is expanded in turn, with the link's CONVERSION_FACTOR as its quantity and
    ''' this item as its parent code. Otherwise Bommast components go to Check_BOM with their qty
    ''' multiplied by X_Qty. An item with neither is written directly. X_Menu_Qty, X_Ref_no,
    ''' X_Record_No, the date and X_Main_Menu_Item pass unchanged to every row written.
    ''' </summary>
    Public Sub Check_BOM_Restaurant(ByVal X_Item_Cd As String, _
                             ByVal X_SubAssy_Code As String, _
                             ByVal X_Ref_no As String, _
                             ByVal X_Table_Name As String, _
                             ByVal X_Qty As Double, _
                             ByVal X_Menu_Qty As Double, _
                             ByVal X_Record_No As Short, _
                             ByVal X_Date_ddMMMyyyy As String, _
                             ByVal X_Start_Connection_Required As Boolean, Optional ByVal X_Main_Menu_Item As String = "")

        Dim mSql As String = ""
        Dim mDataSet As New DataSet
        Dim mResult As String = ""
        Dim mSql2 As String = ""

        ' Only the outermost call opens the connection. The recursive calls pass False, so they
        ' reuse it, and only the caller that opened it disposes it in Finally.
        If X_Start_Connection_Required Then
            '
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()

            mOleDBCommand.Connection = mOleDBCnn

        End If

        Try
        mSql = "select * from FI_ITMMAST_LINK_IXBEVO_ITMMAST where item_cd='" & X_Item_Cd.Trim.Replace("'", "''") & "'"

        mDataSet = GetDataSet_FROM_CURRENT_SESSION(mSql, mResult)
        If mDataSet.Tables(0).Rows.Count > 0 Then
            ' The quantity passed down is the link's CONVERSION_FACTOR alone, converted to Double;
            ' X_Qty is not multiplied into it on this path.
            For I As Short = 0 To mDataSet.Tables(0).Rows.Count - 1

                Check_BOM_Restaurant(mDataSet.Tables(0).Rows(I)("IXBEVO_ITEM_CD").ToString.Trim, _
                      mDataSet.Tables(0).Rows(I)("item_cd").ToString.Trim, _
                      X_Ref_no, _
                      X_Table_Name, _
                      mDataSet.Tables(0).Rows(I)("CONVERSION_FACTOR"), _
                      X_Menu_Qty, _
                      X_Record_No, _
                      X_Date_ddMMMyyyy, False, X_Main_Menu_Item)


            Next
        Else

            mSql = "select * from Bommast where for_item='" & X_Item_Cd.Trim.Replace("'", "''") & "'"

            mDataSet = GetDataSet_FROM_CURRENT_SESSION(mSql, mResult)
            If mDataSet.Tables(0).Rows.Count > 0 Then
                For I As Short = 0 To mDataSet.Tables(0).Rows.Count - 1

                    Check_BOM(mDataSet.Tables(0).Rows(I)("item_cd").ToString.Trim, _
                          mDataSet.Tables(0).Rows(I)("for_item").ToString.Trim, _
                          X_Ref_no, _
                          X_Table_Name, _
                          mDataSet.Tables(0).Rows(I)("qty") * X_Qty, _
                          X_Menu_Qty, _
                          X_Record_No, _
                          X_Date_ddMMMyyyy, X_Main_Menu_Item)


                Next
            Else

                ' A blank table name turns the call into a pure walk that writes nothing. The name
                ' is pasted as is, so it must be a valid table name.
                If X_Table_Name.Trim <> "" Then
                    mSql = "insert into " & X_Table_Name & "(item_cd,Qty,For_Item_Cd,Ref_no,Menu_Qty,Record_No,Ref_date,Main_Menu_Item)"
                    mSql = mSql & " values("
                    mSql = mSql & "'" & X_Item_Cd.Trim.Replace("'", "''") & "'"
                    mSql = mSql & "," & M_Proc_Sql_Number_Text(X_Qty)
                    mSql = mSql & ",'" & X_SubAssy_Code.Trim.Replace("'", "''") & "'"
                    mSql = mSql & ",'" & Replace(X_Ref_no, "'", "''") & "'"
                    mSql = mSql & "," & M_Proc_Sql_Number_Text(X_Menu_Qty)
                    mSql = mSql & "," & X_Record_No
                    ' The date text is passed through verbatim, so the caller must supply a form
                    ' the database accepts for Ref_date.
                    mSql = mSql & ",'" & Replace(X_Date_ddMMMyyyy, "'", "''") & "'"
                    mSql = mSql & ",'" & X_Main_Menu_Item.Trim.Replace("'", "''") & "'"

                    mSql = mSql & ")"

                    mResult = ""
                    ExecuteSQL_Current_Session(mSql, mResult)
                    ' A failed insert throws. The Finally still disposes a connection this call
                    ' opened.
                    If mResult.Trim <> "" Then Throw New Exception(mResult)
                End If
            End If
        End If

        Finally
        If X_Start_Connection_Required Then
            mOleDBCommand.Dispose()
            mOleDBCnn.Dispose()
            '
        End If
        End Try
        '
        '
    End Sub
    ''' <summary>
    ''' Recursively expands X_Item_Cd through Bommast (rows whose for_item is the item), multiplying
    ''' each component's qty by X_Qty. There is no depth limit; recursion stops only at an item with
    ''' no components, which becomes one row in X_Table_Name. Example: a link with factor 2 makes
    ''' the parent quantity 2, and a component A with qty 0.5 becomes 0.5 × 2 = 1.
    ''' </summary>
    Public Sub Check_BOM(ByVal X_Item_Cd As String, _
                                 ByVal X_SubAssy_Code As String, _
                                 ByVal X_Ref_no As String, _
                                 ByVal X_Table_Name As String, _
                                 ByVal X_Qty As Double, _
                                 ByVal X_Menu_Qty As Double, _
                                 ByVal X_Record_No As Short, _
                                 ByVal X_Ref_Date_ddMMMyyyy As String, _
                                 ByVal X_Main_Menu_Item As String)


        Dim mSql As String = ""
        Dim mDataSet As New DataSet
        Dim mResult As String = ""

        Dim mDataSet2 As New DataSet
        Dim mStd_Qty_Ixbevo As Double = 0

        mSql = "select * from Bommast where for_item='" & X_Item_Cd.Trim.Replace("'", "''") & "'"

        mDataSet = GetDataSet_FROM_CURRENT_SESSION(mSql, mResult)
        If mDataSet.Tables(0).Rows.Count > 0 Then
            For I As Short = 0 To mDataSet.Tables(0).Rows.Count - 1
                ' The child's parent code is the Bommast for_item, which equals X_Item_Cd, so at
                ' the leaf X_SubAssy_Code names the direct parent.
                Check_BOM(mDataSet.Tables(0).Rows(I)("item_cd").ToString.Trim, _
                      mDataSet.Tables(0).Rows(I)("for_item").ToString.Trim, _
                      X_Ref_no, _
                      X_Table_Name, _
                      mDataSet.Tables(0).Rows(I)("qty") * X_Qty, _
                      X_Menu_Qty, _
                      X_Record_No, _
                      X_Ref_Date_ddMMMyyyy, X_Main_Menu_Item)


            Next
        Else

            If X_Table_Name.Trim <> "" Then

                ' The leaf's std_qty under its direct parent divides the quantity. Continuing the
                ' example, if std_qty is 4, the quantity of 1 is stored as 0.25.
                mSql = "select std_qty from  bommast where item_cd='" & X_Item_Cd.Trim.Replace("'", "''") & "' and for_item='" & X_SubAssy_Code.Trim.Replace("'", "''") & "'"
                mDataSet2 = GetDataSet_FROM_CURRENT_SESSION(mSql, mResult)

                If mResult.Trim = "" Then
                    If mDataSet2.Tables.Count > 0 Then
                        If mDataSet2.Tables(0).Rows.Count > 0 Then
                            mStd_Qty_Ixbevo = Val(mDataSet2.Tables(0).Rows(0)(0).ToString)
                            ' A zero, blank or non-numeric std_qty, or a failed lookup, leaves the
                            ' quantity undivided, which avoids division by zero.
                            If mStd_Qty_Ixbevo <> 0 Then X_Qty = X_Qty / mStd_Qty_Ixbevo
                        End If
                    End If
                End If

                mSql = "insert into " & X_Table_Name & "(item_cd,Qty,For_Item_Cd,Ref_no,Menu_Qty,Record_No,ref_date,Main_Menu_Item)"
                mSql = mSql & " values("
                mSql = mSql & "'" & X_Item_Cd.Trim.Replace("'", "''") & "'"
                mSql = mSql & "," & M_Proc_Sql_Number_Text(X_Qty)
                mSql = mSql & ",'" & X_SubAssy_Code.Trim.Replace("'", "''") & "'"
                mSql = mSql & ",'" & Replace(X_Ref_no, "'", "''") & "'"
                mSql = mSql & "," & M_Proc_Sql_Number_Text(X_Menu_Qty)
                mSql = mSql & "," & X_Record_No
                mSql = mSql & ",'" & Replace(X_Ref_Date_ddMMMyyyy, "'", "''") & "'"
                mSql = mSql & ",'" & Replace(X_Main_Menu_Item, "'", "''") & "'"
                mSql = mSql & ")"

                mResult = ""
                ExecuteSQL_Current_Session(mSql, mResult)
                ' Errors are thrown back up the recursion. Rows written earlier in the same
                ' expansion remain unless the caller's own transaction rolls them back.
                If mResult.Trim <> "" Then Throw New Exception(mResult)
            End If
        End If


    End Sub

End Class
