' Keeps audit copies of table rows, resolves master-table codes and names, stamps posting times,
' and answers the server side of a chat feature. A history write copies matching rows of a table
' into the same-named table with "_HS" appended: the header step picks or reuses an action number
' and adds client machine and user columns, and the detail step copies rows tagged with a given
' action number. Each lookup queries one master table by code, or by name when the code is blank,
' and returns the first value found or "Not Available". The chat handlers take a user name, a
' device id and an XML payload read into a DataSet, then update ThinkChatUsers presence, the
' ThinkChatRequests queue and ThinkChatMessage rows. A sent message leaves a request with PickedUp
' reset to 0, which the request-queue handler lists for the recipient until the message handler
' marks it picked up.
Imports VelriTia.GalriNexVariables
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Partial Public Class Transactions

    ''' <summary>
    ''' Writes X_Generate_Invoice_No into IXBEVO_REF_NO_SI_NO for every row of the DataSet table
    ''' named FI_GIISHEAD_SETTLED. It updates both FI_GIISHEAD_SETTLED and FI_GIISHEAD, matching on
    ''' REF_NO and LOC_CODE. It stops at the first database error and returns that error with a
    ''' module prefix.
    ''' </summary>
    Private Function Update_FI_GIISHEAD_SETTLED(ByVal X_DS As DataSet, ByVal X_Generate_Invoice_No As String, ByRef X_Error As String) As Boolean
        Dim X_SQl_STR As String = ""
        Dim G_I, G_J As Integer
        ' Table names are matched after Trim and ToUpper, so "fi_giishead_settled " also matches;
        ' if no table matches, or it has no rows, nothing is updated and the function still
        ' returns True.
        For G_I = 0 To X_DS.Tables.Count - 1
            If X_DS.Tables(G_I).TableName.Trim.ToUpper = "FI_GIISHEAD_SETTLED" Then
                For G_J = 0 To X_DS.Tables(G_I).Rows.Count - 1
                    ' REF_NO goes through Val and is written unquoted as a number, so "12A"
                    ' becomes 12 and non-numeric text becomes 0; LOC_CODE and the invoice number
                    ' are quoted with embedded quotes doubled, e.g. O'K becomes 'O''K'.
                    X_SQl_STR = "UPDATE FI_GIISHEAD_SETTLED SET IXBEVO_REF_NO_SI_NO='" & Replace(X_Generate_Invoice_No, "'", "''") & "'" & _
                                " WHERE REF_NO=" & Val(X_DS.Tables(G_I).Rows(G_J)("REF_NO").ToString.Trim) & " AND LOC_CODE='" & X_DS.Tables(G_I).Rows(G_J)("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                    ' X_Error is filled by reference and any non-blank text means failure; because
                    ' the settled-table update runs first, a failure on FI_GIISHEAD leaves that
                    ' row's FI_GIISHEAD_SETTLED update, and those of earlier rows, in place, since
                    ' nothing here undoes them.
                    ExecuteSQL_Current_Session_NEW(X_SQl_STR, X_Error)
                    If X_Error.Trim <> "" Then
                        X_Error = "Module : Update_FI_GIISHEAD_SETTLED " & X_Error
                        Return False
                    End If
                    X_SQl_STR = "UPDATE FI_GIISHEAD SET IXBEVO_REF_NO_SI_NO='" & Replace(X_Generate_Invoice_No, "'", "''") & "'" & _
                                " WHERE REF_NO=" & Val(X_DS.Tables(G_I).Rows(G_J)("REF_NO").ToString.Trim) & " AND LOC_CODE='" & X_DS.Tables(G_I).Rows(G_J)("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                    ExecuteSQL_Current_Session_NEW(X_SQl_STR, X_Error)
                    If X_Error.Trim <> "" Then
                        X_Error = "Module : Update_FI_GIISHEAD_SETTLED " & X_Error
                        Return False
                    End If
                Next
                ' Only the first table with the matching name is processed; a later table of the
                ' same name in the DataSet is ignored.
                Exit For
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Copies the rows of X_Table_Name selected by X_Filteration into its "_HS" table, adding the
    ''' action number, action mode, client machine details and a timestamp; returns the action
    ''' number used, or 0 with X_Error set on any failure. X_Filteration is pasted in as raw WHERE
    ''' text and is run against both the source and the history table, so its columns must exist in
    ''' both.
    ''' </summary>
    Private Function Insert_InTo_History_Header(ByVal X_Table_Name As String, ByVal X_Action_Mode As String, ByVal X_Filteration As String, ByRef X_Error As String, ByVal X_Action_No As Integer) As Long
        Dim X_History_Table As String
        Dim X_Ds_Temp As DataSet = New DataSet
        Dim X_Insert_str As String
        Dim X_Column_Names_str As String
        Dim X_Common_Values_Str As String
        Dim X_Values_str As Object
        Dim X_SQL_STR As String
        Dim X_Action_No_History As Integer
        ' The history table is the trimmed name plus "_HS", e.g. "JV" gives "JV_HS".
        X_History_Table = Trim(X_Table_Name) & "_HS"
        ' Zero asks for a new action number; any other value is written as given, so several
        ' history writes can share one number.
        If X_Action_No = 0 Then
            ' The maximum is taken only over history rows matching the same filter, so numbering
            ' runs separately for each filtered record.
            X_SQL_STR = "select max(HS_Action_No) from " & X_History_Table & " where  " & X_Filteration
            X_Ds_Temp = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_STR, X_Error)
            If X_Error.Trim <> "" Then
                Insert_InTo_History_Header = 0
                Exit Function
            End If
            ' MAX over no rows yields a single NULL row, whose text is empty, so a first action
            ' gets 1; a stored maximum of 0 also gives 1, and otherwise the next number comes from
            ' GenerateNewRefNo applied to the current maximum.
            If X_Ds_Temp.Tables(0).Rows(0).Item(0).ToString <> "" Then
                If Val(X_Ds_Temp.Tables(0).Rows(0).Item(0).ToString) = 0 Then
                    X_Action_No_History = 1
                Else
                    X_Action_No_History = GenerateNewRefNo(X_Ds_Temp.Tables(0).Rows(0).Item(0).ToString)
                End If
            Else
                X_Action_No_History = 1
            End If
        Else
            X_Action_No_History = X_Action_No
        End If
        ' These audit columns are appended after the copied columns, and their order must match
        ' the values built in X_Common_Values_Str just below.
        X_Column_Names_str = "HS_Action_No,HS_Action_Mode,HS_Computer_Name,HS_Computer_IP," & _
                            "HS_Computer_MAC_ID,HS_Window_User_Name,HS_IXBEVO_User_Name,HS_TRANS_CLIENTPC_DATE"
        ' The action number is unquoted and every text value has quotes doubled; the timestamp is
        ' the client's Now in dd-MMM-yyyy HH:mm:ss form, whose month abbreviation follows the
        ' current culture.
        X_Common_Values_Str = X_Action_No_History & ",'" & Replace(X_Action_Mode, "'", "''") & "','" & Replace(Trim(M_CLIENT_ComputerName), "'", "''") _
                            & "','" & Replace(M_CLIENT_Computer_IP, "'", "''") & "','" & Replace(M_CLIENT_MAC_ADDRESS, "'", "''") & "','" _
                            & Replace(M_CLIENT_Computer_User_Name, "'", "''") & "','" & Replace(M_User_Name, "'", "''") _
                            & "','" & Format(Now, "dd-MMM-yyyy HH:mm:ss") & "'"

        ' The condition 1=-1 matches no row, so this returns only the history table's column
        ' layout for building the insert lists.
        X_SQL_STR = "select * from " & X_History_Table & " where 1=-1"
        X_Ds_Temp = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_STR, X_Error)
        If X_Error.Trim <> "" Then
            Insert_InTo_History_Header = 0
            Exit Function
        End If
        X_Insert_str = "insert into " & X_History_Table & " ("
        X_Values_str = ""
        Dim G_I As Integer
        For G_I = 0 To X_Ds_Temp.Tables(0).Columns.Count - 1
            ' Any column whose name contains "HS_" anywhere, compared case-sensitively, is left
            ' out of the copied list because those columns receive the audit values instead.
            If InStr(1, X_Ds_Temp.Tables(0).Columns(G_I).ColumnName.ToString.Trim, "HS_", CompareMethod.Binary) = 0 Then ' Neglect History Header Columns From the Select query..
                If X_Ds_Temp.Tables(0).Columns(G_I).DataType Is GetType(String) Then
                    ' Each name is followed by a comma, and the list is joined straight onto the
                    ' audit column names, so no trailing comma needs trimming here.
                    X_Values_str = X_Values_str & X_Ds_Temp.Tables(0).Columns(G_I).ColumnName.ToString.Trim & ","
                Else
                    X_Values_str = X_Values_str & X_Ds_Temp.Tables(0).Columns(G_I).ColumnName.ToString.Trim & ","
                End If
            End If
        Next G_I
        X_Insert_str = X_Insert_str & X_Values_str & X_Column_Names_str & ")"
        ' For STOCK_ADJUSTMENT, JV and TBL_STKITEMS with mode exactly "DELETION", TOP 1 copies
        ' only one matching row; table names are compared in upper case but the mode is compared
        ' as given, so "Deletion" copies every match.
        If (UCase(X_Table_Name) = "STOCK_ADJUSTMENT" Or UCase(X_Table_Name) = "JV" Or UCase(X_Table_Name) = "TBL_STKITEMS") And (X_Action_Mode = "DELETION") Then
            X_Insert_str = X_Insert_str & " select TOP 1 " & X_Values_str & X_Common_Values_Str & " from " & X_Table_Name & " where " & X_Filteration
        Else
            ' The same column list serves as both target and source list, and the literal audit
            ' values repeat on every copied row, so all rows of one call share one action number
            ' and timestamp.
            X_Insert_str = X_Insert_str & " select " & X_Values_str & X_Common_Values_Str & " from " & X_Table_Name & " where " & X_Filteration
        End If
        ExecuteSQL_Current_Session_NEW(X_Insert_str, X_Error)
        If X_Error.Trim <> "" Then
            ' The failing statement is appended to the error text so the caller sees the SQL that
            ' was run.
            X_Error = X_Error & vbCrLf & X_Insert_str
            Insert_InTo_History_Header = 0
            Exit Function
        End If
        X_Ds_Temp.Dispose()
        Insert_InTo_History_Header = X_Action_No_History
    End Function

    ''' <summary>
    ''' Copies every row of X_Table_Name matching X_Filteration into its "_HS" table, setting only
    ''' HS_Action_No among the audit columns; a number returned by Insert_InTo_History_Header can be
    ''' passed as X_Action_No to tie these rows to that header action. Returns False with X_Error
    ''' set if reading the layout or the insert fails.
    ''' </summary>
    Private Function Insert_InTo_History_Detail(ByVal X_Table_Name As String, ByVal X_Action_Mode As String, ByVal X_Filteration As String, ByRef X_Error As String, ByVal X_Action_No As Long) As Boolean
        Dim X_Insert_str As String
        Dim X_Values_str As Object
        Dim X_SQL_STR As String = ""
        Dim X_History_Table As String
        Dim X_Ds_Temp As DataSet = New DataSet
        X_History_Table = Trim(X_Table_Name) & "_HS"
        X_SQL_STR = "select * from " & X_History_Table & " where 1=-1"
        X_Ds_Temp = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQL_STR, X_Error)
        If X_Error.Trim <> "" Then
            Insert_InTo_History_Detail = False
            Exit Function
        End If
        X_Insert_str = "insert into " & X_History_Table & " ("
        X_Values_str = ""
        Dim G_I As Integer
        For G_I = 0 To X_Ds_Temp.Tables(0).Columns.Count - 1
            If InStr(1, X_Ds_Temp.Tables(0).Columns(G_I).ColumnName.ToString.Trim, "HS_", CompareMethod.Binary) = 0 Then
                ' Names are bracketed so columns named with reserved words or spaces still parse
                ' in both the target and SELECT lists.
                X_Values_str = X_Values_str & "[" & X_Ds_Temp.Tables(0).Columns(G_I).ColumnName.ToString.Trim & "],"
            End If
        Next G_I
        ' The trailing comma is cut off, e.g. "[A],[B]," becomes "[A],[B]", before ",HS_Action_No"
        ' is added.
        If Trim(X_Values_str) <> "" Then X_Values_str = Mid(X_Values_str, 1, Len(X_Values_str) - 1)
        ' The action number is written unquoted as a constant in the SELECT, so each copied row
        ' receives it.
        X_Insert_str = X_Insert_str & X_Values_str & ",HS_Action_No) " & _
            "SELECT " & X_Values_str & "," & X_Action_No & " FROM " & X_Table_Name & " WHERE " & X_Filteration
        ExecuteSQL_Current_Session_NEW(X_Insert_str, X_Error)
        If X_Error.Trim <> "" Then
            Insert_InTo_History_Detail = False
            Exit Function
        End If
        X_Ds_Temp.Dispose()
        Insert_InTo_History_Detail = True
    End Function

    ''' <summary>
    ''' Looks up by code when the trimmed code is non-blank, else by name; returns the first column
    ''' of the first row, trimmed, or "Not Available" when no row matches. X_Current_Session chooses
    ''' between GetDataSet_FROM_CURRENT_SESSION and GetDataSet, and the error text they return is
    ''' not examined.
    ''' </summary>
    Function M_Proc_COSTCENTER_MASTER(ByVal X_COST_CODE As String, _
                                    ByVal X_COST_NAME As String, ByVal X_Current_Session As Boolean) As String
        Dim X_SQl_STR As String = ""
        Dim X_ERROR_MSG As String = ""
        Dim X_Ds_Temp As DataSet = New DataSet()
        If X_COST_CODE.Trim <> "" Then
            ' Only the blank test trims the code; the query uses the code and the name untrimmed,
            ' unlike the lookups below that trim both.
            X_SQl_STR = "select cost_name from COSTCENTER_MASTER where cost_code='" & X_COST_CODE.Replace("'", "''") & "'"
        Else
            X_SQl_STR = "select cost_code from COSTCENTER_MASTER where cost_name='" & Replace(X_COST_NAME, "'", "''") & "'"
        End If
        If X_Current_Session = True Then
            X_Ds_Temp = GetDataSet_FROM_CURRENT_SESSION(X_SQl_STR, X_ERROR_MSG)
        Else
            X_Ds_Temp = GetDataSet(X_SQl_STR, X_ERROR_MSG)
        End If
        ' With duplicate matches the first returned row wins, and with no ORDER BY that row is
        ' whichever the database returns first.
        If X_Ds_Temp.Tables(0).Rows.Count > 0 Then
            M_Proc_COSTCENTER_MASTER = X_Ds_Temp.Tables(0).Rows(0).Item(0).ToString.Trim
        Else
            M_Proc_COSTCENTER_MASTER = "Not Available"
        End If
    End Function

    ''' <summary>
    ''' Same code-or-name lookup against ptmast, trimming both values in the blank test and in the
    ''' query.
    ''' </summary>
    Function M_Proc_PTMAST(ByVal X_Party_NM As String, _
                                  ByVal X_Party_CD As String, ByVal X_Current_Session As Boolean) As String
        Dim X_SQl_STR As String = ""
        Dim X_ERROR_MSG As String = ""
        Dim X_Ds_Temp As DataSet = New DataSet()
        If X_Party_CD.Trim <> "" Then
            X_SQl_STR = "select party_nm from ptmast where party_cd='" & X_Party_CD.Trim.Replace("'", "''") & "'"
        Else
            X_SQl_STR = "select party_cd from ptmast where party_nm='" & X_Party_NM.Trim.Replace("'", "''") & "'"
        End If
        If X_Current_Session = True Then
            X_Ds_Temp = GetDataSet_FROM_CURRENT_SESSION(X_SQl_STR, X_ERROR_MSG)
        Else
            X_Ds_Temp = GetDataSet(X_SQl_STR, X_ERROR_MSG)
        End If
        If X_Ds_Temp.Tables(0).Rows.Count > 0 Then
            M_Proc_PTMAST = X_Ds_Temp.Tables(0).Rows(0).Item(0).ToString.Trim
        Else
            M_Proc_PTMAST = "Not Available"
        End If
    End Function

    ''' <summary>
    ''' An id of 0 selects the lookup by name; a non-zero Short id is written unquoted into the
    ''' query.
    ''' </summary>
    Function M_Proc_SalesExecutavieMast(ByVal X_SalePer_Id As Short, _
                                ByVal X_SalePer_Name As String, ByVal X_Current_Session As Boolean) As String
        Dim X_SQl_STR As String = ""
        Dim X_ERROR_MSG As String = ""
        Dim X_Ds_Temp As DataSet = New DataSet()
        If X_SalePer_Id <> 0 Then
            X_SQl_STR = "select SalePer_Name from SalesExecutavieMast where SalePer_Id=" & X_SalePer_Id
        Else
            X_SQl_STR = "select SalePer_Id from SalesExecutavieMast where SalePer_Name='" & X_SalePer_Name.Trim.Replace("'", "''") & "'"
        End If
        If X_Current_Session = True Then
            X_Ds_Temp = GetDataSet_FROM_CURRENT_SESSION(X_SQl_STR, X_ERROR_MSG)
        Else
            X_Ds_Temp = GetDataSet(X_SQl_STR, X_ERROR_MSG)
        End If
        If X_Ds_Temp.Tables(0).Rows.Count > 0 Then
            M_Proc_SalesExecutavieMast = X_Ds_Temp.Tables(0).Rows(0).Item(0).ToString.Trim
        Else
            M_Proc_SalesExecutavieMast = "Not Available"
        End If
    End Function

    Function M_Proc_TBL_BRANCH_MASTER(ByVal X_BRANCH_CODE As String, _
                                      ByVal X_BRANCH_SNAME As String, ByVal X_Current_Session As Boolean) As String
        Dim X_SQl_STR As String = ""
        Dim X_ERROR_MSG As String = ""
        Dim X_Ds_Temp As DataSet = New DataSet()
        ' The code is tested untrimmed, so a code of only spaces counts as present and is looked
        ' up as '' after Trim in the query.
        If X_BRANCH_CODE <> "" Then
            X_SQl_STR = "select BRANCH_SNAME from TBL_BRANCH_MASTER where BRANCH_CODE='" & X_BRANCH_CODE.Trim.Replace("'", "''") & "'"
        Else
            X_SQl_STR = "select BRANCH_CODE from TBL_BRANCH_MASTER where BRANCH_SNAME='" & X_BRANCH_SNAME.Trim.Replace("'", "''") & "'"
        End If
        If X_Current_Session = True Then
            X_Ds_Temp = GetDataSet_FROM_CURRENT_SESSION(X_SQl_STR, X_ERROR_MSG)
        Else
            X_Ds_Temp = GetDataSet(X_SQl_STR, X_ERROR_MSG)
        End If
        If X_Ds_Temp.Tables(0).Rows.Count > 0 Then
            M_Proc_TBL_BRANCH_MASTER = X_Ds_Temp.Tables(0).Rows(0).Item(0).ToString.Trim
        Else
            M_Proc_TBL_BRANCH_MASTER = "Not Available"
        End If
    End Function

    Function M_Proc_LOC_MASTER(ByVal X_LOC_CODE As String, _
                                      ByVal X_LOC_SNAME As String, ByVal X_Current_Session As Boolean) As String
        Dim X_SQl_STR As String = ""
        Dim X_ERROR_MSG As String = ""
        Dim X_Ds_Temp As DataSet = New DataSet()
        ' As with branches, a code of only spaces takes the code branch and becomes '' after
        ' trimming.
        If X_LOC_CODE <> "" Then
            X_SQl_STR = "select LOC_SNAME from LOC_MASTER where LOC_CODE='" & X_LOC_CODE.Trim.Replace("'", "''") & "'"
        Else
            X_SQl_STR = "select LOC_CODE from LOC_MASTER where LOC_SNAME='" & X_LOC_SNAME.Trim.Replace("'", "''") & "'"
        End If
        If X_Current_Session = True Then
            X_Ds_Temp = GetDataSet_FROM_CURRENT_SESSION(X_SQl_STR, X_ERROR_MSG)
        Else
            X_Ds_Temp = GetDataSet(X_SQl_STR, X_ERROR_MSG)
        End If
        If X_Ds_Temp.Tables(0).Rows.Count > 0 Then
            M_Proc_LOC_MASTER = X_Ds_Temp.Tables(0).Rows(0).Item(0).ToString.Trim
        Else
            M_Proc_LOC_MASTER = "Not Available"
        End If
    End Function

    ''' <summary>
    ''' Looks up an item's unit by item code only, returning "Not Available" when the item is not
    ''' found.
    ''' </summary>
    Private Function M_Proc_ITMMAST_GET_UNIT_FROM_CODE(ByVal X_ITEM_CD As String, ByVal X_CURRENT_SESSION As Boolean) As String
        Dim X_SQl_STR As String = ""
        Dim X_ERROR_MSG As String = ""
        Dim X_Ds_Temp As DataSet = New DataSet()
        X_SQl_STR = "select unit from itmmast where item_cd='" & X_ITEM_CD.Trim.Replace("'", "''") & "'"
        If X_CURRENT_SESSION = True Then
            X_Ds_Temp = GetDataSet_FROM_CURRENT_SESSION(X_SQl_STR, X_ERROR_MSG)
        Else
            X_Ds_Temp = GetDataSet(X_SQl_STR, X_ERROR_MSG)
        End If
        If X_Ds_Temp.Tables(0).Rows.Count > 0 Then
            M_Proc_ITMMAST_GET_UNIT_FROM_CODE = X_Ds_Temp.Tables(0).Rows(0).Item(0).ToString.Trim
        Else
            M_Proc_ITMMAST_GET_UNIT_FROM_CODE = "Not Available"
        End If
    End Function

    ''' <summary>
    ''' Stamps the server's current date and time onto the GIISHEAD and GIIsftr rows for one
    ''' TTYPE_CD, type and ref_no, but only when M_MS_Access_Database is set; otherwise nothing runs
    ''' and True is returned. Any database error ends in False with the message in X_Result_Message.
    ''' </summary>
    Public Function M_Proc_Update_Column_current_date_time(ByVal X_Ttype_Cd As String, ByVal X_Type As String, ByVal X_Ref_No As String, ByRef X_Result_Message As String) As Boolean
        Dim X_SqlStr As String = ""
        Dim X_Error As String = ""
        Try
            Dim current_date_time As String
            ' The server time string is inserted as a quoted literal, so its format must be one
            ' the database accepts for current_date_time.
            current_date_time = M_Proc_Get_Server_Date_And_Time_NEW()
            If M_MS_Access_Database Then
                X_SqlStr = "UPDATE GIISHEAD SET current_date_time ='" & current_date_time & "'"
                X_SqlStr = X_SqlStr & " where TTYPE_CD='" & Replace(X_Ttype_Cd, "'", "''") & "'"
                X_SqlStr = X_SqlStr & " and   type='" & Replace(X_Type, "'", "''") & "'"
                ' ref_no is compared as quoted text here, unlike the numeric Val form used in
                ' Update_FI_GIISHEAD_SETTLED.
                X_SqlStr = X_SqlStr & " and   ref_no='" & Replace(X_Ref_No, "'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(X_SqlStr, X_Error)
                ' Err.Raise throws inside the Try, so the Catch below turns the database error
                ' into the returned message; the GIISHEAD update has already run if the GIIsftr
                ' update then fails.
                If X_Error.Trim <> "" Then Err.Raise(999, 999, X_Error)

                X_SqlStr = "UPDATE GIIsftr SET current_date_time ='" & current_date_time & "'"
                X_SqlStr = X_SqlStr & " where TTYPE_CD='" & Replace(X_Ttype_Cd, "'", "''") & "'"
                X_SqlStr = X_SqlStr & " and   type='" & Replace(X_Type, "'", "''") & "'"
                X_SqlStr = X_SqlStr & " and   ref_no='" & Replace(X_Ref_No, "'", "''") & "'"
                ExecuteSQL_Current_Session_NEW(X_SqlStr, X_Error)
                If X_Error.Trim <> "" Then Err.Raise(999, 999, X_Error)
            End If
        Catch ex As Exception
            X_Result_Message = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Registers or refreshes the calling user in ThinkChatUsers, then returns every USERMAST user
    ''' with that user's chat status, note and last update time.
    ''' </summary>
    Private Function M_Proc_ThinkChat_ThinkChatGetUsers(ByVal pXML As String, ByVal pUserName As String, ByVal pDeviceID As String) As DataSet
        Dim X_Ds_LOCAL As New DataSet
        Dim X_Ds_Temp As New DataSet
        Dim X_Sql As String = ""
        Dim X_Current_date_Time As String = ""
        Dim X_Sqlerror As String = ""

        X_Current_date_Time = M_Proc_Get_Server_Date_And_Time()
        X_Sql = "select UserName from ThinkChatUsers where USERNAME='" & pUserName.Trim.Replace("'", "''") & "'"
        X_Ds_LOCAL = GetDataSet(X_Sql, X_Sqlerror)
        ' A new user starts with StatusID 2, Note 'Joined', an empty Msg and themselves as
        ' LastUser; an existing user has only LastUpdated and LastDevice changed, keeping their
        ' current status.
        If X_Ds_LOCAL.Tables(0).Rows.Count = 0 Then
            X_Sql = " INSERT INTO ThinkChatUsers("
            X_Sql = X_Sql & " UserName "
            X_Sql = X_Sql & ",StatusID"
            X_Sql = X_Sql & ",Note"
            X_Sql = X_Sql & ",Msg"
            X_Sql = X_Sql & ",LastUpdated"
            X_Sql = X_Sql & ",LastUser"
            X_Sql = X_Sql & ",LastDevice)"
            X_Sql = X_Sql & " VALUES("
            X_Sql = X_Sql & "'" & pUserName.Trim.Replace("'", "''") & "'"
            X_Sql = X_Sql & ",2"
            X_Sql = X_Sql & ",'Joined'"
            X_Sql = X_Sql & ",'' "
            X_Sql = X_Sql & ",'" & X_Current_date_Time & "'"
            X_Sql = X_Sql & ",'" & pUserName.Trim.Replace("'", "''") & "'"
            X_Sql = X_Sql & ",'" & pDeviceID.Trim.Replace("'", "''") & "')"

            ExecuteSQL(X_Sql, X_Sqlerror)

        Else
            X_Sql = "Update ThinkChatUsers set LastUpdated='" & X_Current_date_Time & "',LastDevice='" & pDeviceID.Trim.Replace("'", "''") & "'"
            X_Sql = X_Sql & " where [USERNAME]='" & pUserName.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Sql, X_Sqlerror)
        End If
        X_Sql = "	Select ltrim(rtrim(um.User_Name)) User_Name"
        X_Sql = X_Sql & ",(Case when ltrim(rtrim(um.user_desc))='' then ltrim(rtrim(um.User_Name)) else ltrim(rtrim(um.user_desc)) end) as Display_name"
        X_Sql = X_Sql & ",isnull(tu.StatusID,0) Status_ID,isnull(tu.Msg,'') as Note,LastUpdated "
        X_Sql = X_Sql & " from USERMAST um left outer join [ThinkChatUsers] tu"
        X_Sql = X_Sql & "on ltrim(rtrim(um.user_name))=tu.userName"
        ' Each chat column comes from a correlated subquery on ThinkChatUsers, giving NULL for
        ' users with no chat row; each userName must appear at most once there, since a subquery
        ' returning several rows makes the query fail.
        X_Sql = "select user_name"
        X_Sql = X_Sql & ", user_name as [Display_name]"
        X_Sql = X_Sql & ",(select StatusID from ThinkChatUsers where userName =a.user_name) as [Status_ID] "
        ' The returned Note column carries ThinkChatUsers.Msg, not its Note column.
        X_Sql = X_Sql & ",(select Msg from ThinkChatUsers where userName =a.user_name) as [Note] "
        X_Sql = X_Sql & ",(select LastUpdated from ThinkChatUsers where userName =a.user_name) as [LastUpdated] "
        X_Sql = X_Sql & " from USERMAST a "

        X_Ds_Temp = GetDataSet(X_Sql, X_Sqlerror)
        X_Ds_LOCAL.Dispose()
        Return X_Ds_Temp
    End Function

    ''' <summary>
    ''' Stores one message and queues a request for its recipient, then marks the sender active. The
    ''' payload's first table, first row must hold TO, MESSAGE, TO_STATUS_ID, SENT_ON and FROM; the
    ''' message's From is pUserName, while the request uses the payload's FROM value.
    ''' </summary>
    Private Function M_Proc_ThinkChat_ThinkChatSendMsg(ByVal pXML As String, ByVal pUserName As String, ByVal pDeviceID As String) As DataSet
        Dim X_Ds_LOCAL As New DataSet
        Dim X_Ds_Temp As New DataSet
        Dim X_Ds_XML_Data As New DataSet
        Dim X_Sql As String = ""
        Dim X_Current_date_time As String = ""
        Dim X_Sqlerror As String = ""
        X_Current_date_time = M_Proc_Get_Server_Date_And_Time()
        X_Ds_XML_Data = M_Proc_XML_TO_DataSet(pXML)
        X_Sql = "INSERT INTO [ThinkChatMessage] ([From]"
        X_Sql = X_Sql & ", [To], [Message], [ToStatusID], [SentOn]"
        X_Sql = X_Sql & ", [FromDevice])"
        X_Sql = X_Sql & " VALUES('" & pUserName.Trim.Replace("'", "''") & "'"
        X_Sql = X_Sql & ",'" & X_Ds_XML_Data.Tables(0).Rows(0).Item("TO").ToString.Trim.Replace("'", "''") & "'"
        X_Sql = X_Sql & ",'" & X_Ds_XML_Data.Tables(0).Rows(0).Item("MESSAGE").ToString.Trim.Replace("'", "''") & "'"
        X_Sql = X_Sql & ",'" & X_Ds_XML_Data.Tables(0).Rows(0).Item("TO_STATUS_ID").ToString.Trim.Replace("'", "''") & "'"
        ' SentOn comes from the client payload, not from the server clock read above.
        X_Sql = X_Sql & ",'" & X_Ds_XML_Data.Tables(0).Rows(0).Item("SENT_ON").ToString.Trim.Replace("'", "''") & "'"
        X_Sql = X_Sql & ",'" & Replace(pDeviceID, "'", "''") & "'"
        X_Sql = X_Sql & ")"
        ExecuteSQL(X_Sql, X_Sqlerror)
        ' A failed statement returns Nothing, as a failed query does, in place of the success row.
        If X_Sqlerror.Trim <> "" Then Return Nothing

        ' One request row is kept per From/To pair: it is inserted if missing, or else updated
        ' with PickedUp set back to 0 so the recipient's queue lists the sender again.
        X_Sql = "select [from] from ThinkChatRequests where [From]='" & X_Ds_XML_Data.Tables(0).Rows(0).Item("FROM").ToString.Trim.Replace("'", "''") & "' and [To] ='" & X_Ds_XML_Data.Tables(0).Rows(0).Item("TO").ToString.Trim.Replace("'", "''") & "'"
        X_Ds_LOCAL = GetDataSet(X_Sql, X_Sqlerror)
        If X_Sqlerror.Trim <> "" Then Return Nothing
        If X_Ds_LOCAL.Tables(0).Rows.Count = 0 Then

            ' The insert does not set PickedUp, so a new request shows in the recipient's queue
            ' only if the column's default makes PickedUp=0 true.
            X_Sql = " INSERT INTO [ThinkChatRequests]([From],[To])"
            X_Sql = X_Sql & " VALUES( "
            X_Sql = X_Sql & " '" & X_Ds_XML_Data.Tables(0).Rows(0).Item("FROM").ToString.Trim.Replace("'", "''") & "'"
            X_Sql = X_Sql & ",'" & X_Ds_XML_Data.Tables(0).Rows(0).Item("TO").ToString.Trim.Replace("'", "''") & "'"
            X_Sql = X_Sql & ")"
            ExecuteSQL(X_Sql, X_Sqlerror)
        Else
            X_Sql = " UPDATE  ThinkChatRequests"
            X_Sql = X_Sql & " SET [From]= '" & X_Ds_XML_Data.Tables(0).Rows(0).Item("FROM").ToString.Trim.Replace("'", "''") & "'"
            X_Sql = X_Sql & ",[To]  = '" & X_Ds_XML_Data.Tables(0).Rows(0).Item("TO").ToString.Trim.Replace("'", "''") & "'"
            X_Sql = X_Sql & ",PickedUp=0"
            X_Sql = X_Sql & " WHERE [From]='" & X_Ds_XML_Data.Tables(0).Rows(0).Item("FROM").ToString.Trim.Replace("'", "''") & "'"
            X_Sql = X_Sql & " AND     [To]='" & X_Ds_XML_Data.Tables(0).Rows(0).Item("TO").ToString.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Sql, X_Sqlerror)
        End If
        If X_Sqlerror.Trim <> "" Then Return Nothing

        ' Sending also sets the sender's StatusID to 2 and refreshes LastUpdated and LastDevice.
        X_Sql = "Update ThinkChatUsers set "
        X_Sql = X_Sql & " StatusID=2"
        X_Sql = X_Sql & ",LastUpdated='" & X_Current_date_time & "'"
        X_Sql = X_Sql & ",LastDevice='" & pDeviceID.Trim.Replace("'", "''") & "'"
        X_Sql = X_Sql & " where [USERNAME] ='" & pUserName.Trim.Replace("'", "''") & "'"
        ExecuteSQL(X_Sql, X_Sqlerror)
        ' This fixed one-row result is returned once the message and its request are stored.
        X_Sql = "Select 1, 'Success'"
        X_Ds_Temp = GetDataSet(X_Sql, X_Sqlerror)
        Return X_Ds_Temp
    End Function

    ''' <summary>
    ''' Acts as a poll: refreshes the caller's LastUpdated, marks other users idle for over 60
    ''' seconds as StatusID 0, and returns the senders of the caller's requests not yet picked up.
    ''' </summary>
    Private Function M_Proc_ThinkChat_ThinkChatGetRequestQ(ByVal pXML As String, ByVal pUserName As String, ByVal pDeviceID As String) As DataSet
        Dim X_Ds_LOCAL As New DataSet
        Dim X_Ds_Temp As New DataSet
        Dim X_Ds_XML_Data As New DataSet
        Dim X_Sql As String = ""
        Dim X_Current_date_time As String = ""
        Dim X_Sqlerror As String = ""
        Dim X_Current_Date_time_Server As String
        X_Current_Date_time_Server = M_Proc_Get_Server_Date_And_Time()
        X_Current_date_time = M_Proc_Get_Server_Date_And_Time()
        X_Ds_XML_Data = M_Proc_XML_TO_DataSet(pXML)
        ' This update runs before the staleness check, so the caller's own row is fresh when the
        ' check runs.
        X_Sql = " Update ThinkChatUsers Set "
        X_Sql = X_Sql & " LastUpdated = '" & X_Current_date_time & "'"
        X_Sql = X_Sql & ",LastUser='" & pUserName.Trim.Replace("'", "''") & "'"
        X_Sql = X_Sql & " WHERE   [UserName] ='" & pUserName.Trim.Replace("'", "''") & "'"
        ExecuteSQL(X_Sql, X_Sqlerror)
        X_Sql = " Update ThinkChatUsers Set "
        X_Sql = X_Sql & " StatusID = 0 "
        X_Sql = X_Sql & ", Note='Lost Connection or Not responding'"
        X_Sql = X_Sql & ", LastUpdated='" & X_Current_date_time & "'"
        X_Sql = X_Sql & ", LastUser='" & pUserName.Trim.Replace("'", "''") & "'"
        ' Access and SQL Server spell the seconds interval and the current time differently, so
        ' the clause is chosen by database type; e.g. a LastUpdated 61 seconds old gives 61 > 60
        ' and the user goes to StatusID 0.
        If M_MS_Access_Database Then
            X_Sql = X_Sql & " WHERE (DateDiff('s', LastUpdated, now()) > 60)"
        Else
            X_Sql = X_Sql & " WHERE (DateDiff(s, LastUpdated, GETDATE()) > 60)"
        End If
        X_Sql = X_Sql & " And [UserName] <>'" & pUserName.Trim.Replace("'", "''") & "'"
        ExecuteSQL(X_Sql, X_Sqlerror)
        X_Sql = "  SELECT [From] as UserName"
        ' Each From appears at most once per recipient because SendMsg keeps one request row per
        ' From/To pair.
        X_Sql = X_Sql & " From ThinkChatRequests Where PickedUp=0 and [To]='" & pUserName.Trim.Replace("'", "''") & "'"
        X_Ds_Temp = GetDataSet(X_Sql, X_Sqlerror)
        Return X_Ds_Temp
    End Function

    ''' <summary>
    ''' The payload's TO is the chat partner: the partner's requests to the caller are marked picked
    ''' up, a caller at StatusID 0 is set back to 2 with Note 'GetMSg', and the messages between the
    ''' two are returned.
    ''' </summary>
    Private Function M_Proc_ThinkChat_ThinkChatGetMsg(ByVal pXML As String, ByVal pUserName As String, ByVal pDeviceID As String) As DataSet
        Dim X_Ds_LOCAL As New DataSet
        Dim X_Ds_Temp As New DataSet
        Dim X_Ds_XML_Data As New DataSet
        Dim X_Sql As String = ""
        Dim X_Current_date_time As String = ""
        Dim X_Sqlerror As String = ""
        Dim X_Current_Date_Time_SERVER As String
        X_Current_Date_Time_SERVER = M_Proc_Get_Server_Date_And_Time()
        X_Current_date_time = M_Proc_Get_Server_Date_And_Time()
        X_Ds_XML_Data = M_Proc_XML_TO_DataSet(pXML)
        X_Sql = " Update ThinkChatRequests "
        X_Sql = X_Sql & " set PickedUp=1"
        X_Sql = X_Sql & " ,DatePicked='" & X_Current_date_time & "'"
        X_Sql = X_Sql & "  where [To]='" & pUserName.Trim.Replace("'", "''") & "'"
        X_Sql = X_Sql & " and [From]= '" & X_Ds_XML_Data.Tables(0).Rows(0).Item("TO").ToString.Trim.Replace("'", "''") & "'"
        ExecuteSQL(X_Sql, X_Sqlerror)
        X_Sql = " Update ThinkChatUsers Set Note='GetMSg'"
        X_Sql = X_Sql & "  , LastUpdated='" & X_Current_date_time & "'"
        X_Sql = X_Sql & " , LastUser='" & pUserName.Trim.Replace("'", "''") & "'"
        X_Sql = X_Sql & " , StatusID=2"
        X_Sql = X_Sql & " where UserName='" & pUserName.Trim.Replace("'", "''") & "'"
        ' Only a caller already marked idle is revived; a caller with any other status keeps it.
        X_Sql = X_Sql & " and StatusID=0"
        ExecuteSQL(X_Sql, X_Sqlerror)
        X_Sql = "	SELECT [From],[To], [Message], [ToStatusID], [SentOn], [ID] as msgID"
        X_Sql = X_Sql & " From  ThinkChatMessage "
        ' FROM_DATE is compared as a quoted literal without trimming, so the database must convert
        ' it to the SentOn type.
        X_Sql = X_Sql & " Where SentOn >='" & X_Ds_XML_Data.Tables(0).Rows(0).Item("FROM_DATE").ToString.Replace("'", "''") & "' "
        ' A blank or non-numeric LAST_ID gives Val 0, returning every ID above 0; with LAST_ID 40,
        ' only IDs 41 and above are returned.
        X_Sql = X_Sql & " And [ID] > " & Val(X_Ds_XML_Data.Tables(0).Rows(0).Item("LAST_ID").ToString)
        X_Sql = X_Sql & "  And  (([From]='" & pUserName.Trim.Replace("'", "''") & "'"
        X_Sql = X_Sql & " and [To]= '" & X_Ds_XML_Data.Tables(0).Rows(0).Item("TO").ToString.Trim.Replace("'", "''") & "')"
        X_Sql = X_Sql & " Or ([To]='" & pUserName.Trim.Replace("'", "''") & "'"
        X_Sql = X_Sql & " and [From]='" & X_Ds_XML_Data.Tables(0).Rows(0).Item("TO").ToString.Trim.Replace("'", "''") & "'))"
        ' Ascending order puts the largest ID last, and sending that ID as LAST_ID on the next
        ' call excludes every row already returned.
        X_Sql = X_Sql & " Order By [ID] Asc"
        X_Ds_Temp = GetDataSet(X_Sql, X_Sqlerror)
        Return X_Ds_Temp
    End Function

    Private Function M_Proc_ThinkChat_ThinkChatUpdateStatus(ByVal pXML As String, ByVal pUserName As String, ByVal pDeviceID As String) As DataSet
        Dim X_Ds_LOCAL As New DataSet
        Dim X_Ds_Temp As New DataSet
        Dim X_Ds_XML_Data As New DataSet
        Dim X_Sql As String = ""
        Dim X_Current_date_time As String = ""
        Dim X_Sqlerror As String = ""
        Dim X_Current_Date_Time_Server As String
        X_Current_Date_Time_Server = M_Proc_Get_Server_Date_And_Time()
        X_Current_date_time = M_Proc_Get_Server_Date_And_Time()
        X_Ds_XML_Data = M_Proc_XML_TO_DataSet(pXML)
        X_Sql = "update ThinkChatUsers "
        X_Sql = X_Sql & " set StatusID=a.STATUS_ID"
        X_Sql = X_Sql & " , Note=a.NOTE"
        X_Sql = X_Sql & " ,msg=(case when a.MSG='#DAR_SYS_SAC_MSG#' then ThinkChatUsers.msg else a.MSG End) "
        X_Sql = X_Sql & " ,LastUpdated ='" & X_Current_date_time & "'"
        X_Sql = X_Sql & " ,LastUser = @pUserName from  #tempXML a"
        X_Sql = X_Sql & " where UserName = '" & pUserName.Trim.Replace("'", "''") & "'"

        Return Nothing
    End Function

End Class
