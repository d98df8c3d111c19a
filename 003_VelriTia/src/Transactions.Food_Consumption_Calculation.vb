' Selects a location's sale lines that have no IXBEVO reference, for one day or one reference
' number, from FI_GIISFTR or fi_giisftr_settled into a temp table, then passes each line to
' Check_BOM_Restaurant along with a raw-material temp table, and appends that temp table to an
' optional result table, all inside one transaction. A second transactional routine takes a table
' with those columns, multiplies Qty by Menu_Qty, removes rows with no For_Item_Cd and loads three
' named tables into the caller's DataSet. Both routines share the class-level connection, command
' and transaction objects, and the M_MS_Access_Database and M_MS_Sql_Database flags choose the
' backend. Each routine opens those objects at its start, then commits or rolls back and disposes
' them before returning. Temp table names come from a generator that also drops any old table with
' the same name.
Option Strict Off
Option Explicit On

Imports System.Data.DataTableExtensions
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class Transactions
    '=================================== Ms-Sql database 
    '===================================

    '====================================
    '==================================
    Public Function FI_FoodItems_Consumption_Process_Calculation(ByVal X_Loc_Code As String, ByVal X_Date_MM_DDD_YYYY As String, ByRef X_Result_Ds As System.Data.DataSet, ByRef X_Result_Str As String, ByVal X_Result_Consumption_Table_Name As String, ByVal XPending_Only As Boolean, ByVal X_Ref_no As Long, ByRef XTempTableName() As String, ByVal XisSettle As Boolean) As Boolean
        ' The method returns True only after the transaction commits. Any failure raised inside
        ' the Try rolls back, puts the message in X_Result_Str and returns False. X_Ref_no of zero
        ' selects sales by day, any other value selects by reference number, and XisSettle
        ' switches to the settled sale table. A blank X_Result_Consumption_Table_Name skips both
        ' the probe-and-create step and the final insert, so the output stays only in the
        ' raw-material temp table, whose name is handed back in XTempTableName(3).
        Dim M_SqlStr As String = ""
        Dim mErrorString As String = ""
        Dim M_DataSet As New DataSet
        Dim mDsTmp1 As New DataSet
        Dim mDsTmp2 As New DataSet
        Dim XDateTo As Date = Nothing
        Dim mTmpDOTAB1_Name As String = ""
        Dim MTmpTab2_Name As String = ""
        Dim MTmpTab3_Name As String = ""
        Dim XRAwMaterialItemsTmpTable As String = ""
        Dim mDateText As String = ""

        ' Both a Nothing and a blank location are rejected before any name is generated or any
        ' connection is opened, so these early returns have nothing to clean up and leave the
        ' caller's array untouched.
        If X_Loc_Code Is Nothing Then
            X_Result_Str = "Sorry Location code is not passed......!"
            Return False
        End If
        If X_Loc_Code.Trim = "" Then
            X_Result_Str = "Sorry Location code is blank......!"
            Return False
        End If

        ' ReDim replaces whatever array the caller passed with four blank entries. They are filled
        ' only after the commit, so a False return from the Catch always leaves them blank.
        ReDim XTempTableName(3)
        XTempTableName(0) = ""
        XTempTableName(1) = ""
        XTempTableName(2) = ""
        XTempTableName(3) = ""
        ' Each name is generated with the drop flag set, so an existing table with that name is
        ' dropped through ExecuteSQL. These drops run before the transaction below is begun, so
        ' they are not part of it.
        mTmpDOTAB1_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "calc01")
        MTmpTab2_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "calc02")
        MTmpTab3_Name = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "calc03")
        XRAwMaterialItemsTmpTable = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "RawMaterialItems")

        ' CType parses the text using the current culture and throws on a non-date. That happens
        ' before the Try, so the exception reaches the caller instead of giving a False result. A
        ' time of exactly midnight keeps only the 11-character day; any other time is appended,
        ' e.g. 23:59:00 gives "dd-MMM-yyyy 23:59:00" in that pattern.
        If X_Date_MM_DDD_YYYY IsNot Nothing Then
            Dim mDateFrom As Date = CType(X_Date_MM_DDD_YYYY, Date)
            XDateTo = DateAdd(DateInterval.Day, 1, mDateFrom)
            If mDateFrom.TimeOfDay = TimeSpan.Zero Then
                mDateText = mDateFrom.ToString("dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            Else
                mDateText = mDateFrom.ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
            End If
        End If
        '==========================

        If M_MS_Access_Database Then
            '============================================================================================================================================================================================================
            '                                           Ms-Access Start
            '============================================================================================================================================================================================================
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            ' Opening the connection also sits outside the Try, so a connection failure propagates
            ' as an exception rather than a False return.
            mOleDBCnn.Open()

            mOleDBTransaction = mOleDBCnn.BeginTransaction()
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
            '====================================================================================================================================================================================================================================================================
            '                                            Ms-Access End
            '====================================================================================================================================================================================================================================================================
        Else
            '================================================================================
            '                               Ms-Sql Start
            '================================================================================
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()

            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)

            '================================================================================
            '                               Ms-Sql End
            '================================================================================
        End If
        '=========================================================================================================================================================================================================

        Dim mLastSyncDate As New DataSet
        Try
            If M_MS_Sql_Database Then
                mLastSyncDate = GetDataSet_FROM_CURRENT_SESSION_NEW("select getdate()", mErrorString)
            End If
            ' SELECT ... INTO creates the first temp table from this column list. The generator's
            ' drop is what clears that name beforehand.
            M_SqlStr = "select  LOC_CODE"
            M_SqlStr = M_SqlStr & ",ref_no"
            M_SqlStr = M_SqlStr & ",kotno"
            M_SqlStr = M_SqlStr & ",item_cd"
            M_SqlStr = M_SqlStr & ",record_no"
            M_SqlStr = M_SqlStr & ",qty"
            M_SqlStr = M_SqlStr & ",unit"
            M_SqlStr = M_SqlStr & ",rate "
            If M_MS_Sql_Database Then
                ' SQL Server style 106 renders the date as "dd mon yyyy" with spaces, while the
                ' Access branch gives "dd-MMM-yyyy". The Ref_Date text handed to
                ' Check_BOM_Restaurant therefore has different separators on the two backends.
                M_SqlStr = M_SqlStr & ",convert(varchar(40),ftr_ref_Date,106) as ref_date"
            Else '---access
                M_SqlStr = M_SqlStr & ",format(ftr_ref_Date,'dd-MMM-yyyy') as [Ref_Date]"
            End If
            ' Food_Dept_Code falls back to 0 when the item has no fi_itmmast row or a null code.
            ' Access has no two-argument isnull, so its branch repeats the subquery inside iif.
            ' The subquery must return at most one row per itemid.
            M_SqlStr = M_SqlStr & If(M_MS_Sql_Database, ",isnull((select food_dept_code from fi_itmmast where itemid=a.itemid),0)", ",iif(isnull((select food_dept_code from fi_itmmast where itemid=a.itemid)),0,(select food_dept_code from fi_itmmast where itemid=a.itemid))") & " as [Food_Dept_Code]"

            M_SqlStr = M_SqlStr & " into " & mTmpDOTAB1_Name & " "
            If XisSettle = False Then
                M_SqlStr = M_SqlStr & " from FI_GIISFTR a"
            Else
                M_SqlStr = M_SqlStr & " from fi_giisftr_settled a"
            End If

            ' Single quotes in the location are doubled so the value stays one string literal.
            M_SqlStr = M_SqlStr & " WHERE loc_code='" & Replace(X_Loc_Code, "'", "''") & "'"
            ' mLocEnd marks where the location literal ends. The #-to-quote swap below starts at
            ' this position, so a # typed in the location code is not changed.
            Dim mLocEnd As Integer = M_SqlStr.Length
            '============================================================================================================================================
            If X_Ref_no = 0 Then
                ' The dd-MMM-yyyy part is 11 characters, so Left(mDateText, 11) drops any time and
                ' the lower bound is always the start of that day, even when a time was passed.
                M_SqlStr = M_SqlStr & " and ftr_ref_date >=#" & Left(mDateText, 11) & "#"
                ' This tests mDateText only. A passed time containing 23:59 is used as the upper
                ' bound as given. Otherwise 23:59:59 is appended to the date part so the whole
                ' day is covered.
                If mDateText.Contains("23:59") Then
                    M_SqlStr = M_SqlStr & " and ftr_ref_date <=#" & mDateText & "#"
                Else
                    M_SqlStr = M_SqlStr & " and ftr_ref_date <=#" & Left(mDateText, 11) & " 23:59:59#"
                End If
                ' Only lines with no IXBEVO reference are taken, so lines that already carry one
                ' are left out.
                M_SqlStr = M_SqlStr & " AND (IXBEVO_REF_NO IS NULL OR IXBEVO_REF_NO='')"

            Else
                ' In ref_no mode the date is ignored, and only lines not yet linked to a IXBEVO
                ' reference are taken.
                M_SqlStr = M_SqlStr & " AND ref_no =" & X_Ref_no
                M_SqlStr = M_SqlStr & " AND (IXBEVO_REF_NO IS NULL OR IXBEVO_REF_NO='')"
            End If
            '-----------------
            If M_MS_Sql_Database Then
                ' Access date literals are wrapped in #, but SQL Server needs quotes, so every #
                ' after the location clause is turned into a quote. Temp names never contain # (see the
                ' generator), so table names are left alone.
                M_SqlStr = M_SqlStr.Substring(0, mLocEnd) & M_SqlStr.Substring(mLocEnd).Replace("#", "'")
            End If
            '---------------------
            ExecuteSQL_Current_Session_NEW(M_SqlStr, mErrorString)
            ' The helpers return error text in mErrorString instead of throwing. Err.Raise turns that
            ' text into an exception so the Catch rolls back the transaction.
            If mErrorString.Trim <> "" Then Err.Raise(999, "999", mErrorString.Trim)
            '=====================================================================================================
            '           Creating Temp File 
            '======================================================================================================
            M_SqlStr = Create_String_For_Consumption_Table(XRAwMaterialItemsTmpTable)
            ExecuteSQL_Current_Session_NEW(M_SqlStr, mErrorString)
            If mErrorString.Trim <> "" Then Err.Raise(999, "999", mErrorString.Trim)

            If X_Result_Consumption_Table_Name.Trim <> "" Then
                M_SqlStr = "SELECT TOP 1 * FROM " & X_Result_Consumption_Table_Name
                ExecuteSQL_Current_Session_NEW(M_SqlStr, mErrorString)
                ' The probe fails when the result table does not exist, and the helper reports
                ' that failure as text in mErrorString. In that case an empty table is created with
                ' the raw-material columns. The condition 1=-1 is never true, so only the
                ' structure is copied.
                If mErrorString <> "" Then
                    M_SqlStr = "select * into " & X_Result_Consumption_Table_Name
                    M_SqlStr = M_SqlStr & " from " & XRAwMaterialItemsTmpTable & " where 1=-1"
                    ExecuteSQL_Current_Session_NEW(M_SqlStr, mErrorString)
                    If mErrorString.Trim <> "" Then Err.Raise(999, "999", mErrorString.Trim)
                End If
            End If
            ' This is cleared so that error text left by the probe cannot make the next check
            ' raise when the read itself succeeds.
            mErrorString = ""
            '===========================
            M_SqlStr = "SELECT * FROM " & mTmpDOTAB1_Name
            mDsTmp1 = GetDataSet_FROM_CURRENT_SESSION_NEW(M_SqlStr, mErrorString)
            If mErrorString.Trim <> "" Then Err.Raise(999, "999", mErrorString.Trim)
            '================================================
            If mDsTmp1.Tables(0).Rows.Count > 0 Then
                For I As Integer = 0 To mDsTmp1.Tables(0).Rows.Count - 1
                    Check_BOM_Restaurant(mDsTmp1.Tables(0).Rows(I).Item("item_Cd").ToString.Trim, "", mDsTmp1.Tables(0).Rows(I).Item("ref_no").ToString.Trim, XRAwMaterialItemsTmpTable, 0, Val(mDsTmp1.Tables(0).Rows(I).Item("qty").ToString), mDsTmp1.Tables(0).Rows(I).Item("Record_No").ToString, mDsTmp1.Tables(0).Rows(I).Item("Ref_Date").ToString, False, mDsTmp1.Tables(0).Rows(I).Item("item_Cd").ToString.Trim, mDsTmp1.Tables(0).Rows(I).Item("Food_Dept_Code").ToString.Trim)
                Next
            End If
            '============================================================================================================
            If X_Result_Consumption_Table_Name.Trim <> "" Then
                ' The insert with select * copies columns by position. A result table created
                ' above from the temp table matches. A pre-existing table with other columns makes
                ' the insert fail, which rolls back the whole run.
                M_SqlStr = "insert into " & X_Result_Consumption_Table_Name
                M_SqlStr = M_SqlStr & " select * from " & XRAwMaterialItemsTmpTable
                ExecuteSQL_Current_Session_NEW(M_SqlStr, mErrorString)
                If mErrorString.Trim <> "" Then Err.Raise(999, "999", mErrorString.Trim)
            End If

        Catch ex As Exception
            ' Rollback undoes the work sent through the transaction. Both the failure path and the
            ' success path then release the class-level command and connection, and each call
            ' reassigns the connection string and reopens them at its start.
            If M_MS_Access_Database Then

                mOleDBTransaction.Rollback()

                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()

                mDsTmp1.Dispose()
                mDsTmp2.Dispose()
                M_DataSet.Dispose()
            Else
                mSqlBeginTrans.Rollback()

                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()

                mDsTmp1.Dispose()
                mDsTmp2.Dispose()
                M_DataSet.Dispose()
            End If
            ' For errors raised from mErrorString, ex.Message is the helper's trimmed error text.
            X_Result_Str = ex.Message
            Return False
        End Try
        '==================================================================================================================================
        If M_MS_Access_Database Then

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
        mDsTmp1.Dispose()
        mDsTmp2.Dispose()
        M_DataSet.Dispose()

        ' The names go back to the caller only here, after the commit. This method leaves all four
        ' tables in place.
        XTempTableName(0) = mTmpDOTAB1_Name
        XTempTableName(1) = MTmpTab2_Name
        XTempTableName(2) = MTmpTab3_Name
        XTempTableName(3) = XRAwMaterialItemsTmpTable
        '==================================================================================================================================
        Return True
    End Function

    ''' <summary>
    ''' The method expects a table with Qty, Menu_Qty, For_Item_Cd, item_cd, Food_Dept_Code, ref_no
    ''' and Record_No columns. X_Ds must already exist with no tables, because the copies are
    ''' renamed by index 0, 1 and 2. The update and delete run in this method's own transaction, so
    ''' a failure in any later read rolls them back. X_Ds is disposed on both the True and the False
    ''' path.
    ''' </summary>
    Public Function FI_FoodItems_Consumption_Process_Calculation_SUB_PROC01(ByVal X_Loc_Code As String, ByVal X_Result_Table As String, ByRef X_Result_Str As String, ByVal X_Ds As System.Data.DataSet) As Boolean

        Dim M_SqlStr As String = ""
        Dim mErrorString As String = ""

        '========================
        If M_MS_Access_Database Then
            '============================================================================================================================================================================================================
            '                                           Ms-Access Start
            '============================================================================================================================================================================================================
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            '' Code for BEGIN TRANSACTION
            mOleDBTransaction = mOleDBCnn.BeginTransaction()
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
            '====================================================================================================================================================================================================================================================================
            '                                            Ms-Access End
            '====================================================================================================================================================================================================================================================================
        Else
            '================================================================================
            '                               Ms-Sql Start
            '================================================================================
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()

            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)

            '================================================================================
            '                               Ms-Sql End
            '================================================================================
        End If
        '=========================================================================================================================================================================================================

        Try
            Dim M_DsTmp04 As New DataSet
            Dim M_DsTmp05 As New DataSet
            Dim mDOID As String = ""
            Dim MGRVRefNo As String = ""
            Dim M_Consumption_DONo As String = ""


            Dim mAllowTouchBluePOS_NETWISE_GIVE_ANY_CUSTM_NAME As Boolean = False
            '====================

            Dim mLastSyncDate As New DataSet
            If M_MS_Sql_Database Then
                mLastSyncDate = GetDataSet_FROM_CURRENT_SESSION_NEW("select getdate()", mErrorString)
            End If
            '=================================================================================

            M_SqlStr = "update " & X_Result_Table & " set Qty = Qty*Menu_Qty "
            '-----------
            ExecuteSQL_Current_Session_NEW(M_SqlStr, mErrorString)
            ' The update above multiplies each row's Qty by its Menu_Qty in place, e.g. Qty 0.25
            ' with Menu_Qty 4 becomes 1. Running this method twice on the same table multiplies
            ' again.
            If mErrorString.Trim <> "" Then Err.Raise(999, "999", mErrorString.Trim)
            ' Rows with a blank or null For_Item_Cd are deleted before any read, so none of the
            ' three tables below contains them.
            M_SqlStr = "delete from " & X_Result_Table & "  where For_Item_Cd='' or For_Item_Cd is null"
            '-----------
            ExecuteSQL_Current_Session_NEW(M_SqlStr, mErrorString)
            If mErrorString.Trim <> "" Then Err.Raise(999, "999", mErrorString.Trim)
            '================================================================================
            '                   CREATE DO_DETAIL
            '            and Add a localtion and ref no to Dataset
            '            Create Ds_Add FI_GIISHEAD Add Same to XDs
            '================================================================================
            M_SqlStr = "select item_cd,For_item_Cd,Food_Dept_Code,sum(qty) as [tot_qty] from " & X_Result_Table
            M_SqlStr = M_SqlStr & " group by item_cd,For_item_Cd,Food_Dept_Code "

            M_DsTmp04 = GetDataSet_FROM_CURRENT_SESSION_NEW(M_SqlStr, mErrorString)
            ' Copy gives X_Ds its own table, since M_DsTmp04 is reused for the third query below.
            X_Ds.Tables.Add(M_DsTmp04.Tables(0).Copy)
            X_Ds.Tables(0).TableName = "DO_DETAIL"
            ' FI_GIISHEAD holds one row per distinct REF_NO, each tagged with the passed location
            ' as a literal, with quotes doubled as above.
            M_SqlStr = "SELECT DISTINCT '" & Replace(X_Loc_Code, "'", "''") & "' AS [LOCATION],REF_NO AS [REFNO] FROM " & X_Result_Table


            M_DsTmp05 = GetDataSet_FROM_CURRENT_SESSION_NEW(M_SqlStr, mErrorString)
            M_DsTmp05.Tables(0).TableName = "FI_GIISHEAD"
            X_Ds.Tables.Add(M_DsTmp05.Tables(0).Copy)
            X_Ds.Tables(1).TableName = "FI_GIISHEAD"


            '---------------
            '=========================
            M_SqlStr = "SELECT "
            ' The per-row table renames columns: the already scaled Qty becomes POS_QTY,
            ' For_Item_Cd becomes ITEM_CD, and Menu_Qty becomes QTY.
            M_SqlStr = M_SqlStr & "'" & Replace(X_Loc_Code, "'", "''") & "' AS [POS_LOC_CODE]"
            M_SqlStr = M_SqlStr & ",ref_no AS [POS_REF_NO]"
            M_SqlStr = M_SqlStr & ",Record_No AS [POS_RECORD_NO]"
            M_SqlStr = M_SqlStr & ",item_cd AS [POS_ITEM_CD]"
            M_SqlStr = M_SqlStr & ",Qty AS [POS_QTY]"
            M_SqlStr = M_SqlStr & ",For_Item_Cd AS [ITEM_CD]"
            M_SqlStr = M_SqlStr & ",Menu_Qty AS [QTY]"
            M_SqlStr = M_SqlStr & " From " & X_Result_Table
            M_DsTmp04 = GetDataSet_FROM_CURRENT_SESSION_NEW(M_SqlStr, mErrorString)
            X_Ds.Tables.Add(M_DsTmp04.Tables(0).Copy)
            X_Ds.Tables(2).TableName = "FI_GIISFTR_RM_CONSUMPTION"
        Catch ex As Exception
            If M_MS_Access_Database Then

                mOleDBTransaction.Rollback()

                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                X_Ds.Dispose()

            Else
                mSqlBeginTrans.Rollback()
                X_Ds.Dispose()

                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If

            X_Result_Str = ex.Message
            Return False
        End Try
        If M_MS_Access_Database Then

            mOleDBTransaction.Commit()
            X_Ds.Dispose()

            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else

            mSqlBeginTrans.Commit()
            X_Ds.Dispose()

            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        Return True
        '=========================================================================================================================================================================================================
    End Function
   
    ''' <summary>
    ''' Lists item codes sold in FI_GIISFTR, at any location, that have no row in
    ''' FI_ITMMAST_LINK_IXBEVO_ITMMAST. Name is null when the item is missing from FI_ITMMAST.
    ''' </summary>
    Public Function M_Proc_FI_ITMMAST_NOT_DEFINE_BOM(ByRef X_DS As DataSet, ByRef X_Result_String As String) As Boolean
        Dim M_SqlStr As String = ""
        Dim mCurrDate As String = ""
        Dim M_DataSet As New DataSet

        Try
            '--------------------------------------
            M_SqlStr = "SELECT DISTINCT ITEM_CD "
            ' The name subquery must return at most one row per ITEM_CD, or SQL Server raises an
            ' error for the whole query.
            M_SqlStr = M_SqlStr & ",(SELECT ITEM_DESC FROM FI_ITMMAST WHERE ITEM_CD = A.ITEM_CD) as [Name]"
            M_SqlStr = M_SqlStr & "FROM FI_GIISFTR A "

            ' Under SQL NULL rules, NOT IN returns no rows at all if the link table holds a NULL
            ' ITEM_CD.
            M_SqlStr = M_SqlStr & "WHERE ITEM_CD NOT IN("
            M_SqlStr = M_SqlStr & "SELECT DISTINCT ITEM_CD FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST)"


            ' GetDataSet is used here rather than the current-session helper, so no transaction is
            ' involved. mCurrDate receives the helper's error text, which is raised so the Catch
            ' can return it in X_Result_String.
            X_DS = GetDataSet(M_SqlStr, mCurrDate)
            If mCurrDate.Trim <> "" Then Err.Raise(999, "999", mCurrDate.Trim)

        Catch ex As Exception
            X_Result_String = ex.Message
            Return False
        End Try
        '----------------------------------------------
        Return True

    End Function

    ''' <summary>
    ''' The name is built from "Temp_Rnd_", the machine name, the Windows user name, the optional
    ''' tag and a random number, then stripped of characters that cannot appear in a bare table
    ''' name.
    ''' </summary>
    Public Function M_Proc_Generate_Temp_File_Name(ByVal X_User_Name As String, ByVal X_Old_File_To_Be_Deleted As Boolean, ByVal X_Extra_Name_To_Be_Added As String) As String
        '=======================================================================================================
        '           Code start Generate Temp file name at run time 
        '=======================================================================================================
        Dim Temp_Table_Name As String = ""
        Dim SqlStr As String = ""
        Dim mErrorString As String = ""

        ' Rnd returns a Single from 0 up to below 1, so the suffix is under 10000 and often
        ' fractional. For example, 0.12345 gives 1234.5, which becomes 12345 once the dot is
        ' removed below.
        If X_Extra_Name_To_Be_Added.Trim = "" Then
            'Create Temp_Name
            Temp_Table_Name = "Temp_Rnd_" & My.Computer.Name.ToString.Trim & System.Environment.UserName & Rnd() * 10000
        Else
            'Create Temp_Name
            Temp_Table_Name = "Temp_Rnd_" & My.Computer.Name.ToString.Trim & System.Environment.UserName & "_" & X_Extra_Name_To_Be_Added.Trim & "_" & Rnd() * 10000
        End If
        '------------------------------------------------
        Temp_Table_Name = Replace(Temp_Table_Name, ".", "")
        ' Dots, hyphens, spaces, asterisks and # are removed wherever they occur, including in
        ' machine and user names, before Remove_SpecialChar runs. Removing # keeps these names
        ' clear of the Access-style date delimiters used in the consumption query.
        Temp_Table_Name = Replace(Temp_Table_Name, "-", "")
        Temp_Table_Name = Replace(Temp_Table_Name, " ", "")
        Temp_Table_Name = Replace(Temp_Table_Name, "*", "")
        Temp_Table_Name = Replace(Temp_Table_Name, "#", "")
        Temp_Table_Name = Remove_SpecialChar(Temp_Table_Name)
        'Drop Temp_Name
        '-----------------------------------------------
        If X_Old_File_To_Be_Deleted = True Then
            ' If the table does not exist, the drop fails. That error is left in mErrorString and not
            ' checked.
            SqlStr = "drop table " & Temp_Table_Name
            ExecuteSQL(SqlStr, mErrorString)
        End If
        ' The name is returned whether or not the drop succeeded.
        Return Temp_Table_Name
        '-----------------------------------------------
    End Function

End Class
