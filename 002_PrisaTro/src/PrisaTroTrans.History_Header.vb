' Writes audit rows into a history table whose name is the source table name with "_HS" appended.
' Each matching source row is copied there together with an action number, the action mode, client
' machine details, user names and a client timestamp. Both functions follow the same steps. First
' they settle the action number, then read the history table's column layout, then build and run
' one INSERT ... SELECT. They return the action number, or 0 with X_Error set.
Imports DormeFenLib001
Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' X_Filteration is a raw SQL condition inserted as is into both the max lookup and the copying
    ''' select, so it must be valid against both the source and the history table. An X_Action_No of
    ''' 0 asks for a new number, and any other value is used unchanged.
    ''' </summary>
    Private Function Insert_InTo_History_Header(ByVal X_Table_Name As String, ByVal X_Action_Mode As String, ByVal X_Filteration As String, _
                                       ByRef X_Error As String, ByVal X_Action_No As Integer) As Long
        Dim P_Trans_Ref_No As Long = 0
        Dim I_Query As String
        Dim M_Fields As String
        Dim M_Where As String
        Dim P_TOT As Object
        Dim M_Rec_No As Integer
        Dim M_Sql_Query As String
        Dim M_DS As New DataSet
        Dim M_TABLE_HS As String = Trim(X_Table_Name) + "_HS"
        ' When the max is NULL (no history rows for the filter), ToString gives "" and the number
        ' is 1. A max of 0 also gives 1. Any other max is passed as text to GenerateNewRefNo.
        If X_Action_No = 0 Then
            M_Sql_Query = "select max(HS_Action_No) from " + M_TABLE_HS + " where  " + X_Filteration
            M_DS = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Query, X_Error)
            ' On a failed read the function returns 0 at once, and X_Error keeps the message.
            If X_Error.Trim <> "" Then Insert_InTo_History_Header = 0 : Exit Function
            If M_DS.Tables(0).Rows(0).Item(0).ToString <> "" Then
                If Val(M_DS.Tables(0).Rows(0).Item(0).ToString) = 0 Then
                    M_Rec_No = 1
                Else
                    M_Rec_No = GenerateNewRefNo(M_DS.Tables(0).Rows(0).Item(0).ToString)
                End If
            Else
                M_Rec_No = 1
            End If
        Else
            M_Rec_No = X_Action_No
        End If
        ' M_Fields and the values in M_Where must stay in the same order. M_Where is not a WHERE
        ' clause but the literal value list appended to the select list. Text values have single
        ' quotes doubled, while M_Rec_No goes in unquoted.
        M_Fields = "HS_Action_No,HS_Action_Mode,HS_Computer_Name,HS_Computer_IP,HS_Computer_MAC_ID,HS_Window_User_Name,HS_IXBEVO_User_Name,HS_TRANS_CLIENTPC_DATE"
        M_Where = M_Rec_No & ",'" & Replace(X_Action_Mode, "'", "''") & "','" & Replace(Trim(M_CLIENT_ComputerName), "'", "''") & "','" & Replace(M_CLIENT_Computer_IP, "'", "''") & "','" & Replace(M_CLIENT_MAC_ADDRESS, "'", "''") & "','" & Replace(M_CLIENT_Computer_User_Name, "'", "''") & "','" & Replace(M_User_Name, "'", "''") & "'"
        ' The client PC time is sent as text in the dd-MMM-yyyy hh:mm tt pattern, a 12-hour clock
        ' with AM/PM, to the minute.
        M_Where = M_Where & ",'" & Format(Now, "dd-MMM-yyyy hh:mm tt") & "'"

        ' The condition 1=-1 matches no rows, so only the column layout comes back.
        M_Sql_Query = "select * from " & M_TABLE_HS & " where 1=-1"
        M_DS = GetDataSet_FROM_CURRENT_SESSION(M_Sql_Query, X_Error)
        If X_Error.Trim <> "" Then Insert_InTo_History_Header = 0 : Exit Function
        I_Query = "insert into " & M_TABLE_HS & " ("
        P_TOT = ""
        ' Columns whose names contain "HS_" anywhere are skipped, because M_Fields supplies the
        ' audit columns. Every remaining name must also exist in the source table. Each kept name
        ' gets a trailing comma. For example, REF_NO, AMT and HS_Action_No give "REF_NO,AMT,", and
        ' that comma joins straight onto M_Fields and M_Where.
        For i As Int16 = 0 To M_DS.Tables(0).Columns.Count - 1
            If InStr(1, M_DS.Tables(0).Columns(i).ColumnName.ToString.Trim, "HS_") = 0 Then
                If M_DS.Tables(0).Columns(i).DataType Is GetType(System.String) Then
                    P_TOT = P_TOT & M_DS.Tables(0).Columns(i).ColumnName.ToString.Trim & ","
                Else
                    P_TOT = P_TOT & M_DS.Tables(0).Columns(i).ColumnName.ToString.Trim & ","
                End If
            End If
        Next
        I_Query = I_Query & P_TOT & M_Fields & ")"
        ' For these three tables, in DELETION mode only, a single source row is copied. Otherwise
        ' every matching row gets its own history row with the same action number. The table name
        ' is upper-cased before comparing, but the action mode is compared exactly.
        If (UCase(X_Table_Name) = "STOCK_ADJUSTMENT" Or UCase(X_Table_Name) = "JV" Or UCase(X_Table_Name) = "TBL_STKITEMS") And X_Action_Mode = "DELETION" Then
            I_Query = I_Query + " select TOP 1 " & P_TOT & M_Where & " from " & X_Table_Name & " where " & X_Filteration
        Else
            I_Query = I_Query + " select " & P_TOT & M_Where & " from " & X_Table_Name & " where " & X_Filteration
        End If

        ExecuteSQL_Current_Session(I_Query, X_Error)
        ' On failure the full insert text is appended to X_Error and 0 is returned.
        If X_Error.Trim <> "" Then
            X_Error = X_Error + vbCrLf + I_Query : P_Trans_Ref_No = 0
        Else
            M_DS.Dispose()
            P_Trans_Ref_No = M_Rec_No
        End If
        Insert_InTo_History_Header = P_Trans_Ref_No
    End Function

    ''' <summary>
    ''' The steps and result match Insert_InTo_History_Header. The only difference is that both
    ''' reads and the insert go through the _NEW session helpers, with True passed to each read.
    ''' </summary>
    Private Function Insert_InTo_History_Header_NEW(ByVal X_Table_Name As String, ByVal X_Action_Mode As String, ByVal X_Filteration As String, _
                                   ByRef X_Error As String, ByVal X_Action_No As Integer) As Long
        Dim P_Trans_Ref_No As Long = 0
        Dim I_Query As String
        Dim M_Fields As String
        Dim M_Where As String
        Dim P_TOT As Object
        Dim M_Rec_No As Integer
        Dim M_Sql_Query As String
        Dim M_DS As New DataSet
        Dim M_TABLE_HS As String = Trim(X_Table_Name) + "_HS"
        If X_Action_No = 0 Then
            M_Sql_Query = "select max(HS_Action_No) from " + M_TABLE_HS + " where  " + X_Filteration
            M_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(M_Sql_Query, X_Error, True)
            If X_Error.Trim <> "" Then Insert_InTo_History_Header_NEW = 0 : Exit Function
            If M_DS.Tables(0).Rows(0).Item(0).ToString <> "" Then
                If Val(M_DS.Tables(0).Rows(0).Item(0).ToString) = 0 Then
                    M_Rec_No = 1
                Else
                    M_Rec_No = GenerateNewRefNo(M_DS.Tables(0).Rows(0).Item(0).ToString)
                End If
            Else
                M_Rec_No = 1
            End If
        Else
            M_Rec_No = X_Action_No
        End If
        M_Fields = "HS_Action_No,HS_Action_Mode,HS_Computer_Name,HS_Computer_IP,HS_Computer_MAC_ID,HS_Window_User_Name,HS_IXBEVO_User_Name,HS_TRANS_CLIENTPC_DATE"
        M_Where = M_Rec_No & ",'" & Replace(X_Action_Mode, "'", "''") & "','" & Replace(Trim(M_CLIENT_ComputerName), "'", "''") & "','" & Replace(M_CLIENT_Computer_IP, "'", "''") & "','" & Replace(M_CLIENT_MAC_ADDRESS, "'", "''") & "','" & Replace(M_CLIENT_Computer_User_Name, "'", "''") & "','" & Replace(M_User_Name, "'", "''") & "'"
        M_Where = M_Where & ",'" & Format(Now, "dd-MMM-yyyy hh:mm tt") & "'"

        M_Sql_Query = "select * from " & M_TABLE_HS & " where 1=-1"
        M_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(M_Sql_Query, X_Error, True)
        If X_Error.Trim <> "" Then Insert_InTo_History_Header_NEW = 0 : Exit Function
        I_Query = "insert into " & M_TABLE_HS & " ("
        P_TOT = ""
        For i As Int16 = 0 To M_DS.Tables(0).Columns.Count - 1
            If InStr(1, M_DS.Tables(0).Columns(i).ColumnName.ToString.Trim, "HS_") = 0 Then
                If M_DS.Tables(0).Columns(i).DataType Is GetType(System.String) Then
                    P_TOT = P_TOT & M_DS.Tables(0).Columns(i).ColumnName.ToString.Trim & ","
                Else
                    P_TOT = P_TOT & M_DS.Tables(0).Columns(i).ColumnName.ToString.Trim & ","
                End If
            End If
        Next
        I_Query = I_Query & P_TOT & M_Fields & ")"
        If (UCase(X_Table_Name) = "STOCK_ADJUSTMENT" Or UCase(X_Table_Name) = "JV" Or UCase(X_Table_Name) = "TBL_STKITEMS") And X_Action_Mode = "DELETION" Then
            I_Query = I_Query + " select TOP 1 " & P_TOT & M_Where & " from " & X_Table_Name & " where " & X_Filteration
        Else
            I_Query = I_Query + " select " & P_TOT & M_Where & " from " & X_Table_Name & " where " & X_Filteration
        End If

        ExecuteSQL_Current_Session_NEW(I_Query, X_Error)
        If X_Error.Trim <> "" Then
            X_Error = X_Error + vbCrLf + I_Query : P_Trans_Ref_No = 0
        Else
            M_DS.Dispose()
            P_Trans_Ref_No = M_Rec_No
        End If
        Insert_InTo_History_Header_NEW = P_Trans_Ref_No
    End Function

End Class
