' Holds two sets of database routines on the Transactions class: one saves the fixed list of
' company parameters, and the others read and write an item together with its per-location rows
' and stock links. Each write method turns an XML string into a DataSet with M_Proc_XML_TO_DataSet
' and validates it. It then builds SQL text row by row and runs it on one OLE DB transaction,
' committing only after every statement succeeds and rolling back on any exception.
' M_Proc_FI_Itmmast_GETDATA produces a DataSet whose table names are the same names the item write
' methods look up. Both item write methods use the class-level connection, transaction and command
' fields, so two of them must not run at once on the same instance.
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.DataSet

Partial Public Class Transactions

#Region "MODULE LEVEL VARIABLES"

#End Region

#Region "COPY THIS PROCEDURE IN EVERY CLASS "
    ''' <summary>
    ''' Returns True with a success message only after every parameter statement has committed.
    ''' Validation failures jump to X_Common_Code and return False, with X_Return_String saying why.
    ''' </summary>
    Public Function M_Proc_Transactions_CompanyPara(ByVal pUser As String, ByVal pXML As String, ByRef X_Return_String As String) As Boolean


        Dim X_Ds As New DataSet
        Dim X_Sql As String = ""
        Dim X_Err_Description As String = ""
        Dim X_Return_Value As String = ""
        Dim X_Sql_String As String = ""
        Dim X_Sql_String_DETAILS As String = ""
        Dim X_Para_Value As String = ""

        Dim X_Ds_Cmpy_Ctrl As New DataSet
        Dim X_Oledbtransaction As OleDbTransaction = Nothing
        Dim X_Ds_outlet As New DataSet
        Dim X_Ole_Cnn As New OleDb.OleDbConnection
        Dim X_Ole_Cmnd As New OleDb.OleDbCommand
        Dim X_Connection_String As String
        X_Connection_String = BuildSQLConnectionString()


        ' Trim makes a user name or XML string made only of spaces count as missing.
        If pUser.Trim() = "" Then
            X_Return_String = "Please provide user name .........!"
            GoTo X_Common_Code
        End If

        If pXML.Trim() = "" Then
            X_Return_String = "Please provide XML string ..........!"
            GoTo X_Common_Code
        End If

        ' The XML must yield at least one table, or Tables(0) throws. This line is outside the
        ' Try, so that exception reaches the caller instead of becoming X_Return_String.
        X_Ds = M_Proc_XML_TO_DataSet(pXML)

        If X_Ds.Tables(0).Rows.Count() = 0 Then
            X_Return_String = "data not given............!"
            GoTo X_Common_Code
        Else

            Try

                X_Ole_Cnn = New OleDbConnection(X_Connection_String)
                X_Ole_Cnn.ConnectionString = X_Connection_String
                X_Ole_Cnn.Open()
                ' The command is bound to the connection and this transaction before any statement
                ' runs, so every ExecuteNonQuery below joins the same unit of work.
                X_Oledbtransaction = X_Ole_Cnn.BeginTransaction()
                X_Ole_Cmnd.Transaction = X_Oledbtransaction
                X_Ole_Cmnd.Connection = X_Ole_Cnn


                ' Stored parameters are read once, ordered by para_no, and filtered in memory for
                ' each number below. A non-empty X_Err_Description is rethrown so the Catch rolls
                ' back.
                X_Ds_Cmpy_Ctrl = GetDataSet("select * from CompanyPara order by para_no", X_Err_Description)

                If X_Err_Description.Trim() <> "" Then
                    Throw New System.Exception(X_Err_Description.Trim())
                End If


                Dim X_CompanyPara_User_Rows() As Data.DataRow
                Dim X_CompanyPara_Para_No_Rows() As Data.DataRow


                ' Every number in 1000 to 1050 is visited, but only numbers with a description in
                ' M_CompanyPara_Parameters_Numbers (1000 to 1004) and a row in the XML produce SQL.
                ' The rest return an empty string and are skipped.
                For I As Short = 1000 To 1050
                    ' DataTable.Select with a filter such as para_no=1003 returns the matching
                    ' rows, or an empty array when there are none.
                    X_CompanyPara_User_Rows = X_Ds_Cmpy_Ctrl.Tables(0).Select("para_no=" & I & "")
                    X_CompanyPara_Para_No_Rows = X_Ds.Tables(0).Select("para_no=" & I & "")


                    ' The XML rows go in as the first argument and the stored rows as the second,
                    ' and that is the pair SUB01 tests to choose between insert and update.
                    ' Example: 1003 present in the XML but not in CompanyPara gives an insert,
                    ' while 1020 has no description and gives an empty string.
                    X_Sql_String = M_Proc_CompanyPara_Transactions_SUB01_SQL_STRING(X_CompanyPara_Para_No_Rows, X_CompanyPara_User_Rows, CStr(I))

                    ' A blank string means there is nothing to write for this number, so no
                    ' statement is sent.
                    If X_Sql_String.Trim() <> "" Then
                        X_Ole_Cmnd.CommandText = X_Sql_String
                        X_Ole_Cmnd.ExecuteNonQuery()
                    End If

                Next

            Catch Ex As System.Exception

                ' The transaction is still Nothing if Open or BeginTransaction failed, so Rollback
                ' runs only once it exists. A failure on any number undoes the numbers already
                ' written.
                If X_Oledbtransaction IsNot Nothing Then
                    X_Oledbtransaction.Rollback()
                End If
                X_Ole_Cmnd.Dispose()
                X_Ole_Cnn.Dispose()
                X_Return_String = Ex.Message
                Return False
            End Try

            ' Commit runs only after the loop finishes, so the parameters are saved all together
            ' or not at all.
            X_Oledbtransaction.Commit()
            X_Ole_Cmnd.Dispose()
            X_Ole_Cnn.Dispose()
            X_Return_String = "SuccessFully Define System Parameters...........!"
            Return True
        End If

