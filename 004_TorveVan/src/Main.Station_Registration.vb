' Registers this computer's station in FI_StationMaster under its configured station name. TAB
' stations send each query through the TCP server, and other stations query the database directly.
' The code first checks for duplicate rows of the name, then looks up the name's row. If there is
' none, it derives the next StationID from the current maximum and inserts a row with default
' settings. The resulting StationID is written back into M_FI_StationMaster.
Imports System.Data.SqlClient

Partial Module Main
    Private Sub Check_Record_IN_Station_ID()
        Dim Tstr As String = ""
        Dim SQL As String = ""
        Dim Lc_Error_Message As String = ""
        Dim MyDataSet As New DataSet
        ' Val yields a Double that is narrowed into this Int16, so a maximum StationID of 32767 or
        ' more raises an overflow when the next number is computed.
        Dim New_Autonumber As Int16 = 0

        'Check Same Name
        SQL = "SELECT StationName FROM FI_StationMaster WHERE StationName='" & M_FI_StationMaster.StationName.Trim.Replace("'", "''") & "'"
        If M_FI_StationMaster.StationType = "TAB" Then
            M_TCP_IP_PASS_QUERY = SQL
            ' For TAB stations a failed TCP query ends the application at once; on success the
            ' result lands in MyDataSet through the ByRef argument.
            If GetDataSet_FROM_TCPSERVER(SQL, MyDataSet, True, Nothing) Then

            Else
                End
            End If
        Else
            MyDataSet = GetDataSet(SQL, Lc_Error_Message, "", True)
        End If
        ' Only two or more rows count as duplicates; exactly one row is the normal
        ' already-registered case handled below.
        If MyDataSet.Tables(0).Rows.Count > 1 Then
            Lc_Error_Message = "StationName : " & M_FI_StationMaster.StationName.Trim & " already define at Computer : " & M_ComputerName.Trim & vbCrLf & _
                "Please Configure file POS.INI at Application Folder and give new Station Name"
            Dim Msg As New MsgBoxThinkSoft(M_MsgBox_Title, "Duplicate Station Name found., Do you want to remove all for refresh DB....?", "YesNo", True, 0, True)
            Msg.ShowDialog()
            ' Yes deletes every row with this name so the next start can register afresh; after
            ' either answer the application ends.
            If Msg.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
                SQL = "delete from FI_StationMaster WHERE StationName='" & M_FI_StationMaster.StationName.Trim.Replace("'", "''") & "' "
                ExecuteSQL(SQL, Lc_Error_Message)
            End If
            Msg.Dispose()
            End
        End If

        ' Zero rows here means this station name is being registered for the first time.
        SQL = "SELECT ComputerName,StationID FROM FI_StationMaster "
        SQL = SQL & "WHERE StationName ='" & M_FI_StationMaster.StationName.Replace("'", "''") & "'"

        If M_FI_StationMaster.StationType = "TAB" Then
            M_TCP_IP_PASS_QUERY = SQL
            If GetDataSet_FROM_TCPSERVER(SQL, MyDataSet, True, Nothing) Then

            Else
                End
            End If
        Else
            MyDataSet = GetDataSet(SQL, Lc_Error_Message, "", True)
        End If

        If MyDataSet.Tables(0).Rows.Count = 0 Then
            'Insert Record
            SQL = "select max(StationID) from FI_StationMaster"
            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = SQL
                If GetDataSet_FROM_TCPSERVER(SQL, MyDataSet, True, Nothing) Then

                Else
                    End
                End If
            Else
                MyDataSet = GetDataSet(SQL, Lc_Error_Message, "", True)
            End If

            If MyDataSet.Tables(0).Rows.Count > 0 Then
                If Val(MyDataSet.Tables(0).Rows(0)(0).ToString.Trim) > 0 Then
                    New_Autonumber = Val(MyDataSet.Tables(0).Rows(0)(0).ToString.Trim) + 1
                Else
                    New_Autonumber = 1
                End If
            Else
                New_Autonumber = 1
            End If

            SQL = "SELECT StationID FROM  FI_StationMaster "
            SQL = SQL & "WHERE ComputerName ='" & M_ComputerName.Trim.Replace("'", "''") & "' "
            SQL = SQL & "AND StationName <>'" & M_FI_StationMaster.StationName.Replace("'", "''") & "'"

            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = SQL
                If GetDataSet_FROM_TCPSERVER(SQL, MyDataSet, True, Nothing) Then

                End If
            Else
                MyDataSet = GetDataSet(SQL, Lc_Error_Message, "", True)
            End If

            If MyDataSet.Tables(0).Rows.Count > 0 Then
            End If

            SQL = "insert into FI_StationMaster( "
            SQL = SQL & " StationID "
            SQL = SQL & ",StationName "
            SQL = SQL & ",ComputerName "
            SQL = SQL & ",ReceiptPrinterType "
            SQL = SQL & ",ReceiptPrinterName "
            SQL = SQL & ",CashDrawerAttached "
            SQL = SQL & ",ReportPrinterName "
            SQL = SQL & ",BarPrinterName "
            SQL = SQL & ",PoleDisplayCommPort "
            SQL = SQL & ",PoleDisplayWelcomeMessage1 "
            SQL = SQL & ",PoleDisplayWelcomeMessage2 "
            SQL = SQL & ",CallerIDCommPort  "
            SQL = SQL & ",Counter_PrintCopy"
            SQL = SQL & ",Delivery_PrintCopy"
            SQL = SQL & ",Counter_PrintCopy_RECEIPT"
            SQL = SQL & ",Delivery_PrintCopy_RECEIPT"
            SQL = SQL & ",Dine_IN_PrintCopy_RECEIPT"
            SQL = SQL & ",Numbers_Of_Counter "
            SQL = SQL & ",Default_PassWord_Screen"
            SQL = SQL & ") values ("

            ' Values follow the column list: blanks for the printer, drawer, pole display and
            ' caller-ID fields, then 1, 1, 1, 1 and 0 for the print-copy columns, 36 counters and
            ' the 'Key Pad' password screen.
            SQL = SQL & CStr(New_Autonumber)
            SQL = SQL & ",'" & M_FI_StationMaster.StationName.Trim.Replace("'", "''") & "'"
            SQL = SQL & ",'" & M_ComputerName.Replace("'", "''") & "'"
            SQL = SQL & ",' '"
            SQL = SQL & ",' '"
            SQL = SQL & ",' '"
            SQL = SQL & ",' '"
            SQL = SQL & ",' '"
            SQL = SQL & ",' '"
            SQL = SQL & ",' '"
            SQL = SQL & ",' '"
            SQL = SQL & ",' '"
            SQL = SQL & ",1"
            SQL = SQL & ",1"
            SQL = SQL & ",1"
            SQL = SQL & ",1"
            SQL = SQL & ",0"
            SQL = SQL & ",36"
            SQL = SQL & ",'Key Pad'"
            SQL = SQL & ")"

            ' Cleared first so that only an error from this insert ends the application.
            Lc_Error_Message = ""
            ExecuteSQL(SQL, Lc_Error_Message)
            If Lc_Error_Message.Trim <> "" Then
                MsgBox(Lc_Error_Message, MsgBoxStyle.Critical, M_MsgBox_Title)
                End
            End If
            M_FI_StationMaster.StationID = New_Autonumber
        Else
            ' An existing registration reuses the StationID from the first matching row.
            M_FI_StationMaster.StationID = MyDataSet.Tables(0).Rows(0).Item("StationID").ToString.Trim
        End If
    End Sub
End Module
