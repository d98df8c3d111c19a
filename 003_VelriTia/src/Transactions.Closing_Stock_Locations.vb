' Recalculates stock figures in the item master (ITMMAST) and the per-location stock table
' (TBL_STKITEMS), maintains location master rows from XML, and builds an empty or sample
' group-master DataSet. The stock routines send SQL through ExecuteSQL and branch on
' M_MS_Access_Database, because Access and SQL Server need different null functions, date literals
' and update-with-join syntax. Multi_ReCalcClosingStock works in a fixed order. It zeroes the
' movement columns, builds TEMP00001* tables of receipt totals, copies them in, then rebuilds
' TEMP00001 and TEMP00001_ITEM for issues before closing stock is computed.
' M_Proc_Transaction_LOC_MASTER checks the first XML row, then runs one parameterised insert,
' update or delete inside an OleDb transaction.
Imports System.Data.OleDb

Partial Public Class Transactions


    ''' <summary>
    ''' Returns a DataSet holding one empty table, Grp_Master, with nine columns: seven strings and
    ''' two Double percentage columns. M_Proc_Transaction_Grp_Master_SampleData expects this table
    ''' at index 0.
    ''' </summary>
    Public Function M_Proc_Transaction_Grp_Master_SampleDataSet() As DataSet

        Dim X_dS As New DataSet
        Dim Xdt As New DataTable("Grp_Master")
        Dim Xcol As DataColumn

        Xcol = New DataColumn("GRP_CD", GetType(String))
        Xdt.Columns.Add(Xcol)

        Xcol = New DataColumn("GRP_SNAME", GetType(String))
        Xdt.Columns.Add(Xcol)

        Xcol = New DataColumn("GRP_NAME", GetType(String))
        Xdt.Columns.Add(Xcol)

        Xcol = New DataColumn("GRP_SNAME_SL", GetType(String))
        Xdt.Columns.Add(Xcol)

        Xcol = New DataColumn("GROUP_YN", GetType(String))
        Xdt.Columns.Add(Xcol)

        Xcol = New DataColumn("FOR_GRP_CD", GetType(String))
        Xdt.Columns.Add(Xcol)

        Xcol = New DataColumn("Customer_Profit_Percentage", GetType(Double))
        Xdt.Columns.Add(Xcol)

        Xcol = New DataColumn("Delear_Profit_Percentage", GetType(Double))
        Xdt.Columns.Add(Xcol)

        Xcol = New DataColumn("Export_To_Zen_Cart", GetType(String))
        Xdt.Columns.Add(Xcol)

        ' The table is added to the DataSet only after all columns exist, so callers that use
        ' Tables(0) always see the full schema.
        X_dS.Tables.Add(Xdt)

        Return X_dS

    End Function


    ''' <summary>
    ''' Appends one placeholder row to Tables(0) of the passed DataSet and returns that same
    ''' DataSet. The caller's object is changed in place, not copied. The lower-case column names
    ''' still resolve, because DataTable column lookup ignores case when the name is unique.
    ''' </summary>
    Public Function M_Proc_Transaction_Grp_Master_SampleData(ByRef X_dS As DataSet,
                                                                ByVal pAction As String) As DataSet

        Dim Xdr As DataRow
        Xdr = X_dS.Tables(0).NewRow
        ' The key is set to an empty string only for ADD. For any other action grp_cd stays
        ' DBNull, and GRP_SNAME_SL is never set.
        If pAction = "ADD" Then
            Xdr.Item("grp_cd") = ""
        End If
        Xdr.Item("Grp_SNAME") = "SHORT NAME"
        Xdr.Item("Grp_NAME") = "NAME"
        Xdr.Item("GROUP_YN") = "N"

        ' The parent code "00001" is the same code that the DELETE branch of
        ' M_Proc_Transaction_LOC_MASTER refuses to remove.
        Xdr.Item("FOR_GRP_CD") = "00001"

        Xdr.Item("Customer_Profit_Percentage") = 0
        Xdr.Item("Delear_Profit_Percentage") = 0

        Xdr.Item("Export_To_Zen_Cart") = "N"


        ' Rows.Add must come after every field is set, because NewRow only creates a detached row
        ' with the table's schema.
        X_dS.Tables(0).Rows.Add(Xdr)

        Return X_dS

    End Function

    ''' <summary>
    ''' Rolls per-location opening stock up into ITMMAST. It sums OP_STOCK per item and takes a
    ''' quantity-weighted average OP_RATE, using a generated scratch table as the bridge.
    ''' </summary>
    Public Function Multi_Op_Stock_Update_To_Itmmast() As Boolean

        Dim XStr As String = ""
        Dim ErrorFound As String = ""
        Dim MyTempFileName As String

        ' One generated name is used as the SELECT INTO target, as the join table after TEMP_X is
        ' replaced, and as the table that is dropped, so all three steps must use MyTempFileName.
        MyTempFileName = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "Mul")

        ' Nulls are turned into zero first, so that SUM(op_stock*op_rate) is not made null by a
        ' missing rate or stock value.
        XStr = "update TBL_STKITEMS set OP_STOCK = 0 where OP_STOCK is null"
        ExecuteSQL(XStr, ErrorFound)

        XStr = "update TBL_STKITEMS set OP_RATE = 0 where OP_RATE is null"
        ExecuteSQL(XStr, ErrorFound)


        ' Each ITMMAST item gets one row. An item with no TBL_STKITEMS rows gets a null
        ' X_OP_STOCK.
        XStr = "SELECT ITEM_CD,"
        XStr = XStr & " (select sum(OP_STOCK) from TBL_STKITEMS where item_Cd = a.item_cd) AS X_OP_STOCK,"
        ' Weighted average rate: with 10 units at 5 and 30 units at 7 this gives (50+210)/40 =
        ' 6.5. HAVING SUM(op_stock) <> 0 yields no row, and so a null rate, when the total is
        ' zero, which avoids dividing by zero.
        XStr = XStr & " (select  sum(op_stock*op_rate)/sum(op_stock) from TBL_STKITEMS where item_cd = a.item_cd GROUP by item_cd having SUM(op_stock) <> 0) AS X_OP_RATE "
        XStr = XStr & " INTO " & MyTempFileName
        XStr = XStr & " FROM ITMMAST  A "

        ExecuteSQL(XStr, ErrorFound)

        ' Access updates through a comma join of the two tables. SQL Server needs UPDATE ... FROM,
        ' so there are two statement shapes for the same assignment.
        If M_MS_Access_Database = True Then

            XStr = "update itmmast,TEMP_X b  set itmmast.op_stk = b.x_op_stock ,"
            XStr = XStr & " itmmast.op_rate = b.x_op_rate  "
            XStr = XStr & " where itmmast.item_cd = b.item_cd"

        Else

            XStr = "update itmmast    set itmmast.op_stk = TEMP_X.x_op_stock ,"
            XStr = XStr & " itmmast.op_rate = TEMP_X.x_op_rate from TEMP_X  "
            XStr = XStr & " where itmmast.item_cd = TEMP_X.item_cd"

        End If

        ' Both branches are written with the TEMP_X placeholder, so one Replace call fits the
        ' generated name into either form.
        XStr = XStr.Replace("TEMP_X", MyTempFileName)

        ExecuteSQL(XStr, ErrorFound)

        XStr = "drop table " & MyTempFileName
        ExecuteSQL(XStr, ErrorFound)

        ' ErrorFound is never checked, so the result is True whatever the individual statements
        ' did.
        Return True

    End Function

    ''' <summary>
    ''' Rebuilds receipt, issue and closing figures for both TBL_STKITEMS (per item and location)
    ''' and ITMMAST (per item). Only GIISFTR lines dated on or before X_Date count; an empty X_Date
    ''' counts every line.
    ''' </summary>
    Public Function Multi_ReCalcClosingStock(ByVal X_Date As String) As Boolean

        Dim XStr As String = ""
        Dim ErrorFound As String = ""

        ' Doubling quotes keeps the SQL Server literal intact. Removing '#' keeps the Access #...#
        ' date delimiters intact, since the date is concatenated into the text.
        If X_Date <> "" Then X_Date = X_Date.Replace("'", "''").Replace("#", "")

        ' Movement columns are reset first because the later updates only touch rows that have a
        ' match in a temp table. An item with no movements must end with zero, not last run's
        ' totals.
        XStr = "update TBL_STKITEMS set GI_QTY_MM = 0, GI_VAL_MM = 0 "
        ExecuteSQL(XStr, ErrorFound)

        XStr = "update TBL_STKITEMS set IS_QTY_MM = 0, IS_VAL_MM = 0 "
        ExecuteSQL(XStr, ErrorFound)

        XStr = "update itmmast set OP_STK = 0 where OP_STK is null"
        ExecuteSQL(XStr, ErrorFound)

        XStr = "update itmmast set OP_VAL = 0 where OP_VAL is null"
        ExecuteSQL(XStr, ErrorFound)

        XStr = "update itmmast set GI_QTY_MM = 0, GI_VAL_MM = 0 "
        ExecuteSQL(XStr, ErrorFound)

        XStr = "update itmmast set IS_QTY_MM = 0, IS_VAL_MM = 0 "
        ExecuteSQL(XStr, ErrorFound)

        XStr = "update itmmast set CL_STK = 0 where CL_STK is null"
        ExecuteSQL(XStr, ErrorFound)

        ' These drops clear any TEMP00001 tables left from an earlier run, so the SELECT INTO
        ' statements below can create them again.
        XStr = "drop table TEMP00001"
        ExecuteSQL(XStr, ErrorFound)
        XStr = "drop table TEMP00001_ITEM"
        ExecuteSQL(XStr, ErrorFound)
        XStr = "drop table TEMP00001_OP"
        ExecuteSQL(XStr, ErrorFound)

        ' Access has no two-argument ISNULL, so IIF(ISNULL(x),0,x) supplies the zero when a
        ' group's sum is null.
        If M_MS_Access_Database = True Then

            XStr = "SELECT ITEM_CD,IIF(ISNULL(SUM(OP_STOCK)),0,SUM(OP_STOCK)) AS OPSTOCK "
            XStr = XStr & "INTO TEMP00001_OP From TBL_STKITEMS GROUP BY ITEM_CD;"
            ExecuteSQL(XStr, ErrorFound)

            ' Receipts (DEBIT_CREDIT='D') are grouped by location and item. These totals feed the
            ' matching TBL_STKITEMS rows.
            XStr = "SELECT loc_code,ITEM_CD,IIF(ISNULL(SUM(QTY)),0,SUM(QTY)) AS SUMQTY, "
            XStr = XStr & " IIF(ISNULL(SUM(QTY*RATE)),0,SUM(QTY*RATE)) AS SUMVAL, "
            XStr = XStr & "'RECEIPT' AS TYPE INTO TEMP00001 "
            XStr = XStr & " From GIISFTR WHERE DEBIT_CREDIT='D' "
            If X_Date <> "" Then
                XStr = XStr & " and FTR_REF_DATE <=#" & X_Date & "# "
            End If
            XStr = XStr & " GROUP BY loc_code,ITEM_CD "
            ExecuteSQL(XStr, ErrorFound)


            ' The item-level receipt totals count only lines whose ST_I_O is empty or null. Lines
            ' with a value there are left out of ITMMAST but still count per location above.
            XStr = "SELECT  ITEM_CD,IIF(ISNULL(SUM(QTY)),0,SUM(QTY)) AS SUMQTY, "
            XStr = XStr & " IIF(ISNULL(SUM(QTY*RATE)),0,SUM(QTY*RATE)) AS SUMVAL, "
            XStr = XStr & "'RECEIPT' AS TYPE INTO TEMP00001_ITEM "
            XStr = XStr & " From GIISFTR WHERE DEBIT_CREDIT='D'  "
            If X_Date <> "" Then
                XStr = XStr & " and FTR_REF_DATE <=#" & X_Date & "# "
            End If
            XStr = XStr & " and (ST_I_O='' or ST_I_O is null) GROUP BY ITEM_CD;"
            ExecuteSQL(XStr, ErrorFound)

        ElseIf M_MS_Sql_Database = True Then

            ' The SQL Server forms compute the same three tables. Dates are compared as quoted
            ' strings, not #-delimited literals.
            XStr = "SELECT ITEM_CD,ISNULL(SUM(OP_STOCK),0) AS OPSTOCK "
            XStr = XStr & "INTO TEMP00001_OP From TBL_STKITEMS GROUP BY ITEM_CD "
            ExecuteSQL(XStr, ErrorFound)

            XStr = "SELECT loc_code,ITEM_CD,ISNULL(SUM(QTY),0) AS SUMQTY, "
            XStr = XStr & " ISNULL(SUM(QTY*RATE),0) AS SUMVAL, "
            XStr = XStr & "'RECEIPT' AS TYPE INTO TEMP00001 "
            XStr = XStr & " From GIISFTR "
            XStr = XStr & " WHERE DEBIT_CREDIT='D' "
            If X_Date <> "" Then
                XStr = XStr & " and FTR_REF_DATE <='" & X_Date & "' "
            End If
            XStr = XStr & " GROUP BY loc_code,ITEM_CD"
            ExecuteSQL(XStr, ErrorFound)


            XStr = "SELECT  ITEM_CD,ISNULL(SUM(QTY),0) AS SUMQTY, "
            XStr = XStr & " ISNULL(SUM(QTY*RATE),0) AS SUMVAL, "
            XStr = XStr & "'RECEIPT' AS TYPE INTO TEMP00001_ITEM "
            XStr = XStr & " From GIISFTR "
            XStr = XStr & " WHERE DEBIT_CREDIT='D' "
            XStr = XStr & " and (ST_I_O='' or ST_I_O is null) "
            If X_Date <> "" Then
                XStr = XStr & " and FTR_REF_DATE <='" & X_Date & "' "
            End If
            XStr = XStr & " GROUP BY ITEM_CD "
            ExecuteSQL(XStr, ErrorFound)

        End If

        ' Opening stock in ITMMAST is replaced by the sum of the per-location OP_STOCK values, so
        ' ITMMAST.OP_STK follows TBL_STKITEMS.
        If M_MS_Access_Database = True Then

            XStr = "update ITMMAST,TEMP00001_OP b set ITMMAST.OP_STK = b.OPSTOCK  "
            XStr = XStr & " where ITMMAST.item_cd = b.item_cd "
            ExecuteSQL(XStr, ErrorFound)

            ' Per-location rows must match on both item_cd and loc_code. Matching on item alone
            ' would give every location the first matching total.
            XStr = "update TBL_STKITEMS,TEMP00001 b set TBL_STKITEMS.gi_qty_mm = b.sumqty, "
            XStr = XStr & "TBL_STKITEMS.gi_val_mm = b.sumval "
            XStr = XStr & " where TBL_STKITEMS.item_cd = b.item_cd "
            XStr = XStr & "and  TBL_STKITEMS.loc_code = b.loc_code"
            ExecuteSQL(XStr, ErrorFound)


            XStr = "update ITMMAST,TEMP00001_ITEM b set ITMMAST.gi_qty_mm = b.sumqty, "
            XStr = XStr & "ITMMAST.gi_val_mm = b.sumval "
            XStr = XStr & " where ITMMAST.item_cd = b.item_cd "
            ExecuteSQL(XStr, ErrorFound)

        Else

            ' These are the same three updates in UPDATE ... FROM form, in a different order; each
            ' one is independent of the others.
            XStr = "update ITMMAST  set ITMMAST.OP_STK = b.OPSTOCK  "
            XStr = XStr & " from TEMP00001_OP b where ITMMAST.item_cd = b.item_cd "
            ExecuteSQL(XStr, ErrorFound)

            XStr = "update ITMMAST  set ITMMAST.gi_qty_mm = b.sumqty, "
            XStr = XStr & "ITMMAST.gi_val_mm = b.sumval "
            XStr = XStr & " from TEMP00001_ITEM b where ITMMAST.item_cd = b.item_cd "
            ExecuteSQL(XStr, ErrorFound)


            XStr = "update TBL_STKITEMS set TBL_STKITEMS.gi_qty_mm = TEMP00001.sumqty, "
            XStr = XStr & "TBL_STKITEMS.gi_val_mm = TEMP00001.sumval from TEMP00001 "
            XStr = XStr & " where TBL_STKITEMS.item_cd = TEMP00001.item_cd "
            XStr = XStr & "and  TBL_STKITEMS.loc_code = TEMP00001.loc_code"
            ExecuteSQL(XStr, ErrorFound)
        End If

        ' The receipt tables are dropped so the issue pass can reuse the same names in its SELECT
        ' INTO statements. TEMP00001_OP is not dropped here; it is only cleared by the drop at the
        ' start of the next run.
        XStr = "drop table TEMP00001"
        ExecuteSQL(XStr, ErrorFound)
        XStr = "drop table TEMP00001_ITEM"
        ExecuteSQL(XStr, ErrorFound)

        ' The issue pass mirrors the receipt pass with DEBIT_CREDIT='C' and the same location
        ' grouping and ST_I_O filter. The totals go into the IS_* columns.
        If M_MS_Access_Database = True Then

            XStr = "SELECT loc_code,ITEM_CD, IIF(ISNULL(SUM(QTY)),0,SUM(QTY)) AS SUMQTY, "
            XStr = XStr & " IIF(ISNULL(SUM(QTY*RATE)),0,SUM(QTY*RATE)) AS SUMVAL, "
            XStr = XStr & "'ISSUE' AS TYPE INTO TEMP00001 "
            XStr = XStr & " From GIISFTR WHERE DEBIT_CREDIT='C' "
            If X_Date <> "" Then
                XStr = XStr & " and FTR_REF_DATE <=#" & X_Date & "# "
            End If
            XStr = XStr & " GROUP BY loc_code,ITEM_CD;"
            ExecuteSQL(XStr, ErrorFound)

            XStr = "SELECT ITEM_CD, IIF(ISNULL(SUM(QTY)),0,SUM(QTY)) AS SUMQTY, "
            XStr = XStr & " IIF(ISNULL(SUM(QTY*RATE)),0,SUM(QTY*RATE)) AS SUMVAL, "
            XStr = XStr & "'ISSUE' AS TYPE INTO TEMP00001_ITEM "
            XStr = XStr & " From GIISFTR WHERE DEBIT_CREDIT='C' "
            XStr = XStr & "and (ST_I_O='' or ST_I_O is null)"
            If X_Date <> "" Then
                XStr = XStr & " and FTR_REF_DATE <=#" & X_Date & "# "
            End If
            XStr = XStr & " GROUP BY ITEM_CD "
            ExecuteSQL(XStr, ErrorFound)


        ElseIf M_MS_Sql_Database = True Then

            XStr = "SELECT loc_code,ITEM_CD, ISNULL(SUM(QTY),0) AS SUMQTY, "
            XStr = XStr & " ISNULL(SUM(QTY*RATE),0) AS SUMVAL, "
            XStr = XStr & "'ISSUE' AS TYPE INTO TEMP00001 "
            XStr = XStr & " From GIISFTR "
            XStr = XStr & " WHERE DEBIT_CREDIT='C' "
            If X_Date <> "" Then
                XStr = XStr & " and FTR_REF_DATE <='" & X_Date & "' "
            End If
            XStr = XStr & " GROUP BY loc_code,ITEM_CD"
            ExecuteSQL(XStr, ErrorFound)

            XStr = "SELECT ITEM_CD, ISNULL(SUM(QTY),0) AS SUMQTY, "
            XStr = XStr & " ISNULL(SUM(QTY*RATE),0) AS SUMVAL, "
            XStr = XStr & "'ISSUE' AS TYPE INTO TEMP00001_ITEM "
            XStr = XStr & " From GIISFTR "
            XStr = XStr & " WHERE DEBIT_CREDIT='C' "
            XStr = XStr & " and (ST_I_O='' or ST_I_O is null) "
            If X_Date <> "" Then
                XStr = XStr & " and FTR_REF_DATE <='" & X_Date & "' "
            End If
            XStr = XStr & " GROUP BY ITEM_CD "
            ExecuteSQL(XStr, ErrorFound)

        End If

        ' Issue totals are written per location and per item in the same way receipts were written
        ' into the GI_* columns.
        If M_MS_Access_Database = True Then
            XStr = "update TBL_STKITEMS,TEMP00001 b   set TBL_STKITEMS.is_qty_mm = b.sumqty, "
            XStr = XStr & "TBL_STKITEMS.is_val_mm = b.sumval "
            XStr = XStr & " where TBL_STKITEMS.item_cd = b.item_cd "
            XStr = XStr & "and TBL_STKITEMS.loc_code = b.loc_code"
            ExecuteSQL(XStr, ErrorFound)

            XStr = "update ITMMAST,TEMP00001_ITEM b  set ITMMAST.is_qty_mm = b.sumqty, "
            XStr = XStr & "ITMMAST.is_val_mm = b.sumval "
            XStr = XStr & " where ITMMAST.item_cd = b.item_cd "

            ExecuteSQL(XStr, ErrorFound)

        Else
            XStr = "update TBL_STKITEMS set TBL_STKITEMS.is_qty_mm = TEMP00001.sumqty, "
            XStr = XStr & "TBL_STKITEMS.is_val_mm = TEMP00001.sumval from TEMP00001  "
            XStr = XStr & " where TBL_STKITEMS.item_cd = TEMP00001.item_cd "
            XStr = XStr & "and TBL_STKITEMS.loc_code = TEMP00001.loc_code"
            ExecuteSQL(XStr, ErrorFound)

            XStr = "update ITMMAST  set ITMMAST.is_qty_mm = b.sumqty, "
            XStr = XStr & "ITMMAST.is_val_mm = b.sumval "
            XStr = XStr & "from TEMP00001_ITEM b  where ITMMAST.item_cd = b.item_cd "

            ExecuteSQL(XStr, ErrorFound)
        End If

        ' Closing stock is opening plus receipts minus issues. For example, 100 + 40 - 25 = 75.
        ' This must run after both passes, or it would use zeroed movement columns.
        XStr = "update TBL_STKITEMS set CL_STK = (OP_STOCK + GI_QTY_MM - IS_QTY_MM) "
        ExecuteSQL(XStr, ErrorFound)

        ' A null OP_STOCK makes the whole sum null, so this step turns such closing stock into
        ' zero.
        XStr = "UPDATE tbl_Stkitems set cl_stk = 0 where cl_stk is null"
        ExecuteSQL(XStr, ErrorFound)

        ' ITMMAST uses OP_STK, which the OP rollup above filled with a non-null sum for every item
        ' that has TBL_STKITEMS rows.
        XStr = "update ITMMAST set CL_STK = (OP_STK + GI_QTY_MM - IS_QTY_MM) "
        ExecuteSQL(XStr, ErrorFound)

        Return True

    End Function


    ''' <summary>
    ''' Keeps only ASCII letters, digits and underscore, in their original order. For example, "A-1
    ''' b" becomes "A1b", and an empty input gives an empty string.
    ''' </summary>
    Private Function Remove_SpecialChar(ByVal X_PassString As String) As String

        Dim allowedChars As Char() = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789_".ToCharArray()
        Dim XRet_Str As String

        ' LINQ Where filters each character by its presence in allowedChars, and New String
        ' rebuilds the result from the kept characters.
        XRet_Str = New String(X_PassString.Where(Function(ch) allowedChars.Contains(ch)).ToArray())

        Return XRet_Str

    End Function
    ''' <summary>
    ''' Adds, modifies or deletes one loc_master row described by the first row of the XML DataSet.
    ''' It returns True with a success text, or False with the reason in X_Return_String.
    ''' </summary>
    Public Function M_Proc_Transaction_LOC_MASTER(ByVal pUser As String, ByVal pAction As String,
   ByVal pXML As String, ByRef X_Return_String As String) As Boolean
        Dim conn As OleDb.OleDbConnection = New OleDb.OleDbConnection
        Dim Xcmd As OleDbCommand = New OleDb.OleDbCommand
        Dim X_Ds As New DataSet
        Dim Lvl_str As String = ""
        Dim dacc As String = ""
        Dim sql As String = ""
        Dim bsql As String = ""
        Dim bsql1 As String = ""
        Dim Err_Description As String = ""
        Dim Y_Tran As System.Data.OleDb.OleDbTransaction


        ' Validation failures jump to Error_Return before any connection is opened, so that label
        ' must cope with a connection that was never opened.
        If pUser.Trim = "" Then
            X_Return_String = "User name not given...."
            GoTo Error_Return
        End If

        If pXML.Trim = "" Then
            X_Return_String = "Please send XML String"
            GoTo Error_Return
        End If

        X_Ds = M_Proc_XML_TO_DataSet(pXML)

        If X_Ds.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Data not given............!"
            GoTo Error_Return
        End If

        ' LOC_CODE is required only for MODIFY and DELETE. For ADD a new code is generated later.
        If pAction.Trim.ToUpper = "MODIFY" Or pAction.Trim.ToUpper = "DELETE" Then
            If X_Ds.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim = "" Then
                X_Return_String = "Location code not supplied............!"

                GoTo Error_Return
            End If

        End If

        If X_Ds.Tables(0).Rows(0).Item("LOC_SNAME").ToString.Trim = "" Then
            X_Return_String = "Location short name not supplied............!"
            GoTo Error_Return
        End If

        If X_Ds.Tables(0).Rows(0).Item("LOC_NAME").ToString.Trim = "" Then
            X_Return_String = "Location name not supplied............!"
            GoTo Error_Return
        End If

        If X_Ds.Tables(0).Rows(0).Item("FOR_GRP_CD").ToString.Trim = "" Then
            X_Return_String = "Parent location code not supplied............!"
            GoTo Error_Return
        End If

        If X_Ds.Tables(0).Rows(0).Item("GROUP_YN").ToString.Trim = "" Then
            X_Return_String = "Group/Account not supplied............!"
            GoTo Error_Return
        End If

        ' GROUP_YN must be exactly "Y" or "N" after trimming. Lower-case values are rejected.
        If X_Ds.Tables(0).Rows(0).Item("GROUP_YN").ToString.Trim = "Y" Or
                                        X_Ds.Tables(0).Rows(0).Item("GROUP_YN").ToString.Trim = "N" Then
        Else
            X_Return_String = "Group/Account should be Y/N...........!"
            GoTo Error_Return
        End If

        Dim X_Ds8 As New DataSet


        ' The connection is opened and the transaction begun outside the Try, so the Catch can
        ' always roll back Y_Tran.
        Dim ConnectionString As String = BuildSQLConnectionString()

        conn = New OleDb.OleDbConnection(ConnectionString)
        conn.Open()
        Y_Tran = conn.BeginTransaction
        Xcmd.Transaction = Y_Tran
        Xcmd.Connection = conn


        Try


            ' If the action matches none of ADD, MODIFY or DELETE, no statement runs, the empty
            ' transaction commits, and True is returned with X_Return_String unchanged.
            If pAction.Trim.ToUpper = "ADD" Then

                dacc = X_Ds.Tables(0).Rows(0).Item("FOR_GRP_CD").ToString.Trim

                Lvl_str = M_Proc_GetFiled("LEVEL_TEXT", "loc_master", "  LOC_CODE='" & dacc.Replace("'", "''") & "'")

                ' OleDb binds parameters by position, not by name. Each ? added to bsql1 must be
                ' matched by AddWithValue calls in the same order as the column list.
                bsql = "INSERT INTO loc_master("
                bsql1 = "values ("

                bsql = bsql & "LOC_CODE"
                bsql1 = bsql1 & "?"
                ' The new location code comes from Get_New_Code_Loc_code, not from the XML, so any
                ' LOC_CODE sent with an ADD is ignored.
                Xcmd.Parameters.AddWithValue("@LOC_CODE", Get_New_Code_Loc_code("LOC_CODE",
"loc_master", 5).Trim)

                bsql = bsql & ",LOC_SNAME"
                bsql1 = bsql1 & ",?"
                Xcmd.Parameters.AddWithValue("@LOC_SNAME", X_Ds.Tables(0).Rows(0).Item("LOC_SNAME").ToString.Trim)
                bsql = bsql & ",LOC_NAME"
                bsql1 = bsql1 & ",?"
                Xcmd.Parameters.AddWithValue("@LOC_NAME", X_Ds.Tables(0).Rows(0).Item("LOC_NAME").ToString.Trim)
                bsql = bsql & ",FOR_GRP_CD"
                bsql1 = bsql1 & ",?"
                Xcmd.Parameters.AddWithValue("@FOR_GRP_CD", X_Ds.Tables(0).Rows(0).Item("FOR_GRP_CD").ToString.Trim)
                bsql = bsql & ",GROUP_YN"
                bsql1 = bsql1 & ",?"
                Xcmd.Parameters.AddWithValue("@GROUP_YN", X_Ds.Tables(0).Rows(0).Item("GROUP_YN").ToString.Trim)


                bsql = bsql & ")"

                bsql1 = bsql1 & ")"

                sql = bsql & bsql1
                Xcmd.CommandText = sql
                Xcmd.ExecuteNonQuery()

                X_Return_String = "SuccessFully inserted data......"
            End If

            ' MODIFY changes only the two names. FOR_GRP_CD and GROUP_YN are validated but left
            ' unchanged.
            If pAction.Trim.ToUpper = "MODIFY" Then

                sql = "UPDATE loc_master SET"
                sql = sql & " LOC_SNAME=?"
                Xcmd.Parameters.AddWithValue("@LOC_SNAME", X_Ds.Tables(0).Rows(0).Item("LOC_SNAME").ToString.Trim)
                sql = sql & ",LOC_NAME=?"
                Xcmd.Parameters.AddWithValue("@LOC_NAME", X_Ds.Tables(0).Rows(0).Item("LOC_NAME").ToString.Trim)


                ' LOC_CODE is added last because its ? comes last in the statement text.
                sql = sql & " where LOC_CODE =?"
                Xcmd.Parameters.AddWithValue("@LOC_CODE", X_Ds.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim)

                Xcmd.CommandText = sql
                Xcmd.ExecuteNonQuery()

                X_Return_String = "SuccessFully modified data......"
            End If

            If pAction.Trim.ToUpper = "DELETE" Then

                ' Err.Raise throws here, so the Catch rolls back and returns this message.
                If X_Ds.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim = "00001" Then
                    Err_Description = "Sorry Primary group can not be deleted...."
                    If Err_Description.Trim <> "" Then
                        Err.Raise(999, "111", Err_Description)
                    End If
                End If


                ' A False result with an empty Err_Description raises nothing, and the delete goes
                ' ahead.
                If Check_LOC_CODE_DELETE_DATA(X_Ds.Tables(0).Rows(0).Item("LOC_CODE").
                                                        ToString.Trim, Err_Description) = False Then
                    If Err_Description.Trim <> "" Then
                        Err.Raise(999, "111", Err_Description)
                    End If
                End If

                sql = "DELETE loc_master WHERE LOC_CODE=?"
                Xcmd.Parameters.AddWithValue("@LOC_CODE", X_Ds.Tables(0).Rows(0).Item("LOC_CODE").
                                                        ToString.Trim)


                Xcmd.CommandText = sql
                Xcmd.ExecuteNonQuery()


                X_Return_String = "SuccessFully deleted data......"
            End If

        Catch ex As Exception
            ' Rolling back first and then jumping to Error_Return leaves loc_master unchanged and
            ' returns False with the exception text.
            Y_Tran.Rollback()
            X_Return_String = ex.Message


            GoTo Error_Return

        End Try

        ' Commit is reached only when no exception occurred, so the single statement becomes
        ' permanent together with its transaction.
        Y_Tran.Commit()
        Xcmd.Dispose()
        conn.Dispose()


        Return True

' Shared exit for validation and execution failures. It only closes the connection, because any
' transaction has already been rolled back in the Catch.
Error_Return:
        Xcmd.Dispose()
        conn.Close()

        Return False

    End Function


End Class