' Reached only from the three validation checks, before any connection has been opened. Disposing
' the unopened objects here just releases them.
X_Common_Code:
        '*********************************Common Code

        X_Ole_Cmnd.Dispose()
        X_Ole_Cnn.Dispose()
        Return False
    End Function

    ''' <summary>
    ''' Returns an insert when CompanyPara has no row for the number, an update otherwise, or ""
    ''' when the number has no description or the XML gives no row for it. para_Desc is always
    ''' taken from the fixed list, never from the XML. Single quotes in para_set and Remark are
    ''' doubled, so a value like O'Neil is stored as typed.
    ''' </summary>
    Private Function M_Proc_CompanyPara_Transactions_SUB01_SQL_STRING(ByVal X_User_Data_Row() As Data.DataRow, ByVal X_Para_No_Row() As Data.DataRow, ByVal x_Para_No As String) As String

        Dim X_SQL_STRING As String = ""

        ' CShort turns the text back into the number that indexes the description list. Numbers
        ' outside 0 to 1100 would throw there, but the caller only passes 1000 to 1050.
        Dim X_Para_Desc As String = M_CompanyPara_Parameters_Numbers(CShort(x_Para_No))
        If X_Para_Desc Is Nothing Then Return X_SQL_STRING
        If X_Para_Desc.Trim() = "" Then Return X_SQL_STRING
        If X_User_Data_Row.Count() = 0 Then Return X_SQL_STRING

        If X_Para_No_Row.Count() = 0 Then
            X_SQL_STRING = "insert into CompanyPara(Para_No"
            X_SQL_STRING &= ",para_Desc,PARA_SET,Remark) values ( "
            ' CShort followed by ToString writes the number without quotes or padding, for example
            ' 1001.
            X_SQL_STRING &= CShort(x_Para_No).ToString()
            X_SQL_STRING &= ",'" & X_Para_Desc & "'"
            ' Only the first XML row is read, so a para_no repeated in the XML has every
            ' occurrence after the first ignored. Values are trimmed before their quotes are
            ' doubled.
            X_SQL_STRING &= ",'" & X_User_Data_Row(0)("para_set").ToString.Trim().Replace("'", "''") & "'"
            X_SQL_STRING &= ",'" & X_User_Data_Row(0)("Remark").ToString.Trim().Replace("'", "''") & "'"
            X_SQL_STRING &= ")"
        Else
            ' The update changes only para_set and Remark and leaves the stored para_Desc as it
            ' is.
            X_SQL_STRING = "update CompanyPara set "
            X_SQL_STRING &= " para_set ='" & X_User_Data_Row(0)("para_set").ToString.Trim().Replace("'", "''") & "'"
            X_SQL_STRING &= ",Remark ='" & X_User_Data_Row(0)("Remark").ToString.Trim().Replace("'", "''") & "'"
            X_SQL_STRING &= " where para_no =" & CShort(x_Para_No).ToString()

        End If

        Return X_SQL_STRING

    End Function

