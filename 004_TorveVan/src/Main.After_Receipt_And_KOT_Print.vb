' Handles the steps after a sale is settled and prints kitchen order tickets (KOTs).
' Check_Cashier_LogIN only allows an operation when the logged-in user is also the active cashier.
' M_Proc_After_Receipt prints the receipt the configured number of times for the order mode. On a
' TAB station it sends a socket request instead of printing. On a PC it then shows tendered and
' return amounts on the pole display, in an optional dialog and on a second monitor.
' M_Proc_Print_KOT_BOSNIA fills per-machine SQL tables and prints tickets through PrintPage
' handlers, handing them printer, table, invoice and record number through module-level variables
' that must be set before each Print call.
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Partial Module Main




    ''' <summary>
    ''' Returns True only when the cashier ID equals the user ID. Otherwise it shows why and returns
    ''' False, so callers can stop the operation.
    ''' </summary>
    Public Function Check_Cashier_LogIN() As Boolean
        Dim p_MB As MsgBoxThinkSoft
        Dim S As String = ""
        ' The result is set to True first, so the early Exit Function on a matching ID returns
        ' True.
        Check_Cashier_LogIN = True
        If M_Cashier_ID = M_User_ID Then Exit Function

        ' A cashier ID of 0 means no cashier session has been opened. Any other mismatch means
        ' another user holds the counter, and both names are shown.
        If M_Cashier_ID = 0 Then
            p_MB = New MsgBoxThinkSoft(M_MsgBox_Title, "Please First log-in in cashier IN and start cash counter.......!", "", True)
            p_MB.ShowDialog() : p_MB.Dispose() : Check_Cashier_LogIN = False
        Else
            S = "Sorry....." & vbCrLf

            S = S & "User Login : " & M_User_Name & vbCrLf
            S = S & "Cashier Login : " & M_Cashier_Name
            p_MB = New MsgBoxThinkSoft(M_MsgBox_Title, S, "", True)
            p_MB.ShowDialog() : p_MB.Dispose() : Check_Cashier_LogIN = False
        End If

    End Function

    ''' <summary>
    ''' Delivery, Counter and Dine_IN each have their own receipt copy count in the station master.
    ''' When that count is above 0, the receipt prints that many times whatever Cmd_MB_Print says.
    ''' When it is 0, one copy prints only if the trimmed button text is "Print". Any other mode
    ''' prints exactly once. For example, Counter_PrintCopy_RECEIPT = 2 gives two passes of the
    ''' loop.
    ''' </summary>
    Public Sub M_Proc_After_Receipt(ByVal XX_Invoice_No As Long, ByVal Cmd_MB_Print As String, ByVal XX_Net_Amt As Double, ByVal XCTRN As Integer, ByVal X_Print_Required As Boolean)
        Dim S, XStr As String
        XStr = "" : S = "" : Dim DsX As New DataSet
        Dim Str_Tender As String = "" : Dim Str_Return As String = ""
        If M_Mode_Type = Mode_Type.Delivery Or M_Mode_Type = Mode_Type.Counter Or M_Mode_Type = Mode_Type.Dine_IN Then
            If M_Mode_Type = Mode_Type.Delivery Then
                If M_FI_StationMaster.Delivery_PrintCopy_RECEIPT > 0 Then
                    For M_ii As Int16 = 1 To M_FI_StationMaster.Delivery_PrintCopy_RECEIPT
                        ' On a TAB station the print is delegated: the receipt number is stored in
                        ' M_TCP_IP_PASS_RECEIPT_NO and sent with the tab information as an
                        ' RQ_FI_RECEIPT_PRINT request. X_Print_Required is not checked on this
                        ' path, only on the local one.
                        If M_FI_StationMaster.StationType = "TAB" Then
                            Dim p_DataSet As New DataSet
                            p_DataSet = GetTabInformation()
                            M_TCP_IP_PASS_RECEIPT_NO = Val(XX_Invoice_No)
                            GetDataFromSocket_NEW("RQ_FI_RECEIPT_PRINT", p_DataSet, Nothing, 8, 4, M_TCP_IP_PASS_RECEIPT_NO.ToString.Trim, "Receipt Print")
                        Else
                            If X_Print_Required Then M_Proc_Print_Receipt(XX_Invoice_No)
                        End If
                    Next
                Else

                    ' With no copy count configured, the caller's button text decides whether a
                    ' single copy is printed.
                    If Cmd_MB_Print.Trim = "Print" Then
                        If M_FI_StationMaster.StationType = "TAB" Then
                            Dim p_DataSet As New DataSet
                            p_DataSet = GetTabInformation()
                            M_TCP_IP_PASS_RECEIPT_NO = Val(XX_Invoice_No)
                            GetDataFromSocket_NEW("RQ_FI_RECEIPT_PRINT", p_DataSet, Nothing, 8, 4, M_TCP_IP_PASS_RECEIPT_NO.ToString.Trim, "Receipt Print")
                        Else
                            If X_Print_Required Then M_Proc_Print_Receipt(XX_Invoice_No)
                        End If
                    End If
                End If
            End If

            ' Same pattern as delivery, driven by the counter copy count.
            If M_Mode_Type = Mode_Type.Counter Then
                If M_FI_StationMaster.Counter_PrintCopy_RECEIPT > 0 Then
                    For M_ii As Int16 = 1 To M_FI_StationMaster.Counter_PrintCopy_RECEIPT
                        If M_FI_StationMaster.StationType = "TAB" Then
                            Dim p_DataSet As New DataSet
                            p_DataSet = GetTabInformation()
                            M_TCP_IP_PASS_RECEIPT_NO = Val(XX_Invoice_No)
                            GetDataFromSocket_NEW("RQ_FI_RECEIPT_PRINT", p_DataSet, Nothing, 8, 4, M_TCP_IP_PASS_RECEIPT_NO.ToString.Trim, "Receipt Print")
                        Else
                            If X_Print_Required Then M_Proc_Print_Receipt(XX_Invoice_No)
                        End If
                    Next
                Else

                    If Cmd_MB_Print.Trim = "Print" Then
                        If M_FI_StationMaster.StationType = "TAB" Then
                            Dim p_DataSet As New DataSet
                            p_DataSet = GetTabInformation()
                            M_TCP_IP_PASS_RECEIPT_NO = Val(XX_Invoice_No)
                            GetDataFromSocket_NEW("RQ_FI_RECEIPT_PRINT", p_DataSet, Nothing, 8, 4, M_TCP_IP_PASS_RECEIPT_NO.ToString.Trim, "Receipt Print")
                        Else
                            If X_Print_Required Then M_Proc_Print_Receipt(XX_Invoice_No)
                        End If
                    End If
                End If
            End If

            ' Same pattern again, driven by the dine-in copy count.
            If M_Mode_Type = Mode_Type.Dine_IN Then
                If M_FI_StationMaster.Dine_IN_PrintCopy_RECEIPT > 0 Then
                    For M_ii As Int16 = 1 To M_FI_StationMaster.Dine_IN_PrintCopy_RECEIPT
                        If M_FI_StationMaster.StationType = "TAB" Then
                            Dim p_DataSet As New DataSet
                            p_DataSet = GetTabInformation()
                            M_TCP_IP_PASS_RECEIPT_NO = Val(XX_Invoice_No)
                            GetDataFromSocket_NEW("RQ_FI_RECEIPT_PRINT", p_DataSet, Nothing, 8, 4, M_TCP_IP_PASS_RECEIPT_NO.ToString.Trim, "Receipt Print")
                        Else
                            If X_Print_Required Then M_Proc_Print_Receipt(XX_Invoice_No)
                        End If
                    Next
                Else

                    If Cmd_MB_Print.Trim = "Print" Then
                        If M_FI_StationMaster.StationType = "TAB" Then
                            Dim p_DataSet As New DataSet
                            p_DataSet = GetTabInformation()
                            M_TCP_IP_PASS_RECEIPT_NO = Val(XX_Invoice_No)
                            GetDataFromSocket_NEW("RQ_FI_RECEIPT_PRINT", p_DataSet, Nothing, 8, 4, M_TCP_IP_PASS_RECEIPT_NO.ToString.Trim, "Receipt Print")
                        Else
                            If X_Print_Required Then M_Proc_Print_Receipt(XX_Invoice_No)
                        End If
                    End If
                End If
            End If
        Else
            ' Modes other than the three above print once, with no copy count or button check.
            If M_FI_StationMaster.StationType = "TAB" Then
                Dim p_DataSet As New DataSet
                p_DataSet = GetTabInformation()
                M_TCP_IP_PASS_RECEIPT_NO = Val(XX_Invoice_No)
                GetDataFromSocket_NEW("RQ_FI_RECEIPT_PRINT", p_DataSet, Nothing, 8, 4, M_TCP_IP_PASS_RECEIPT_NO.ToString.Trim, "Receipt Print")
            Else
                If X_Print_Required Then M_Proc_Print_Receipt(XX_Invoice_No)
            End If
        End If

        ' Demo handling runs only while the license button is visible and the caller passed XCTRN
        ' = 0.
        If M_Frm_Main_Entry.Cmd_MB_Register_License.Visible = True Then
            If XCTRN = 0 Then
                M_Demo_Module(M_Frm_Main_Entry.Cmd_MB_Register_License, True)
            End If
        End If

        ' The change display applies only to PC stations. It sums every settlement row of the
        ' invoice, so split payments are totalled together.
        If M_FI_StationMaster.StationType = "PC" Then
            XStr = "select  sum(BC_Amount_Tendered) as [Tendered_Amt],sum(BC_AmountPaid) as [Paid_Amt] from FI_Payment_SETTLED where Invoice_ID=" & XX_Invoice_No
            DsX = GetDataSet(XStr, S)

            ' An empty S means the query ran without error. Otherwise the display steps are
            ' skipped quietly.
            If S.Trim = "" Then
                If DsX.Tables(0).Rows.Count > 0 Then
                    ' Pole display line one shows "B" plus the net amount and "P" plus the
                    ' tendered amount, with company Decimals and no digit grouping. For example,
                    ' net 95, tendered 100 and paid 95 with 2 decimals give "B95.00 P100.00 " and
                    ' "Ret.A. 5.00 ".
                    Str_Tender = "B" & FormatNumber(XX_Net_Amt, M_Company_Data.Decimals, TriState.False).Trim & " "
                    Str_Tender = Str_Tender & "P" & FormatNumber(DsX.Tables(0).Rows(0).Item("Tendered_Amt"), M_Company_Data.Decimals, TriState.False).Trim & " "

                    ' The return amount is tendered minus paid, formatted with digit grouping.
                    Str_Return = "Ret.A. " & FormatNumber(DsX.Tables(0).Rows(0).Item("Tendered_Amt") - DsX.Tables(0).Rows(0).Item("Paid_Amt"), M_Company_Data.Decimals, TriState.True).Trim & " "

                    M_Pole_Display_Write_Message(Str_Tender, Str_Return, S)

                    ' The return dialog appears only when the flag is on and the tendered amount
                    ' differs from the net bill, so exact payments skip it. It formats with
                    ' Rate_Decimal rather than Decimals and passes 30 to the message box.
                    If M_Cashier_IN_Return_Amount_Screen = True Then
                        If DsX.Tables(0).Rows(0).Item("Tendered_Amt") <> XX_Net_Amt Then
                            Str_Tender = "Net Bill Amount : " & FormatNumber(XX_Net_Amt, M_Company_Data.Rate_Decimal, TriState.True) & vbCrLf & vbCrLf
                            Str_Tender = Str_Tender & "Tendered Amount : " & FormatNumber(DsX.Tables(0).Rows(0).Item("Tendered_Amt"), M_Company_Data.Rate_Decimal, TriState.True) & vbCrLf & vbCrLf

                            Str_Tender = Str_Tender & "Return   Amount : " & FormatNumber(DsX.Tables(0).Rows(0).Item("Tendered_Amt") - DsX.Tables(0).Rows(0).Item("Paid_Amt"), M_Company_Data.Rate_Decimal, TriState.True).Trim & vbCrLf & vbCrLf

                            Dim p_MB As New MsgBoxThinkSoft(M_MsgBox_Title, Str_Tender, "", True, 30)
                            p_MB.ShowDialog() : p_MB.Dispose()

                        End If
                    End If

                    ' The second screen receives net, tendered and return amounts in that order.
                    If M_Second_Monitor_Available Then
                        Frm_Second_Screen.Execute_Receipt(XX_Net_Amt, DsX.Tables(0).Rows(0).Item("Tendered_Amt"), DsX.Tables(0).Rows(0).Item("Tendered_Amt") - DsX.Tables(0).Rows(0).Item("Paid_Amt"))
                    End If
                End If
            End If
            ' Disposed only inside the PC branch, where it was filled.
            DsX.Dispose() : DsX = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Serialises every table of the dataset to one XML string through DataSet.GetXml.
    ''' </summary>
    Public Function M_Proc_DataTable_XML(ByVal X_DataSet As DataSet) As String

        M_Proc_DataTable_XML = X_DataSet.GetXml

    End Function


    ''' <summary>
    ''' Prints a KOT in several passes. Tickets go to each kitchen printer other than KABAB, and
    ''' then one ticket to KABAB for each unit ordered. Print_KOT03 then runs for the P1 to P5
    ''' columns. Shared module variables tell the PrintPage handlers what to print.
    ''' </summary>
    Public Sub M_Proc_Print_KOT_BOSNIA(ByVal XX_KOT_No As String, ByVal X_Request_From_PDT As Boolean)
        Dim DsX As New DataSet
        Dim XStr, S As String
        XStr = "" : S = "" : Dim DsY As New DataSet

        'Fill All Records in Temp table as Per Menu Hierarchy
        XStr = "select distinct Printer_Name from Kitchen_Master where kitchen_no in (select distinct kitchen_no from fi_giisftr a, fi_itmmast b where a.itemid= b.itemid and kotno=" & Val(XX_KOT_No) & ")"
        ' Finds the printers of the kitchens that the KOT's items belong to. Nothing prints when
        ' there is no such printer or when the only one is "NA" in any case. "NA" mixed with real
        ' printers still proceeds.
        Dim DsVerifyPrinters As DataSet = GetDataSet(XStr, S)
        If DsVerifyPrinters.Tables(0).Rows.Count = 0 Then
            Exit Sub
        ElseIf DsVerifyPrinters.Tables(0).Rows.Count = 1 Then
            If DsVerifyPrinters.Tables(0).Rows(0).Item(0).ToString.ToUpper = "NA" Then
                Exit Sub
            End If
        End If

        ' The handlers read the PDT flag from this module-level copy.
        XXX_Request_From_PDT = X_Request_From_PDT
        Dim p_PrinterSettings As New Printing.PrinterSettings
        ' The first line's REF_NO becomes XXX_Invoice_No. A query error or a KOT with no lines
        ' shows a message and stops before any table is built.
        XStr = "SELECT TOP 1 REF_NO FROM FI_GIISFTR WHERE KOTNO=" & Val(XX_KOT_No)
        DsX = GetDataSet(XStr, S)

        If S.Trim <> "" Then
            Dim MB As New MsgBoxThinkSoft(M_MsgBox_Title, S.Trim, "", True)
            MB.ShowDialog() : MB.Dispose()
            Exit Sub
        End If


        If DsX.Tables(0).Rows.Count = 0 Then
            Dim MB As New MsgBoxThinkSoft(M_MsgBox_Title, "KOT : " & XX_KOT_No & " not available.....!", "", True)
            MB.ShowDialog() : MB.Dispose()
            Exit Sub
        End If
        XXX_Invoice_No = DsX.Tables(0).Rows(0).Item("REF_NO").ToString.Trim

        ' The table name comes from the machine name with dashes and commas removed, so each
        ' workstation gets its own table. For example, "POS-01" becomes "POS01_KOT".
        Dim temp_Tbl_Nm_KOT As String = My.Computer.Name.Trim.Replace("-", "").Replace(",", "") & "_KOT"

        ' This must run before any select on the table below, because it creates and fills the
        ' rows they read.
        Pre_Proce_For_KOT_Printing(XX_KOT_No, temp_Tbl_Nm_KOT)
        XXX_KOT_Table_Name = temp_Tbl_Nm_KOT
        XStr = "select * from " & temp_Tbl_Nm_KOT & " ORDER BY Printer_Name,Record_no "

        Dim Ds_Print As DataSet = GetDataSet(XStr, S)
        If Ds_Print.Tables(0).Rows.Count = 0 Then
            If XXX_Request_From_PDT = False Then
            End If
        End If

        ' One print job per distinct non-KABAB printer. XXX_KOT_Printer_Name is set before Print
        ' so M_Proc_Print_KOT_01 can tell which printer the page is for.
        XStr = "select distinct Printer_name from " & temp_Tbl_Nm_KOT & " WHERE  Printer_name <> 'KABAB'"
        Ds_Print = GetDataSet(XStr, S)

        For m_ii As Int16 = 0 To Ds_Print.Tables(0).Rows.Count - 1

            Try
                Dim m_Print1 As New Printing.PrintDocument
                AddHandler m_Print1.PrintPage, AddressOf M_Proc_Print_KOT_01
                XXX_KOT_Printer_Name = Ds_Print.Tables(0).Rows(m_ii).Item("Printer_Name").ToString.Trim
                m_Print1.PrinterSettings.PrinterName = XXX_KOT_Printer_Name.Trim
                m_Print1.Print()
            Catch ex As Exception
                Dim MB As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
                MB.ShowDialog() : MB.Dispose()
            End Try
        Next

        ' A second per-machine table holds the KABAB lines, one row per unit.
        Dim temp_Tbl_Nm_KOT_BOSNIA As String = My.Computer.Name.Trim.Replace("-", "").Replace(",", "") & "_KOT_BOSNIA"
        XXX_KOT_Table_Name_BOSNIA = temp_Tbl_Nm_KOT_BOSNIA

        ' The old table is dropped, and SELECT INTO with the always-false 1<>1 then copies only
        ' the column layout of the KOT table. Errors go into S and are not checked, so the drop on
        ' a first run does not stop the method.
        XStr = "drop table " & XXX_KOT_Table_Name_BOSNIA
        ExecuteSQL(XStr, S)
        XStr = "SELECT * INTO " & XXX_KOT_Table_Name_BOSNIA & " FROM " & temp_Tbl_Nm_KOT & " WHERE  1<>1 "
        ExecuteSQL(XStr, S)
        ' The P1 to P5, tax, party, amount and time columns are removed, leaving the columns that
        ' the INSERT below fills.
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column P1"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column P2"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column P3"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column P4"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column P5"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column SubPriter"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column Tax01_Per"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column Tax02_Per"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column PARTY_CD"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column Party_Detail_Party_cd"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column Discount_Amount"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column TOTAL_VALUE"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column CLEARED_AMOUNT"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column CLEARED_AMOUNT"
        ExecuteSQL(XStr, S)
        XStr = "alter table " & XXX_KOT_Table_Name_BOSNIA & " drop column FTR_REF_TIME"
        ExecuteSQL(XStr, S)

        ' Each KABAB line is expanded into one row per unit of its absolute quantity. J_II gives
        ' those rows a fresh Record_No, counting from 1 across all lines. For example, QTY 3 then
        ' QTY -2 give five rows, Record_No 1 to 5, with QTY 1, 1, 1, -1, -1.
        XStr = "SELECT * FROM " & temp_Tbl_Nm_KOT & " WHERE  Printer_name = 'KABAB'"
        Ds_Print = GetDataSet(XStr, S)
        Dim J_II As Integer = 1
        For M_ii As Integer = 0 To Ds_Print.Tables(0).Rows.Count - 1
            ' A quantity of 0 adds no rows. The sign is dropped here and restored in the QTY value
            ' below.
            Dim temp_QTY As Integer = Math.Abs(Val(Ds_Print.Tables(0).Rows(M_ii).Item("QTY")))
            For M_J As Integer = 1 To temp_QTY
                ' Text values have single quotes doubled to stay valid SQL literals. Numeric
                ' values pass through Val, so blank or non-numeric text becomes 0.
                XStr = "INSERT INTO " & XXX_KOT_Table_Name_BOSNIA & "(REF_NO,REF_DATE,StationID,StationName,userID,userName,PAX,D_C_P_REF_NO,D_C_P_MODE,ITEM_CD,Record_No,FTR_REF_DATE,QTY,UNIT,Rate,item_desc,KOTNO,StationID2,StationName2,userID2,userName2,Printer_Name,BAR_NONBAR,Print_Copy_No,Finish,OrderType,Bill_Note,Desc_other_Language) VALUES("
                XStr = XStr & Val(Ds_Print.Tables(0).Rows(M_ii).Item("REF_NO").ToString.Trim)
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("REF_DATE").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & "," & Val(Ds_Print.Tables(0).Rows(M_ii).Item("StationID").ToString.Trim)
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("StationName").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & "," & Val(Ds_Print.Tables(0).Rows(M_ii).Item("userID").ToString.Trim)
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("userName").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & "," & Val(Ds_Print.Tables(0).Rows(M_ii).Item("PAX").ToString.Trim)
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("D_C_P_REF_NO").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("D_C_P_MODE").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & "," & J_II
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("FTR_REF_DATE").ToString.Trim.Replace("'", "''") & "'"

                ' Each unit row carries 1 or -1, keeping the sign of the original quantity so
                ' cancellations still print as negatives.
                If Val(Ds_Print.Tables(0).Rows(M_ii).Item("QTY")) > 0 Then
                    XStr = XStr & ",1"
                Else
                    XStr = XStr & ",-1"
                End If

                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("UNIT").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & "," & Val(Ds_Print.Tables(0).Rows(M_ii).Item("RATE").ToString.Trim)
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("item_desc").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & "," & Val(Ds_Print.Tables(0).Rows(M_ii).Item("KOTNO").ToString.Trim)
                XStr = XStr & "," & Val(Ds_Print.Tables(0).Rows(M_ii).Item("StationID2").ToString.Trim)
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("StationName2").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & "," & Val(Ds_Print.Tables(0).Rows(M_ii).Item("userID2").ToString.Trim)
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("userName2").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("Printer_Name").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("BAR_NONBAR").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & "," & Val(Ds_Print.Tables(0).Rows(M_ii).Item("Print_Copy_No").ToString.Trim)
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("Finish").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & "," & Val(Ds_Print.Tables(0).Rows(M_ii).Item("OrderType").ToString.Trim)
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("Bill_Note").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & ",'" & Ds_Print.Tables(0).Rows(M_ii).Item("Desc_other_Language").ToString.Trim.Replace("'", "''") & "'"
                XStr = XStr & ")"
                ExecuteSQL(XStr, S)
                J_II = J_II + 1
            Next
        Next

        ' Selecting distinct Record_no gives one print job per unit row, so each unit gets its own
        ' ticket.
        XStr = "select distinct Printer_name,Record_no from " & temp_Tbl_Nm_KOT_BOSNIA & " WHERE  Printer_name = 'KABAB'"
        Ds_Print = GetDataSet(XStr, S)

        For m_ii As Int16 = 0 To Ds_Print.Tables(0).Rows.Count - 1
            ' Set before Print so M_Proc_Print_KOT_01_BOSNIA can tell which unit row the page is
            ' for.
            M_Proc_Print_KOT_01_Record_no = Ds_Print.Tables(0).Rows(m_ii).Item("Record_no")
            Try
                Dim m_Print1 As New Printing.PrintDocument
                AddHandler m_Print1.PrintPage, AddressOf M_Proc_Print_KOT_01_BOSNIA
                XXX_KOT_Printer_Name = Ds_Print.Tables(0).Rows(m_ii).Item("Printer_Name").ToString.Trim
                m_Print1.PrinterSettings.PrinterName = XXX_KOT_Printer_Name.Trim
                m_Print1.Print()
            Catch ex As Exception
                Dim MB As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
                MB.ShowDialog() : MB.Dispose()
            End Try
        Next

        ' These passes read the original KOT table, which still has the P1 to P5 columns dropped
        ' from the unit table.
        Print_KOT03(temp_Tbl_Nm_KOT, "P1")
        Print_KOT03(temp_Tbl_Nm_KOT, "P2")
        Print_KOT03(temp_Tbl_Nm_KOT, "P3")
        Print_KOT03(temp_Tbl_Nm_KOT, "P4")
        Print_KOT03(temp_Tbl_Nm_KOT, "P5")

    End Sub


End Module
