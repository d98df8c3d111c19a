' Saves zone master rows and service-provider item allocations, adds tax columns to three
' transaction tables, checks whether a KOT shares its reference with other KOTs, and rebuilds the
' path text of the group hierarchy. The two save functions share the mOleDBCnn, mOleDBTransaction
' and mOleDBCommand fields. Each one opens the connection, begins a transaction and attaches it to
' the command, then runs SQL through helpers that report failure in the ByRef SearchStr string. A
' non-empty SearchStr is thrown as an exception, which rolls back, closes the connection and
' returns the message. Input arrives as XML turned into a DataSet, numeric fields pass through
' M_Numeric_Sql_Text, and text values have single quotes doubled before being concatenated into
' the SQL.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Convert
Imports System.Drawing.Printing
Imports System.Printing
Imports System.Data.OleDb
Imports System.Globalization


Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Adds, modifies or deletes one zone for a location using the first row of the XML table, and
    ''' sets X_Return_String to a message whichever way it ends. ADD reads the ZONE_NAME and Status
    ''' columns, while MODIFY and DELETE read TABLE_GRP_NAME and TABLE_GRP_CD. The XML therefore
    ''' needs different column names depending on the action.
    ''' </summary>
    Public Function M_Proc_Save_FI_ZONE_MASTER(pAction As String, X_Loc_code As String, pXML As String, X_ComputerName As String, X_Computer_IP As String, X_MAC_ADDRESS As String, X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean
        Dim DS As New DataSet()
        Dim rsChildCust As New DataSet
        Dim strSQL As String = ""
        Dim SearchStr As String = ""
        Dim FirstTime As Short = 0

        If UCase(pAction.Trim) = "ADD" Or UCase(pAction.Trim) = "MODIFY" Or UCase(pAction.Trim) = "DELETE" Then
        Else
            X_Return_String = "Action tag is wrong........!"
            Return False
        End If
        pAction = UCase(pAction.Trim)


        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        ' The parse and the connection open both happen before the Try, so an exception from them
        ' reaches the caller instead of being turned into X_Return_String.
        DS = M_Proc_XML_TO_DataSet(pXML)

        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()

        ' The Commit after the Try and the Rollback in the Catch both act on this single
        ' transaction.
        mOleDBTransaction = mOleDBCnn.BeginTransaction

        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            '-----------------------------------
            If pAction = "ADD" Then

                ' Zone code 1 is reserved as an 'NA' placeholder for each location. It is inserted
                ' when missing, so the max query below always finds a row and user zones start at
                ' 2.
                strSQL = "SELECT ZONE_CD FROM FI_ZONE_MASTER WHERE ZONE_CD=1 AND  Loc_code='" & Replace(X_Loc_code.Trim, "'", "''") & "'"
                rsChildCust = GetDataSet_FROM_CURRENT_SESSION(strSQL, SearchStr)

                If SearchStr.Trim <> "" Then Throw New Exception(SearchStr)


                If rsChildCust.Tables(0).Rows.Count = 0 Then
                    strSQL = "insert into FI_ZONE_MASTER("
                    strSQL = strSQL & " LOC_CODE"
                    strSQL = strSQL & ",ZONE_CD"
                    strSQL = strSQL & ",ZONE_NAME"
                    strSQL = strSQL & ",Status"
                    strSQL = strSQL & ") values("
                    strSQL = strSQL & " '" & Replace(X_Loc_code, "'", "''") & "'"
                    strSQL = strSQL & ",1"
                    strSQL = strSQL & ",'NA'"
                    strSQL = strSQL & ",'Active'"
                    strSQL = strSQL & ")"

                    ExecuteSQL_Current_Session(strSQL, SearchStr)
                    If SearchStr.Trim <> "" Then Throw New Exception(SearchStr)
                End If


                strSQL = "select max(ZONE_CD) from FI_ZONE_MASTER where loc_code='" & Replace(X_Loc_code.Trim, "'", "''") & "'"
                rsChildCust = GetDataSet_FROM_CURRENT_SESSION(strSQL, SearchStr)

                If SearchStr.Trim <> "" Then Throw New Exception(SearchStr)


                ' The new code is the location's highest code plus one. For example, with codes 1,
                ' 2 and 5 present, the new zone gets 6. A value beyond Short's range overflows
                ' inside the Try and comes back as the message.
                FirstTime = Val(rsChildCust.Tables(0).Rows(0).Item(0).ToString().Trim)
                FirstTime = FirstTime + 1

                strSQL = "insert into FI_ZONE_MASTER("
                strSQL = strSQL & " LOC_CODE"
                strSQL = strSQL & ",ZONE_CD"
                strSQL = strSQL & ",ZONE_NAME"
                strSQL = strSQL & ",Status"
                strSQL = strSQL & ") values("
                strSQL = strSQL & "'" & Replace(X_Loc_code.Trim, "'", "''") & "'"
                strSQL = strSQL & "," & FirstTime & ""
                ' The N prefix makes SQL Server treat the name as a Unicode literal. The other
                ' branch writes a plain literal.
                If M_MS_Sql_Database = True Then
                    strSQL = strSQL & ",N'" & Replace(DS.Tables(0).Rows(0)("ZONE_NAME").ToString.Trim, "'", "''") & "'"
                Else
                    strSQL = strSQL & ",'" & Replace(DS.Tables(0).Rows(0)("ZONE_NAME").ToString.Trim, "'", "''") & "'"
                End If
                strSQL = strSQL & ",'" & Replace(DS.Tables(0).Rows(0)("Status").ToString.Trim, "'", "''") & "'"
                strSQL = strSQL & ")"

                ExecuteSQL_Current_Session(strSQL, SearchStr)
                If SearchStr.Trim <> "" Then Throw New Exception(SearchStr)

            End If
            '-----------------------------------
            If pAction = "MODIFY" Then
                ' The row is matched on both zone code and location, so the same code at another
                ' location is left untouched.
                strSQL = "UPDATE FI_ZONE_MASTER  SET  "
                If M_MS_Sql_Database = True Then
                    strSQL = strSQL & " ZONE_NAME=N'" & Replace(DS.Tables(0).Rows(0)("TABLE_GRP_NAME").ToString.Trim, "'", "''") & "'"
                Else
                    strSQL = strSQL & " ZONE_NAME='" & Replace(DS.Tables(0).Rows(0)("TABLE_GRP_NAME").ToString.Trim, "'", "''") & "'"
                End If

                strSQL = strSQL & ",STATUS='" & Replace(DS.Tables(0).Rows(0)("STATUS").ToString.Trim, "'", "''") & "'"

                ' M_Numeric_Sql_Text throws on non-numeric text. The Catch turns that into a
                ' rollback and an error message.
                strSQL = strSQL & " WHERE ZONE_CD=" & M_Numeric_Sql_Text(DS.Tables(0).Rows(0)("TABLE_GRP_CD").ToString)
                strSQL = strSQL & " AND LOC_CODE='" & Replace(X_Loc_code.Trim, "'", "''") & "'"

                ExecuteSQL_Current_Session(strSQL, SearchStr)
                If SearchStr.Trim <> "" Then Throw New Exception(SearchStr)
            End If
            '-----------------------------------
            If pAction = "DELETE" Then
                ' Deletion is refused while the zone code is referenced by a customer or an
                ' additional address. These checks match on ZONE_CD alone, across all locations.
                strSQL = "select ZONE_CD from FI_Caller_Master where ZONE_CD = " & M_Numeric_Sql_Text(DS.Tables(0).Rows(0)("TABLE_GRP_CD").ToString)
                rsChildCust = GetDataSet_FROM_CURRENT_SESSION(strSQL, SearchStr)

                If SearchStr.Trim <> "" Then Throw New Exception(SearchStr)

                If rsChildCust.Tables(0).Rows.Count > 0 Then
                    SearchStr = "Sorry can not delete Zone Name as exists in Customer..."
                    Throw New Exception(SearchStr)
                End If

                strSQL = "select ZONE_CD from FI_Caller_Master_Additional_Add where ZONE_CD = " & M_Numeric_Sql_Text(DS.Tables(0).Rows(0)("TABLE_GRP_CD").ToString)
                rsChildCust = GetDataSet_FROM_CURRENT_SESSION(strSQL, SearchStr)

                If SearchStr.Trim <> "" Then Throw New Exception(SearchStr)

                If rsChildCust.Tables(0).Rows.Count > 0 Then
                    SearchStr = "Sorry can not delete Zone Name as exists in Additional Customer Address..."
                    Throw New Exception(SearchStr)
                End If

                '------------------------
                strSQL = "DELETE FROM FI_ZONE_MASTER WHERE ZONE_CD=" & M_Numeric_Sql_Text(DS.Tables(0).Rows(0)("TABLE_GRP_CD").ToString) & " AND LOC_CODE='" & Replace(X_Loc_code.Trim, "'", "''") & "'"
                ExecuteSQL_Current_Session(strSQL, SearchStr)
                If SearchStr.Trim <> "" Then Throw New Exception(SearchStr)
            End If
            '-----------------------------------
            If SearchStr.Trim <> "" Then Throw New Exception(SearchStr)

        Catch ex As Exception
            ' Any failure inside the Try undoes every statement run so far in this transaction
            ' before the connection is released.
            mOleDBTransaction.Rollback()

            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

            X_Return_String = ex.Message
            Return False
        End Try

        mOleDBTransaction.Commit()

        DS.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        ' The success text depends on the action that was validated at the top.
        If pAction = "ADD" Then X_Return_String = "SuccessFully added data"
        If pAction = "MODIFY" Then X_Return_String = "SuccessFully modified data"
        If pAction = "DELETE" Then X_Return_String = "SuccessFully deleted data"

        Return True
    End Function

    ''' <summary>
    ''' Replaces the whole item allocation for one location and provider. It deletes all the
    ''' existing rows, then inserts one row per XML row in the same transaction, so a failed insert
    ''' restores the old set. Each inserted row takes its provider ID from the XML rather than from
    ''' X_Service_IDP. An empty table leaves the allocation cleared. For example, three XML rows run
    ''' one delete and three inserts.
    ''' </summary>
    Public Function M_Proc_Save_FI_ServiceP_ItemS(X_Loc_code As String, X_Service_IDP As Short, pXML As String, X_ComputerName As String, X_Computer_IP As String, X_MAC_ADDRESS As String, X_Computer_User_Name As String, ByRef X_Return_String As String) As Boolean
        Dim DS As New DataSet()
        Dim rsChildCust As New DataSet
        Dim strSQL As String = ""
        Dim SearchStr As String = ""
        Dim FirstTime As Short = 0


        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        DS = M_Proc_XML_TO_DataSet(pXML)

        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()

        mOleDBTransaction = mOleDBCnn.BeginTransaction

        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try

            '-----------------------------------

            strSQL = "delete from FI_ServiceP_ItemS "
            strSQL = strSQL & " where loc_code ='" & Replace(X_Loc_code, "'", "''") & "'"
            strSQL = strSQL & " and  Service_Provider_ID = " & X_Service_IDP

            ExecuteSQL_Current_Session(strSQL, SearchStr)
            If SearchStr.Trim <> "" Then Throw New Exception(SearchStr)

            If Not DS Is Nothing Then
                If DS.Tables.Count > 0 Then
                    If DS.Tables(0).Rows.Count > 0 Then
                        ' The counter is a Short, so a table with more than 32767 rows overflows
                        ' inside the Try and rolls back.
                        For It_Cnt As Short = 0 To DS.Tables(0).Rows.Count - 1

                            strSQL = "insert into FI_ServiceP_ItemS("
                            strSQL = strSQL & " loc_code"
                            strSQL = strSQL & ",Service_Provider_ID"
                            strSQL = strSQL & ",itemID"
                            strSQL = strSQL & ",Comm_Per"
                            strSQL = strSQL & ") values("
                            strSQL = strSQL & "'" & Replace(X_Loc_code, "'", "''") & "'"
                            strSQL = strSQL & "," & M_Numeric_Sql_Text(DS.Tables(0).Rows(It_Cnt)("Service_Provider_ID").ToString)
                            strSQL = strSQL & "," & M_Numeric_Sql_Text(DS.Tables(0).Rows(It_Cnt)("itemID").ToString)
                            strSQL = strSQL & "," & M_Numeric_Sql_Text(DS.Tables(0).Rows(It_Cnt)("Comm_Per").ToString)
                            strSQL = strSQL & ")"

                            ExecuteSQL_Current_Session(strSQL, SearchStr)
                            If SearchStr.Trim <> "" Then Throw New Exception(SearchStr)
                        Next
                    End If
                End If
            End If

        Catch ex As Exception
            mOleDBTransaction.Rollback()

            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

            X_Return_String = ex.Message
            Return False
        End Try

        mOleDBTransaction.Commit()

        DS.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        X_Return_String = "SuccessFully Service Allocated"

        Return True
    End Function

    ''' <summary>
    ''' Adds a tax column named X_Type to d_giisftr, giisftr and giisftr_hs, then sets its nulls to
    ''' 0 in each table. On Error Resume Next lets every statement run even if one fails, for
    ''' example when the column already exists, so repeated calls still rerun the backfill.
    ''' </summary>
    Private Sub M_Proc_VAT_TAX_Module_Sub01(ByVal X_Type As String)
        On Error Resume Next
        Dim strsql As String
        Dim SearchStr As String = ""

        If M_MS_Access_Database = True Then
            ' Access gets a float column, while other databases get DECIMAL(18,3).
            strsql = "alter table d_giisftr add " & X_Type & " float"
        Else
            strsql = "alter table d_giisftr add " & X_Type & " DECIMAL(18,3)"
        End If
        ExecuteSQL(strsql, SearchStr)

        ' Each Replace rewrites only the table name in the previous statement: d_giisftr becomes
        ' giisftr, then giisftr becomes giisftr_hs.
        strsql = Replace(strsql, "d_giisftr", "giisftr")
        ExecuteSQL(strsql, SearchStr)

        strsql = Replace(strsql, "giisftr", "giisftr_hs")
        ExecuteSQL(strsql, SearchStr)

        ' Rows that existed before the column was added get 0 instead of null.
        strsql = "update d_giisftr set " & X_Type & " = 0 where " & X_Type & " is null"
        ExecuteSQL(strsql, SearchStr)

        strsql = Replace(strsql, "d_giisftr", "giisftr")
        ExecuteSQL(strsql, SearchStr)

        strsql = Replace(strsql, "giisftr", "giisftr_hs")
        ExecuteSQL(strsql, SearchStr)
    End Sub

    ''' <summary>
    ''' Takes the ref_no of one row carrying this KOT number and counts the distinct KOT numbers
    ''' under that ref_no. It returns True only when there is exactly one, or when nothing is found.
    ''' For example, if a reference holds KOTs 10 and 11, two rows come back and the result is False
    ''' for both 10 and 11.
    ''' </summary>
    Public Function IS_First_KOT(X_KOT_No As Long) As Boolean
        Dim strsql As String
        Dim SearchStr As String = ""
        Dim RsTemp As New DataSet

        Dim Is_First As Boolean

        Is_First = True

        strsql = "select distinct kotno from FI_GIISFTR where ref_no in(select top 1 ref_no from fi_giisftr where kotno=" & X_KOT_No & ") group by kotno"
        RsTemp = GetDataSet_FROM_CURRENT_SESSION_NEW(strsql, SearchStr, True)

        If Not RsTemp Is Nothing Then
            If RsTemp.Tables(0).Rows.Count > 0 Then
                If RsTemp.Tables(0).Rows.Count = 1 Then
                    Is_First = True
                Else
                    Is_First = False
                End If
            End If
        End If

        Return Is_First
    End Function

    ''' <summary>
    ''' Checks that the trimmed text parses as a decimal under the invariant culture, allowing only
    ''' a leading sign and a decimal point. It returns the trimmed text itself rather than a
    ''' reformatted number. For example, "-12.50" is returned as "-12.50", while "1,000", "1e3" and
    ''' an empty string throw.
    ''' </summary>
    Private Shared Function M_Numeric_Sql_Text(ByVal pValue As String) As String
        Dim X_Text As String = pValue.Trim
        Dim X_Number As Decimal
        If Not Decimal.TryParse(X_Text, NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, X_Number) Then
            Throw New Exception("Invalid numeric value ...........!")
        End If
        Return X_Text
    End Function

    ''' <summary>
    ''' Writes a dash-joined path of group codes from the root '00001' down to each group into
    ''' fi_grp_master.level_Text, working in a scratch table. For example, if 00002 sits under 00001
    ''' and 00005 sits under 00002, then 00005 gets "00001-00002-00005".
    ''' </summary>
    Sub Refresh_FI_GRP_MASTER()
        Dim strsql As String
        Dim SearchStr As String = ""
        Dim RsTemp As DataSet
        Dim x_grp_cd As String = ""
        Dim x_Temp_Level_Text As String = ""

        ' The drop may fail when the scratch table does not exist. Its error only lands in
        ' SearchStr and is not checked.
        strsql = "drop table temp_level_text_FI_GRP_MASTER "
        ExecuteSQL(strsql, SearchStr)
        strsql = "select grp_cd,for_grp_cd,'                                 ' as temp_level_text,' ' as done into temp_level_text_FI_GRP_MASTER from FI_GRP_MASTER"
        ExecuteSQL(strsql, SearchStr)

        strsql = "alter table temp_level_text_FI_GRP_MASTER alter column temp_level_text char(230)"
        ExecuteSQL(strsql, SearchStr)

        If M_MS_Access_Database = True Then
            strsql = "update temp_level_text_FI_GRP_MASTER set temp_level_text = trim(for_grp_cd) + '-' +trim(grp_cd) where for_grp_cd  ='00001'"
        Else
            strsql = "update temp_level_text_FI_GRP_MASTER set temp_level_text = rtrim(ltrim(for_grp_cd)) + '-' +rtrim(ltrim(grp_cd)) where for_grp_cd ='00001'"
        End If
        ExecuteSQL(strsql, SearchStr)

        If M_MS_Access_Database = True Then
            strsql = "update temp_level_text_FI_GRP_MASTER set temp_level_text = trim(GRP_CD)  where GRP_CD ='00001'"
        Else
            strsql = "update temp_level_text_FI_GRP_MASTER set temp_level_text = rtrim(ltrim(GRP_CD)) where GRP_CD = '00001'"
        End If
        ExecuteSQL(strsql, SearchStr)
        strsql = "update temp_level_text_FI_GRP_MASTER set done = 'Y' where grp_cd ='00001'"
        ExecuteSQL(strsql, SearchStr)
        Do
            ' Each pass takes an unfinished row whose path is already known, choosing the longest
            ' path first, since ordering by 1000 minus the length puts longer paths at the top. It
            ' extends the paths of that row's direct children, then marks the row done. Groups
            ' whose parent never gets a path keep blank text and are never picked, and the loop
            ' stops once no unfinished row has text.
            strsql = "select top 1 grp_cd,temp_level_text from temp_level_text_FI_GRP_MASTER where done <> 'Y' and temp_level_text <> '' order by 1000 - len(temp_level_text)"
            RsTemp = GetDataSet(strsql, SearchStr, "")
            If RsTemp.Tables(0).Rows.Count = 0 Then Exit Do
            x_grp_cd = RsTemp.Tables(0).Rows(0)("grp_cd").ToString.Trim
            x_Temp_Level_Text = RsTemp.Tables(0).Rows(0)("temp_level_text").ToString.Trim
            If M_MS_Access_Database = True Then
                strsql = "update temp_level_text_FI_GRP_MASTER set temp_level_text = '" & Replace(x_Temp_Level_Text, "'", "''") & "-' + trim(grp_cd)"
            Else
                strsql = "update temp_level_text_FI_GRP_MASTER set temp_level_text = '" & Replace(x_Temp_Level_Text, "'", "''") & "-' + rtrim(ltrim(grp_cd))"
            End If
            strsql = strsql & " where for_grp_cd = '" & Replace(x_grp_cd, "'", "''") & "'"
            ExecuteSQL(strsql, SearchStr)
            strsql = "update temp_level_text_FI_GRP_MASTER set done = 'Y' where grp_cd = '" & Replace(x_grp_cd, "'", "''") & "'"
            ExecuteSQL(strsql, SearchStr)
        Loop
        ' Access uses its multi-table UPDATE syntax, while other databases use UPDATE ... FROM to
        ' join the scratch table on grp_cd.
        If M_MS_Access_Database = True Then
            strsql = "update fi_grp_master, temp_level_text_FI_GRP_MASTER set fi_grp_master.level_Text = temp_level_text_FI_GRP_MASTER.temp_level_text "
            strsql = strsql & " where fi_grp_master.grp_cd = temp_level_text_FI_GRP_MASTER.grp_cd"
        Else
            strsql = "update fi_grp_master  set fi_grp_master.level_Text = temp_level_text_FI_GRP_MASTER.temp_level_text "
            strsql = strsql & " from temp_level_text_FI_GRP_MASTER where fi_grp_master.grp_cd = temp_level_text_FI_GRP_MASTER.grp_cd"
        End If

        ExecuteSQL(strsql, SearchStr)

    End Sub


End Class