#End Region
    ''' <summary>
    ''' Builds the description table on every call and returns the entry for x_Para_No. Unassigned
    ''' slots stay Nothing, so only 1000 to 1004 return text and every other number from 0 to 1100
    ''' returns Nothing. Numbers outside that range throw IndexOutOfRangeException.
    ''' </summary>
    Public Function M_CompanyPara_Parameters_Numbers(ByVal x_Para_No As Short) As String

        Dim X_Return_Value As String
        Dim x(0 To 1100) As String

        x(1000) = "Sale Price 1 Caption"
        x(1001) = "Sale Price 2 Caption"
        x(1002) = "Sale Price 3 Caption"
        x(1003) = "Item Desc Lock In Sale Screen"
        x(1004) = "Format Style for Digit Group"

        X_Return_Value = x(x_Para_No)
        Return X_Return_Value
    End Function

    ''' <summary>
    ''' Fills X_Return_Ds with three tables: FI_ITMMAST (the item), FI_ITMMAST_LOCATION (one row per
    ''' location with a flag, rate and status) and FI_ITMMAST_LINK_IXBEVO_ITMMAST (stock links). An
    ''' empty code or an unknown item returns False with a message.
    ''' </summary>
    Public Function M_Proc_FI_Itmmast_GETDATA(ByVal x_Item_Cd As String, ByRef X_Return_Message As String, ByRef X_Return_Ds As DataSet) As Boolean

        Dim X_Sql As String
        Dim X_Err_Description As String = ""
        Dim X_Ds_Loc_Master As New DataSet
        Dim X_Ds_Itmmast As New DataSet("FI_ITMMAST")

        M_Proc_FI_Itmmast_GETDATA = False
        If x_Item_Cd.Trim() = "" Then
            X_Return_Message = "Please provide item code.............!"
            Return False
        End If

        X_Sql = " select "
        X_Sql &= "ITEM_CD, ITEM_DESC, UNIT, Rate, SALE_PRICE"
        X_Sql &= ",[USER_NAME],ACTIVE_INACTIVE,INV_NONINV"
        X_Sql &= ",TYPE_OF_ITEM,fIX_DISCOUNT_PER"
        X_Sql &= ",fIX_DISCOUNT_AMT,BAR_CODE_NON_BAR_CODE"
        X_Sql &= ",ALLOW_CHANGE_RATE,KITCHEN_NO"
        X_Sql &= ",GRP_CD,VAT_PERCENTAGE,SER_PERCENTAGE"
        X_Sql &= ",SER_APPLICABLE"
        X_Sql &= " from FI_Itmmast  "
        ' Doubling single quotes keeps the item code inside the string literal. The same escaping
        ' is repeated in every subquery below.
        X_Sql &= " where item_cd='" & x_Item_Cd.Trim().Replace("'", "''") & "'"

        X_Ds_Itmmast = GetDataSet(X_Sql, X_Err_Description)

        If X_Err_Description.Trim() <> "" Then
            X_Return_Message = X_Err_Description
            Return False
        End If


        ' Zero rows means the code is unknown. X_Return_Ds is left untouched on this path and on
        ' every other failure path.
        If X_Ds_Itmmast.Tables(0).Rows.Count() = 0 Then
            X_Return_Message = "Record not found for code : " & x_Item_Cd.Trim() & "   ..............."
            Return False
        End If

        ' These names match the table names the item write methods look up, and they also name the
        ' table when the DataSet is written as XML.
        X_Ds_Itmmast.Tables(0).Namespace = "FI_ITMMAST"
        X_Ds_Itmmast.Tables(0).TableName = "FI_ITMMAST"

        X_Sql = " select  "

        ' M_MS_Sql_Database picks the SQL dialect. The true branch uses two-argument ISNULL, and
        ' the other uses IIF around a one-argument ISNULL test.
        If M_MS_Sql_Database = True Then
            ' In this branch [Check] returns the location's own loc_code when the item has a row
            ' there and 0 when it does not. The loop below reduces that value to 1 or 0.
            X_Sql = X_Sql & " ISNULL((select loc_code from FI_Itmmast_location where loc_code = a.loc_code"
            X_Sql = X_Sql & " and item_cd='" & x_Item_Cd.Trim().Replace("'", "''") & "'),0) as [Check]"
        Else
            ' In this branch [Check] is already 0 for a location without an item row and 1 for a
            ' location with one.
            X_Sql = X_Sql & " IIF(ISNULL((select loc_code from FI_Itmmast_location where loc_code = a.loc_code"
            X_Sql = X_Sql & " and item_cd='" & x_Item_Cd.Trim().Replace("'", "''") & "')),0,1) as [Check]"
        End If
        X_Sql = X_Sql & " ,loc_sname as [Location]"

        If M_MS_Sql_Database = True Then
            ' Here ISNULL wraps the whole subquery, so both a missing location row and a null
            ' Sale_Price give 0.
            X_Sql = X_Sql & " ,ISNULL((select Sale_Price from FI_Itmmast_location where loc_code = a.loc_code"
            X_Sql = X_Sql & " and item_cd='" & x_Item_Cd.Trim().Replace("'", "''") & "'),0) as [Rate]"
        Else
            ' Here the null test runs inside the subquery, so 0 replaces a null Sale_Price only on
            ' a row the subquery finds.
            X_Sql = X_Sql & " ,(select IIF(ISNULL(Sale_Price),0,SALE_PRICE) from FI_Itmmast_location where loc_code = a.loc_code"
            X_Sql = X_Sql & " and item_cd='" & x_Item_Cd.Trim().Replace("'", "''") & "') as [Rate]"
        End If
        If M_MS_Sql_Database = True Then
            ' The default for ACTIVE_INACTIVE is the text '0', not the number 0.
            X_Sql = X_Sql & " ,ISNULL((select ACTIVE_INACTIVE from FI_Itmmast_location where loc_code = a.loc_code"
            X_Sql = X_Sql & " and item_cd='" & x_Item_Cd.Trim().Replace("'", "''") & "'),'0') as [ACTIVE_INACTIVE]"
        Else
            X_Sql = X_Sql & " ,(select IIF(ISNULL(ACTIVE_INACTIVE),'0',ACTIVE_INACTIVE) from FI_Itmmast_location where loc_code = a.loc_code"
            X_Sql = X_Sql & " and item_cd='" & x_Item_Cd.Trim().Replace("'", "''") & "') as [ACTIVE_INACTIVE]"
        End If

        X_Sql = X_Sql & ",loc_code"
        X_Sql = X_Sql & " from FI_LOC_MASTER a"
        ' Only locations with GROUP_YN='N' are listed, one row per location, sorted by short name,
        ' whether or not the item has a row there.
        X_Sql = X_Sql & " where GROUP_YN='N'"

        X_Sql = X_Sql & " order by loc_sname "
        X_Ds_Loc_Master = GetDataSet(X_Sql, X_Err_Description)
        If X_Err_Description.Trim() <> "" Then
            X_Return_Message = X_Err_Description
            Return False
        End If
        ' Column 0 is [Check], and any value whose text is not 0 becomes 1. For example, on the
        ' SQL Server branch a location whose loc_code is L05 and that holds the item ends as 1,
        ' while a location without the item stays 0.
        For i As Int16 = 0 To X_Ds_Loc_Master.Tables(0).Rows.Count - 1
            If X_Ds_Loc_Master.Tables(0).Rows(i)(0).ToString().Trim() <> "0" Then
                X_Ds_Loc_Master.Tables(0).Rows(i)(0) = "1"
            End If
        Next
        ' Copy is needed because a DataTable that already belongs to one DataSet cannot be added
        ' to another. It also leaves X_Ds_Loc_Master free to be reused for the link query.
        X_Ds_Itmmast.Tables.Add(X_Ds_Loc_Master.Tables(0).Copy)
        X_Ds_Itmmast.Tables(1).Namespace = "FI_ITMMAST_LOCATION"
        X_Ds_Itmmast.Tables(1).TableName = "FI_ITMMAST_LOCATION"


        ' ITEM_DESC and UNIT are looked up in ITMMAST for each linked IXBEVO_ITEM_CD. A code that
        ' is not in ITMMAST gives nulls in those two columns.
        X_Sql = "select IXBEVO_ITEM_CD"
        X_Sql &= ",(SELECT ITEM_DESC FROM ITMMAST WHERE ITEM_CD = A.IXBEVO_ITEM_CD) AS [ITEM_DESC]"
        X_Sql &= ",CONVERSION_FACTOR"
        X_Sql &= ",Deduct_BOM_Y_N"
        X_Sql &= ",(SELECT UNIT FROM ITMMAST WHERE ITEM_CD=A.IXBEVO_ITEM_CD) AS [UNIT]"
        X_Sql &= " from  FI_ITMMAST_LINK_IXBEVO_ITMMAST A"
        X_Sql = X_Sql & " where ITEM_CD = '" & x_Item_Cd.Trim().Replace("'", "''") & "'"

        X_Ds_Loc_Master = GetDataSet(X_Sql, X_Err_Description)
        If X_Err_Description.Trim() <> "" Then
            X_Return_Message = X_Err_Description
            Return False
        End If

        ' The same copy rule applies here as for the location table.
        X_Ds_Itmmast.Tables.Add(X_Ds_Loc_Master.Tables(0).Copy)
        X_Ds_Itmmast.Tables(2).Namespace = "FI_ITMMAST_LINK_IXBEVO_ITMMAST"
        X_Ds_Itmmast.Tables(2).TableName = "FI_ITMMAST_LINK_IXBEVO_ITMMAST"

        ' The outputs are set only here, so a caller gets a filled DataSet and an empty message
        ' together.
        X_Return_Message = ""
        X_Return_Ds = X_Ds_Itmmast

        Return True


    End Function
    ''' <summary>
    ''' Validates the item XML, opens a fresh connection in the shared fields, and then, inside one
    ''' transaction, writes the header, location rows and links and records a history header. The
    ''' JIT neither inlines nor optimizes this method.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Public Function M_Proc_Transaction_FI_Itmmast(ByVal P_XML As String, ByVal pAction As String, ByRef X_Result As String) As Boolean

        Dim X_Ds As New DataSet
        Dim X_Sql As String = ""
        Dim i01 As Integer = 0

        Dim X_Err_Description As String = ""
        Dim X_Number As String = ""
        Dim X_Condition As String = ""

        Dim X_Ref_No As String = ""

        If P_XML.Trim() = "" Then
            X_Result = "XML String not provided............!"
            Return False
        End If

        ' Only ADD, MODIFY and DELETE get past this check. Any other action returns before the XML
        ' is parsed.
        If pAction.Trim = "ADD" Or pAction.Trim = "MODIFY" Or pAction.Trim = "DELETE" Then

        Else
            X_Result = "Action : " & pAction.Trim() & " Not Valid   ...........!" & vbCrLf _
                      & "Valid : ADD/MODIFY/DELETE"
            Return False
        End If

        Dim Id As Long

        X_Ds = M_Proc_XML_TO_DataSet(P_XML)

        If X_Ds.Tables(0).Rows.Count = 0 Then
            X_Result = "No Item Found.......!"
            Return False
        End If

        ' M_Proc_Check_Field_Data returns a non-empty message when unit or item_desc fails its
        ' check on table 0, and that message becomes the result.
        X_Result = M_Proc_Check_Field_Data(X_Ds, 0, "unit;item_desc", "unit;item_desc")
        If X_Result <> "" Then
            Return False
        End If


        Dim Sqlqry As String = ""
        i01 = 0
        ' In each row of table 0, a GRP_CD column must name a group found in fi_grp_master, and
        ' the first miss returns False before any connection opens. Column names are compared
        ' after Trim and ToUpper, so grp_cd and GRP_CD both count.
        For J = 0 To X_Ds.Tables(i01).Rows.Count - 1

            For J1 = 0 To X_Ds.Tables(i01).Columns.Count - 1
                If X_Ds.Tables(i01).Columns(J1).ColumnName.Trim.ToUpper = "GRP_CD" Then

                    Sqlqry = ""
                    Sqlqry = CStr(M_Proc_GetFiled("grp_cd", "fi_grp_master", " grp_cd='" & X_Ds.Tables(i01).Rows(J)(J1).ToString.Trim.Replace("'", "''") & "'"))
                    If Sqlqry.Trim = "" Then
                        X_Result = "Group code not found.....!"
                        Return False
                    End If
                End If

            Next J1
        Next


        Dim x_connection_string As String = BuildSQLConnectionString()
        ' This method creates a new connection object in the shared field on every call before
        ' opening it.
        mOleDBCnn = New OleDb.OleDbConnection(x_connection_string)
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()

        ' Every statement below runs on mOleDBCommand under this transaction, so the single
        ' Rollback in the Catch undoes all of them.
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Dim X_Ds_Max_Item As New DataSet
        Dim X_Ds_Links As New DataSet

        Try
            ' On DELETE, the item's location rows and link rows are removed before the header
            ' statement built by SUB01 runs.
            If pAction = "DELETE" Then

                ' Tables("FI_ITMMAST") returns Nothing when the XML has no table by that name. The
                ' (0) index then throws, and the Catch rolls back.
                Sqlqry = "DELETE FROM FI_ITMMAST_LOCATION WHERE ITEM_CD='" & X_Ds.Tables("FI_ITMMAST")(0)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                mOleDBCommand.CommandText = Sqlqry
                mOleDBCommand.ExecuteNonQuery()

                Sqlqry = "DELETE FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST WHERE ITEM_CD='" & X_Ds.Tables("FI_ITMMAST")(0)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                mOleDBCommand.CommandText = Sqlqry
                mOleDBCommand.ExecuteNonQuery()

            End If

            If X_Ds.Tables(0) IsNot Nothing Then

                ' A blank ITEM_CD on the first row asks for a new code derived from the highest
                ' existing one. An empty result or a null maximum starts the numbering at Z000001.
                If X_Ds.Tables(0).Rows(0)("ITEM_CD").ToString.Trim = "" Then

                    Dim X_Query As String = "SELECT MAX(ITEM_CD) FROM FI_ITMMAST"
                    Dim Err_Description As String = ""
                    X_Ds_Max_Item = Get_DataSet_From_Query(X_Query, Err_Description)

                    If X_Ds_Max_Item.Tables(0).Rows.Count > 0 Then
                        If X_Ds_Max_Item.Tables(0).Rows(0)(0) Is Nothing OrElse IsDBNull(X_Ds_Max_Item.Tables(0).Rows(0)(0)) Then
                            X_Ref_No = "Z000001"
                        Else
                            X_Ref_No = GenerateNewRefNo(X_Ds_Max_Item.Tables(0).Rows(0)(0).ToString.Trim)
                        End If
                    Else
                        X_Ref_No = "Z000001"
                    End If

                    ' The new code is written into item_cd of every row in every table, so the
                    ' location and link rows carry the same code as the header. A table without an
                    ' item_cd column throws here and rolls back.
                    For jk As Short = 0 To X_Ds.Tables.Count - 1
                        For jl As Short = 0 To X_Ds.Tables(jk).Rows.Count - 1
                            X_Ds.Tables(jk).Rows(jl)("item_cd") = X_Ref_No.Trim

                        Next
                    Next


                End If
            Else
                X_Result = "XML String not supplied..............!"
                Return False
            End If


            ' Only the first header row is written. IndexOf returns -1 when FI_ITMMAST is absent,
            ' and Tables(-1) then throws into the Catch.
            X_Sql = M_Proc_Transaction_FI_Itmmast_SUB01(pAction.Trim(), X_Ds.Tables(X_Ds.Tables.IndexOf("FI_ITMMAST")).Rows(0))
            mOleDBCommand.CommandText = X_Sql
            mOleDBCommand.ExecuteNonQuery()


            If X_Ds.Tables("FI_ITMMAST_LOCATION") IsNot Nothing Then
                ' Location rows are passed for every action, including DELETE. Rows for which
                ' SUB_02 returns an empty string are skipped.
                For iLoc As Short = 0 To X_Ds.Tables("FI_ITMMAST_LOCATION").Rows.Count - 1
                    X_Sql = ""
                    X_Sql = M_Proc_Transaction_FI_Itmmast_location_SUB_02(pAction.Trim(), X_Ds.Tables("FI_ITMMAST_LOCATION").Rows(iLoc))

                    If X_Sql.Trim <> "" Then
                        mOleDBCommand.CommandText = X_Sql
                        mOleDBCommand.ExecuteNonQuery()
                    End If
                    If X_Err_Description <> "" Then
                        Throw New System.Exception(X_Err_Description)
                    End If

                Next
            End If


            ' MODIFY replaces the links instead of merging them: all stored links for the item are
            ' deleted and the XML set is inserted again, so a link left out of the XML is removed.
            ' Example: stored links A and B with XML giving only A leaves just A.
            If pAction = "MODIFY" Then
                Sqlqry = "DELETE FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST WHERE ITEM_CD='" & X_Ds.Tables("FI_ITMMAST")(0)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                mOleDBCommand.CommandText = Sqlqry
                mOleDBCommand.ExecuteNonQuery()
            End If

            If pAction = "MODIFY" Or pAction = "ADD" Then

                ' Each link needs its ITEM_CD in FI_ITMMAST and its IXBEVO_ITEM_CD in ITMMAST. On
                ' ADD the header was written above within this transaction, so the first check
                ' depends on this read seeing that uncommitted row.
                If X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST") IsNot Nothing Then
                    For iLink As Short = 0 To X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows.Count - 1
                        X_Sql = "SELECT ITEM_CD FROM FI_ITMMAST WHERE ITEM_CD ='" & X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(iLink)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                        X_Ds_Links = GetDataSet_FROM_CURRENT_SESSION(X_Sql, X_Err_Description)
                        If X_Err_Description.Trim <> "" Then
                            ' Err.Raise surfaces as an exception caught below, so a failed lookup
                            ' rolls back everything already written and its text becomes X_Result.
                            Err.Raise(999, "999", X_Err_Description)
                        End If
                        If X_Ds_Links.Tables(0).Rows.Count = 0 Then
                            Err.Raise(999, "999", "Item Code : " & X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(iLink)("ITEM_CD").ToString.Trim & " Not Available In Menu Master......!")
                        End If
                        X_Sql = "SELECT ITEM_CD FROM ITMMAST WHERE ITEM_CD ='" & X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(iLink)("IXBEVO_ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                        X_Ds_Links = GetDataSet_FROM_CURRENT_SESSION(X_Sql, X_Err_Description)

                        If X_Err_Description.Trim <> "" Then
                            Err.Raise(999, "999", X_Err_Description)
                        End If
                        If X_Ds_Links.Tables(0).Rows.Count = 0 Then
                            Err.Raise(999, "999", "Item Code : " & X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(iLink)("IXBEVO_ITEM_CD").ToString.Trim & " Not Available In Item Master ......!")
                        End If
                        X_Sql = M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST_SUB_03(pAction.Trim(), X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(iLink))
                        mOleDBCommand.CommandText = X_Sql
                        mOleDBCommand.ExecuteNonQuery()
                        If X_Err_Description <> "" Then
                            Throw New System.Exception(X_Err_Description)
                        End If

                    Next iLink
                End If

            End If

            ' One history header is recorded for every action, under the link table name and keyed
            ' by ITEM_CD from the first row of table 0. An Id of 0 counts as failure and undoes
            ' the whole transaction.
            Id = Insert_InTo_History_Header("FI_ITMMAST_LINK_IXBEVO_ITMMAST", pAction.Trim(), "ITEM_CD = '" & X_Ds.Tables(0).Rows(0)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'", X_Err_Description, 0)
            If Id = 0 Then

                Err.Raise(999, 999, "Error at Insert_InTo_History_Header " & vbCrLf & X_Err_Description)

            End If

        Catch Ex As System.Exception

            ' Rollback undoes every statement so far. The shared command and connection are then
            ' disposed before False is returned.
            mOleDBTransaction.Rollback()

            mOleDBCommand.Dispose()
            mOleDBCnn.Dispose()
            X_Result = Ex.Message
            Return False
        End Try

        ' The success text is chosen here, and Commit then runs after the Try and disposes the
        ' shared objects.
        If pAction.Trim() = "ADD" Then
            X_Result = "SuccessFully Inserted Data...........!"
        End If
        If pAction.Trim() = "MODIFY" Then
            X_Result = "SuccessFully Modified Data...........!"
        End If
        If pAction.Trim() = "DELETE" Then
            X_Result = "SuccessFully Deleted Data...........!"
        End If

        mOleDBTransaction.Commit()
        mOleDBCommand.Dispose()
        mOleDBCnn.Dispose()

        Return True


    End Function
    ''' <summary>
    ''' Follows the same flow as M_Proc_Transaction_FI_Itmmast but touches only the link table. It
    ''' checks each link against FI_ITMMAST and ITMMAST, deletes or replaces the links, and records
    ''' a history header.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Public Function M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST(ByVal P_XML As String, ByVal pAction As String, ByRef X_Result As String) As Boolean

        Dim X_Ds As New DataSet
        Dim X_Sql As String = ""
        Dim i01 As Integer = 0

        Dim X_Err_Description As String = ""
        Dim X_Number As String = ""
        Dim X_Condition As String = ""

        Dim X_Ref_No As String = ""

        If P_XML.Trim() = "" Then
            X_Result = "XML String not provided............!"
            Return False
        End If

        If pAction.Trim = "ADD" Or pAction.Trim = "MODIFY" Or pAction.Trim = "DELETE" Then

        Else
            X_Result = "Action : " & pAction.Trim() & " Not Valid   ...........!" & vbCrLf _
                      & "Valid : ADD/MODIFY/DELETE"
            Return False
        End If

        Dim Id As Long

        X_Ds = M_Proc_XML_TO_DataSet(P_XML)

        ' Tables.Count is checked before Tables(0), so XML that parses to no tables returns a
        ' message instead of throwing.
        If X_Ds IsNot Nothing Then
            If X_Ds.Tables.Count = 0 Then
                X_Result = "No Item Found.......!"
                Return False
            End If
            If X_Ds.Tables(0).Rows.Count = 0 Then
                X_Result = "No Item Found.......!"
                Return False
            End If
        End If


        i01 = 0

        ' Unlike M_Proc_Transaction_FI_Itmmast, this method reuses the existing mOleDBCnn object
        ' and only resets its connection string, so the field must already hold a connection
        ' object when the method is called.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()

        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Dim X_Ds_Links As New DataSet

        Try
            If pAction = "DELETE" Then

                ' Even in this link-only method, the item code is read from a table named
                ' FI_ITMMAST. The XML must therefore include that table with an ITEM_CD for DELETE
                ' and for MODIFY.
                X_Sql = "DELETE FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST WHERE ITEM_CD='" & X_Ds.Tables("FI_ITMMAST")(0)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                mOleDBCommand.CommandText = X_Sql
                mOleDBCommand.ExecuteNonQuery()

            End If

            If X_Ds.Tables(0) IsNot Nothing Then

            Else
                X_Result = "XML String not supplied..............!"
                Return False
            End If

            ' As in the full item method, MODIFY deletes every stored link for the item and then
            ' inserts the XML set.
            If pAction = "MODIFY" Then
                X_Sql = "DELETE FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST WHERE ITEM_CD='" & X_Ds.Tables("FI_ITMMAST")(0)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                mOleDBCommand.CommandText = X_Sql
                mOleDBCommand.ExecuteNonQuery()
            End If

            ' No header is written in this method, so the FI_ITMMAST check passes only for items
            ' already stored.
            If pAction = "MODIFY" Or pAction = "ADD" Then

                If X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST") IsNot Nothing Then
                    For iLink As Short = 0 To X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows.Count - 1
                        X_Sql = "SELECT ITEM_CD FROM FI_ITMMAST WHERE ITEM_CD ='" & X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(iLink)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                        X_Ds_Links = GetDataSet_FROM_CURRENT_SESSION(X_Sql, X_Err_Description)
                        If X_Err_Description.Trim <> "" Then
                            ' Any Err.Raise here ends in the Catch, which also undoes the deletes
                            ' made above.
                            Err.Raise(999, "999", X_Err_Description)
                        End If
                        If X_Ds_Links.Tables(0).Rows.Count = 0 Then
                            Err.Raise(999, "999", "Item Code : " & X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(iLink)("ITEM_CD").ToString.Trim & " Not Available In Menu Master......!")
                        End If
                        X_Sql = "SELECT ITEM_CD FROM ITMMAST WHERE ITEM_CD ='" & X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(iLink)("IXBEVO_ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                        X_Ds_Links = GetDataSet_FROM_CURRENT_SESSION(X_Sql, X_Err_Description)

                        If X_Err_Description.Trim <> "" Then
                            Err.Raise(999, "999", X_Err_Description)
                        End If
                        If X_Ds_Links.Tables(0).Rows.Count = 0 Then
                            Err.Raise(999, "999", "Item Code : " & X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(iLink)("IXBEVO_ITEM_CD").ToString.Trim & " Not Available In Item Master ......!")
                        End If
                        X_Sql = M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST_SUB_03(pAction.Trim(), X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST").Rows(iLink))
                        mOleDBCommand.CommandText = X_Sql
                        mOleDBCommand.ExecuteNonQuery()
                        If X_Err_Description <> "" Then
                            Throw New System.Exception(X_Err_Description)
                        End If

                    Next iLink
                End If

            End If

            ' Keyed by ITEM_CD from the first row of table 0, so that table must have an ITEM_CD
            ' column.
            Id = Insert_InTo_History_Header("FI_ITMMAST_LINK_IXBEVO_ITMMAST", pAction.Trim(), "ITEM_CD = '" & X_Ds.Tables(0).Rows(0)("ITEM_CD").ToString.Trim.Replace("'", "''") & "'", X_Err_Description, 0)
            If Id = 0 Then

                Err.Raise(999, 999, "Error at Insert_InTo_History_Header " & vbCrLf & X_Err_Description)

            End If

        Catch Ex As System.Exception

            ' A single Rollback undoes the link deletes and inserts together.
            mOleDBTransaction.Rollback()

            mOleDBCommand.Dispose()
            mOleDBCnn.Dispose()
            X_Result = Ex.Message
            Return False
        End Try

        If pAction.Trim() = "ADD" Then
            X_Result = "SuccessFully Inserted Data...........!"
        End If
        If pAction.Trim() = "MODIFY" Then
            X_Result = "SuccessFully Modified Data...........!"
        End If
        If pAction.Trim() = "DELETE" Then
            X_Result = "SuccessFully Deleted Data...........!"
        End If

        ' Commit runs only once every link and the history header have been written.
        mOleDBTransaction.Commit()
        mOleDBCommand.Dispose()
        mOleDBCnn.Dispose()

        Return True


    End Function

End Class
