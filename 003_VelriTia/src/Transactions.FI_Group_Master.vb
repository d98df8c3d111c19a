' Adds, modifies or deletes one row of the FI_GRP_MASTER group table using the first row of an XML
' payload. It returns True only when the change is committed, and otherwise returns False with a
' message in X_Return_String. M_Proc_Transaction_FI_GRP_MASTER validates the fields, opens an
' OleDb connection and transaction, builds a parameterised statement for the action, and then
' commits or rolls back. New group codes come from Get_New_Code_Loc_code as the column maximum
' plus one, and each new row's LEVEL_TEXT extends its parent's path. Before a delete,
' Check_FI_GRP_CODE_DELETE_DATA refuses groups that still hold items or child groups, and the two
' location checks use the same single-row lookup against location tables.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data
Imports System.Data.OleDb

Partial Public Class Transactions


    ''' <summary>
    ''' pAction is trimmed and upper-cased, then matched against ADD, MODIFY and DELETE. Any other
    ''' value passes validation, runs no statement, commits and returns True with X_Return_String
    ''' unchanged. pUser is only checked for being non-blank.
    ''' </summary>
    Public Function M_Proc_Transaction_FI_GRP_MASTER(pUser As String, pAction As String, pXML As String, ByRef X_Return_String As String) As Boolean
        Dim vConn As New OleDbConnection
        Dim vCmd As New OleDbCommand

        Dim vDs_XML As New DataSet
        Dim X_New_GRP_CD As String = ""
        Dim StrsqlC As String = ""
        Dim Strsql As String = ""
        Dim StrsqlA As String = ""
        Dim StrsqlB As String = ""
        Dim StrsqlD As String = ""
        Dim X_New_Cust_Cd As String = ""

        If pUser.Trim = "" Then
            X_Return_String = "User name not given...."
            GoTo vExitFunction
        End If
        If pXML.Trim() = "" Then
            X_Return_String = "Please send XML String"
            GoTo vExitFunction
        End If
        '====================
        vDs_XML = M_Proc_XML_TO_DataSet(pXML)

        If vDs_XML.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Data not given............!"
            GoTo vExitFunction
        End If

        ' GRP_CD is required only for MODIFY and DELETE, because ADD generates the code itself.
        If pAction.Trim.ToUpper = "MODIFY" Or pAction.Trim.ToUpper = "DELETE" Then
            If vDs_XML.Tables(0).Rows(0)("GRP_CD").ToString.Trim() = "" Then
                X_Return_String = "Location code not supplied............!"
                GoTo vExitFunction
            End If
        End If
        '===================================================================================================
        'check group_sname
        '===================================================================================================
        If vDs_XML.Tables(0).Rows(0)("GRP_SNAME").ToString.Trim() = "" Then
            ' These two name checks leave through Exit Function, so the result is the Boolean
            ' default False, the same as the GoTo exits.
            X_Return_String = "Group short name not supplied............!"
            Exit Function
        End If
        '===================================================================================================
        'check group_name
        '===================================================================================================
        If vDs_XML.Tables(0).Rows(0)("GRP_NAME").ToString.Trim() = "" Then
            X_Return_String = "Group name not supplied............!"
            Exit Function
        End If
        '==========================
        'check FOR_GRP_CD
        '==============================
        If vDs_XML.Tables(0).Rows(0)("FOR_GRP_CD").ToString.Trim() = "" Then
            ' FOR_GRP_CD is required for every action, including MODIFY and DELETE, which never
            ' write it.
            X_Return_String = "Parent location code not supplied............!"
            GoTo vExitFunction
        End If
        '==================================================================================================
        'check group_yn
        '=====================================================================================================
        If vDs_XML.Tables(0).Rows(0)("GROUP_YN").ToString.Trim() = "" Then
            X_Return_String = "Group/Account not supplied............!"
            GoTo vExitFunction
        Else
            ' The comparison is case-sensitive on the trimmed value, so "y" or "Yes" is rejected.
            If vDs_XML.Tables(0).Rows(0)("GROUP_YN").ToString.Trim() = "Y" Or _
               vDs_XML.Tables(0).Rows(0)("GROUP_YN").ToString.Trim() = "N" Then
            Else
                X_Return_String = "Group/Account should be Y/N...........!"
                GoTo vExitFunction
            End If
        End If
        '=================================================================================================
        Dim vTrans As OleDb.OleDbTransaction
        Dim vDs_Party_Details As New DataSet

        ' All validation happens before the connection opens, so the early exits above never touch
        ' the database.
        Dim pSQLBConnectionString As String = BuildSQLConnectionString
        vConn.ConnectionString = pSQLBConnectionString
        vConn.Open()
        vTrans = vConn.BeginTransaction()
        ' The command joins the transaction here, so the statements below either commit together
        ' at the end or roll back in the Catch.
        vCmd.Transaction = vTrans
        vCmd.Connection = vConn
        '=================================================================================================
        Try
            If pAction.Trim.ToUpper = "ADD" Then

                StrsqlC = vDs_XML.Tables(0).Rows(0)("FOR_GRP_CD").ToString.Trim()
                ' The parent's LEVEL_TEXT is read by its code, with quotes doubled because this
                ' lookup is built as literal SQL text rather than parameters.
                X_New_GRP_CD = M_Proc_GetFiled("LEVEL_TEXT", "FI_GRP_MASTER", "  GRP_CD='" & StrsqlC.Replace("'", "''") & "'")

                StrsqlA = "INSERT INTO FI_GRP_MASTER("
                StrsqlB = "values ("
                '=============================================================

                StrsqlA = StrsqlA + "GRP_CD"
                ' Group codes are five characters long; Get_New_Code_Loc_code derives the next one
                ' from the current maximum.
                X_New_Cust_Cd = Get_New_Code_Loc_code("GRP_CD", "FI_GRP_MASTER", 5).Trim()
                StrsqlB = StrsqlB + "?"
                ' OleDb binds "?" placeholders by position, not by parameter name, so each
                ' AddWithValue must stay in the same order as its column in StrsqlA and its
                ' placeholder in StrsqlB.
                vCmd.Parameters.AddWithValue("@GRP_CD", X_New_Cust_Cd)
                ' LEVEL_TEXT becomes the parent's path plus the new code. For example, parent path
                ' "00001" and new code "00007" give "00001-00007", so the path grows by one code
                ' per level.
                X_New_GRP_CD = X_New_GRP_CD.Trim + "-" + X_New_Cust_Cd.Trim

                '===========================================================================
                StrsqlA = StrsqlA + ",GRP_SNAME"
                StrsqlB = StrsqlB + ",?"
                vCmd.Parameters.AddWithValue("@GRP_SNAME", vDs_XML.Tables(0).Rows(0)("GRP_SNAME").ToString.Trim())
                '============================
                StrsqlA = StrsqlA + ",GRP_NAME"
                StrsqlB = StrsqlB + ",?"
                vCmd.Parameters.AddWithValue("@GRP_NAME", vDs_XML.Tables(0).Rows(0)("GRP_NAME").ToString.Trim())
                '=================
                StrsqlA = StrsqlA + ",FOR_GRP_CD"
                StrsqlB = StrsqlB + ",?"
                vCmd.Parameters.AddWithValue("@FOR_GRP_CD", vDs_XML.Tables(0).Rows(0)("FOR_GRP_CD").ToString.Trim())
                '==================
                StrsqlA = StrsqlA + ",GROUP_YN"
                StrsqlB = StrsqlB + ",?"
                vCmd.Parameters.AddWithValue("@GROUP_YN", vDs_XML.Tables(0).Rows(0)("GROUP_YN").ToString.Trim())
                '=====================
                StrsqlA = StrsqlA + ",LEVEL_TEXT"
                StrsqlB = StrsqlB + ",?"
                vCmd.Parameters.AddWithValue("@LEVEL_TEXT", X_New_GRP_CD.Trim)
                '=======================
                StrsqlA = StrsqlA + ",GRP_SNAME_SL"
                StrsqlB = StrsqlB + ",?"
                vCmd.Parameters.AddWithValue("@GRP_SNAME_SL", vDs_XML.Tables(0).Rows(0)("GRP_SNAME_SL").ToString.Trim())
                '=======================================
                StrsqlA = StrsqlA + ",Order_By"
                StrsqlB = StrsqlB + ",?"
                ' Order_By is sent as trimmed text, and any conversion to the column's type is
                ' left to the provider.
                vCmd.Parameters.AddWithValue("@Order_By", vDs_XML.Tables(0).Rows(0)("Order_By").ToString.Trim())
                '=======================================
                StrsqlA = StrsqlA + ")"
                StrsqlB = StrsqlB + ")"
                '=======
                Strsql = StrsqlA + StrsqlB

                vCmd.CommandText = Strsql
                vCmd.ExecuteNonQuery()
                X_Return_String = "SuccessFully inserted data......"

            End If
            If (pAction.Trim.ToUpper = "MODIFY") Then
                ' MODIFY writes only the names and Order_By, so FOR_GRP_CD, GROUP_YN and
                ' LEVEL_TEXT keep their stored values and a group is not moved under another
                ' parent here.
                Strsql = "UPDATE FI_GRP_MASTER SET"
                Strsql = Strsql & " GRP_SNAME=?"
                vCmd.Parameters.AddWithValue("@GRP_SNAME", vDs_XML.Tables(0).Rows(0)("GRP_SNAME").ToString.Trim())
                Strsql = Strsql & ",GRP_NAME=?"
                vCmd.Parameters.AddWithValue("@GRP_NAME", vDs_XML.Tables(0).Rows(0)("GRP_NAME").ToString.Trim())
                Strsql = Strsql & ",GRP_SNAME_SL=?"
                vCmd.Parameters.AddWithValue("@GRP_SNAME_SL", vDs_XML.Tables(0).Rows(0)("GRP_SNAME_SL").ToString.Trim())
                Strsql = Strsql & ",Order_By=?"
                vCmd.Parameters.AddWithValue("@Order_By", vDs_XML.Tables(0).Rows(0)("Order_By").ToString.Trim())

                Strsql = Strsql & " where GRP_CD =?"
                ' The key parameter is added last because its placeholder comes last in the
                ' statement.
                vCmd.Parameters.AddWithValue("@GRP_CD", vDs_XML.Tables(0).Rows(0)("GRP_CD").ToString.Trim())

                vCmd.CommandText = Strsql
                ' An unknown GRP_CD updates no rows and still reports success.
                vCmd.ExecuteNonQuery()
                X_Return_String = "SuccessFully modified data......"
            End If

            If (pAction.Trim.ToUpper = "DELETE") Then
                ' "00001" is the code Get_New_Code_Loc_code hands out when the table is empty, so
                ' the first group ever created is the one protected here.
                If vDs_XML.Tables(0).Rows(0)("GRP_CD").ToString.Trim() = "00001" Then
                    StrsqlD = "Sorry Primary group can not be deleted...."
                    If StrsqlD.Trim() <> "" Then
                        ' Err.Raise throws inside the Try, so the Catch rolls back and returns
                        ' this text as the message.
                        Err.Raise(999, "111", StrsqlD)
                    End If
                End If
                '=================================
                If Check_FI_GRP_CODE_DELETE_DATA(vDs_XML.Tables(0).Rows(0)("GRP_CD").ToString.Trim(), StrsqlD) = False Then
                    If StrsqlD.Trim <> "" Then
                        Err.Raise(999, "111", StrsqlD)
                    End If
                End If
                '================================
                Strsql = "DELETE from FI_GRP_MASTER WHERE GRP_CD=?"
                vCmd.Parameters.AddWithValue("@GRP_CD", vDs_XML.Tables(0).Rows(0)("GRP_CD").ToString.Trim())
                vCmd.CommandText = Strsql
                vCmd.ExecuteNonQuery()
                X_Return_String = "SuccessFully deleted data......"
            End If


        Catch ex As Exception
            ' Any failure in the action blocks, including the raised delete refusals, ends here
            ' with the exception text as the returned message.
            vTrans.Rollback()
            X_Return_String = ex.Message
            GoTo vExitFunction
        End Try
        ' This line is reached only when no exception occurred in any action block.
        vTrans.Commit()
        vCmd.Dispose()
        vConn.Dispose()
        Return True
vExitFunction:
        vCmd.Dispose()
        vConn.Dispose()
        Return False
    End Function

    ''' <summary>
    ''' Returns False with X_Error set when an item in FI_Itmmast uses the group or when another
    ''' group names it in FOR_GRP_CD. Top 1 stops at the first match, and that item's code is quoted
    ''' in the message.
    ''' </summary>
    Private Function Check_FI_GRP_CODE_DELETE_DATA(ByVal X_GRP_CD As String, ByRef X_Error As String) As Boolean
        Dim strsql = ""
        Dim vDs As New DataSet
        '===============================================
        strsql = "select top 1 GRP_CD,item_cd from FI_Itmmast where GRP_cd='" & X_GRP_CD.Trim().Replace("'", "''") & "'"
        vDs = GetDataSet(strsql, X_Error)
        If vDs.Tables(0).Rows.Count > 0 Then
            X_Error = "item code : " & vDs.Tables(0).Rows(0)("item_cd").ToString.Trim() & " available.....!"
            Return False
        End If
        '===============================================
        strsql = "select top 1 GRP_CD from fi_grp_master where FOR_GRP_cd='" & X_GRP_CD.Trim().Replace("'", "''") & "'"
        vDs = GetDataSet(strsql, X_Error)
        If vDs.Tables(0).Rows.Count > 0 Then
            X_Error = "Sorry further group available under this gruop............... !"
            Return False
        End If
        '=====================================================================
        Return True
    End Function
    ''' <summary>
    ''' Uses the same pattern for locations. It returns False when FI_ITMMAST_LOCATION has any item
    ''' at the location code and names the first item found.
    ''' </summary>
    Private Function Check_FI_LOC_CODE_DELETE_DATA(ByVal X_LOC_CD As String, ByRef X_Error As String) As Boolean
        Dim strsql = ""
        Dim vDs As New DataSet
        '===============================================
        strsql = "select top 1 LOC_CODE,item_cd from FI_ITMMAST_LOCATION where LOC_CODE='" & X_LOC_CD.Trim().Replace("'", "''") & "'"
        vDs = GetDataSet(strsql, X_Error)
        If vDs.Tables(0).Rows.Count > 0 Then
            X_Error = "item code : " & vDs.Tables(0).Rows(0)("item_cd").ToString.Trim() & " available at your given location.....!"
            Return False
        End If
        '=====================================================================
        Return True
    End Function
    ''' <summary>
    ''' Works the same way as the location check above, but reads tbl_stkitems instead.
    ''' </summary>
    Private Function Check_LOC_CODE_DELETE_DATA(ByVal X_LOC_CD As String, ByRef X_Error As String) As Boolean
        Dim strsql = ""
        Dim vDs As New DataSet
        '===============================================
        strsql = "select top 1 LOC_CODE,item_cd from tbl_stkitems where LOC_CODE='" & X_LOC_CD.Trim().Replace("'", "''") & "'"
        vDs = GetDataSet(strsql, X_Error)
        If vDs.Tables(0).Rows.Count > 0 Then
            X_Error = "item code : " & vDs.Tables(0).Rows(0)("item_cd").ToString.Trim() & " available at your given location.....!"
            Return False
        End If
        '=====================================================================
        Return True
    End Function
    ''' <summary>
    ''' Returns the next code for pColName as the current maximum plus one, left-padded with zeros
    ''' and cut to pLengthCode characters.
    ''' </summary>
    Private Function Get_New_Code_Loc_code(ByVal pColName As String, ByVal pTableName As String, ByVal pLengthCode As Integer) As String
        Dim strsql = ""
        Dim vDs_code As New DataSet
        Dim X_Error As String = ""

        ' The column and table names are placed into the SQL text as given, without quoting or
        ' parameters.
        strsql = "select max(" & pColName & ") from " & pTableName
        vDs_code = GetDataSet(strsql, X_Error)

        ' An empty table gives a NULL maximum, which reads as an empty string, so the first code
        ' is Right("000000001", 5) = "00001".
        If vDs_code.Tables(0).Rows.Count = 0 Or vDs_code.Tables(0).Rows(0).Item(0).ToString.Trim() = "" Then
            Return Right("000000001", pLengthCode)
        End If
        '========================================================
        Return Right("0000000000" & (Val(vDs_code.Tables(0).Rows(0).Item(0) + 1)).ToString.Trim(), pLengthCode)

    End Function

End Class
