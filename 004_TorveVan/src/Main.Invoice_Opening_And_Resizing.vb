' Opens sale invoices for each order mode and scales forms and their controls to the screen.
' M_Proc_Invoice sets the global M_Mode_Type and gets a key for the mode: a table, counter,
' driver, staff code or fixed text. It then looks for open headers in FI_giishead and lets the
' user resume one or start a new one. M_Proc_Invoice_New reads that global mode, works out the
' guest count and caption, and may claim a pending caller request. It then opens
' Frm_Sale_Transactions and repeats while M_Settle_By_Cash_Button stays True. Resize_Form and
' Resize_Form_Second size a form and call Proc_Form_Resizing, which walks every nested control
' with the global ratios.
Option Compare Binary
Imports C1.Win.C1FlexGrid
Imports ThinkSoftLib001
Imports System.Drawing.Printing




Imports System.Security.Cryptography

Partial Module Main


#Region "COMPUTER LOGIN"
#End Region

#Region "PROCEDURES AND FUNCTIONS"

#Region "INSERT NEW INVOICE"
    ''' <summary>
    ''' Opens the sale form on invoice number 0, which starts a new invoice. It reads M_Mode_Type,
    ''' so callers must set that first, as M_Proc_Invoice does. X_Selected_Table holds whatever key
    ''' the mode uses: a table number, counter code, driver code or "0" when no driver was picked.
    ''' </summary>
    Public Sub M_Proc_Invoice_New(ByVal X_Selected_Table As String)
        Dim Nos_Of_Guest As Int16
        Dim LocalErrorMessage As String = ""
        Dim Rec_Temp_SQL As String = ""
        Dim dsT As New DataSet
        Nos_Of_Guest = 0
        Dim Preview_Txt As String = ""

        ''--------------------------------------------------------------
        If M_Mode_Type = Mode_Type.Dine_IN Then
            ' Dine-in reads the table's seat count. Quotes in the table number are doubled so it
            ' stays inside the string literal. The non-Access form adds the N prefix for a Unicode
            ' literal.
            Try
                If M_MS_Access_Database Then
                    Rec_Temp_SQL = "select Nos_Of_Persons from FI_Table_Master where Table_no='" & X_Selected_Table.Trim.Replace("'", "''") & "'"
                Else
                    Rec_Temp_SQL = "select Nos_Of_Persons from FI_Table_Master where Table_no=N'" & X_Selected_Table.Trim.Replace("'", "''") & "'"
                End If
                ' TAB stations send the query through the TCP server and also store it in
                ' M_TCP_IP_PASS_QUERY. Other stations query the database directly.
                If M_FI_StationMaster.StationType = "TAB" Then
                    M_TCP_IP_PASS_QUERY = Rec_Temp_SQL
                    If GetDataSet_FROM_TCPSERVER(Rec_Temp_SQL, dsT, True, Nothing) Then
                    End If

                Else
                    dsT = GetDataSet(Rec_Temp_SQL, LocalErrorMessage, "", True)
                End If
                ' The guest count is taken only when there is no error message and at least one
                ' row. The text goes into an Int16 by implicit conversion, so a non-numeric value
                ' raises an exception and lands in the Catch below.
                If LocalErrorMessage.Trim = "" Then
                    If dsT.Tables(0).Rows.Count > 0 Then
                        Nos_Of_Guest = dsT.Tables(0).Rows(0).Item(0).ToString.Trim
                    End If
                End If
            Catch ex As Exception
                ' Any failure in the lookup shows the message and leaves before a sale form opens.
                Dim MyMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
                MyMsgBox.ShowDialog()
                MyMsgBox.Dispose()
                Exit Sub
            End Try
            ' A one-seat table skips the prompt. Any other count, including 0 for an unknown
            ' table, is offered as the default in the quantity dialog. Val turns non-numeric input
            ' into 0. For example, seat count 4 shows 4, and typing "3" gives 3 guests.
            If Nos_Of_Guest = 1 Then
            Else
                Dim Nos_of_Guest_New As New Frm_Multi_Qty("Please Enter Nos.Of Guest/s.....", Nos_Of_Guest, False)
                Nos_of_Guest_New.ShowDialog()
                Nos_Of_Guest = Val(Nos_of_Guest_New.TextBox1.Text.Trim)
            End If
        Else
            ' Modes other than dine-in always open the sale form with 0 guests.
            Nos_Of_Guest = 0
        End If

        ' Builds the caption passed to the sale form. Spa and Saloon businesses drop the word
        ' "Table". For example, DineIN_Text "Dine In" and table "T5" give "Mode : Dine In,Selected
        ' Table : T5".
        If M_Mode_Type = Mode_Type.Dine_IN Then
            If M_Company_Data.Type_Of_Business = "Spa" Or M_Company_Data.Type_Of_Business = "Saloon" Then
                Preview_Txt = "Mode : " & M_Company_Data.DineIN_Text.Trim & ",Selected : " & X_Selected_Table
            Else
                Preview_Txt = "Mode : " & M_Company_Data.DineIN_Text.Trim & ",Selected Table : " & X_Selected_Table
            End If
        ElseIf M_Mode_Type = Mode_Type.Counter Then
            If M_Company_Data.Type_Of_Business = "Spa" Or M_Company_Data.Type_Of_Business = "Saloon" Then
                Preview_Txt = "Mode : " & M_Company_Data.DineCounter_Text.Trim & ",Selected : " & X_Selected_Table
            Else
                Preview_Txt = "Mode : " & M_Company_Data.DineCounter_Text.Trim & ",Selected Table : " & X_Selected_Table
            End If
        ElseIf M_Mode_Type = Mode_Type.Delivery Or M_Mode_Type = Mode_Type.Corporate Then
            ' Delivery and Corporate use the key as a driver code. "0" means no driver, because
            ' M_Proc_Invoice turns its "-1111" result into 0.
            Dim CI_Delivery_Label As String = ""
            If X_Selected_Table <> "0" Then
                ' M_Sql_Int64_Literal yields digits or NULL, so a non-numeric code compares
                ' against NULL, matches no row and ends in the not-found message.
                Rec_Temp_SQL = "select Driver_Name from Fi_Driver_Master where Code=" & M_Sql_Int64_Literal(X_Selected_Table)
                dsT = GetDataSet(Rec_Temp_SQL, LocalErrorMessage, "", True)
                If dsT.Tables(0).Rows.Count > 0 Then
                    If M_Mode_Type = Mode_Type.Delivery Then
                        ' The link name is added in parentheses only when it is set. For example,
                        ' "Delivery" with link "Web" becomes "Delivery(Web)".
                        If M_Mode_Name_Link = "" Then
                            CI_Delivery_Label = M_Company_Data.DineDelivery_Text.Trim
                        Else
                            CI_Delivery_Label = M_Company_Data.DineDelivery_Text.Trim & "(" & M_Mode_Name_Link & ")"
                        End If
                        Preview_Txt = "Mode : " & CI_Delivery_Label & ",Driver Name : " & dsT.Tables(0).Rows(0).Item(0).ToString.Trim
                    Else
                        Preview_Txt = "Mode : " & M_Company_Data.DineCorporate_Text.Trim & ",Driver Name : " & dsT.Tables(0).Rows(0).Item(0).ToString.Trim
                    End If
                Else
                    MsgBox("Sorry Driver Not found........!", MsgBoxStyle.Information, M_MsgBox_Title)
                    ' An unknown driver aborts the whole open, so no sale form appears.
                    Exit Sub
                End If
            Else
                ' With no driver selected, the label is built from DineDelivery_Text whichever of
                ' the two modes is active.
                If M_Mode_Name_Link = "" Then
                    CI_Delivery_Label = M_Company_Data.DineDelivery_Text.Trim
                Else
                    CI_Delivery_Label = M_Company_Data.DineDelivery_Text.Trim & "(" & M_Mode_Name_Link & ")"
                End If
                Preview_Txt = "Mode : " & CI_Delivery_Label & ",Driver : Not Selected"
            End If
            ' Caller type 0 selects Delivery requests and 1 selects Corporate ones. Together with
            ' StationID it limits the pending list to this station.
            Dim V_Caller_Type As Int16 = 0
            If M_Mode_Type = Mode_Type.Delivery Then
                V_Caller_Type = 0
            Else
                V_Caller_Type = 1
            End If
            Dim Temp_RecordID As Int64 = 0
            Dim V_CallerIDNumber As Int64 = 0
            Rec_Temp_SQL = "select b.FName,b.CallerID,a.CallerIDNumber from  "
            Rec_Temp_SQL = Rec_Temp_SQL & " FI_Caller_Billing_Request_log a"
            Rec_Temp_SQL = Rec_Temp_SQL & " ,FI_Caller_Master b "
            Rec_Temp_SQL = Rec_Temp_SQL & " where a.CallerIDNumber=b.CallerIDNumber "
            Rec_Temp_SQL = Rec_Temp_SQL & " and Caller_Type = " & V_Caller_Type
            Rec_Temp_SQL = Rec_Temp_SQL & " and a.StationID=" & M_FI_StationMaster.StationID
            dsT = GetDataSet(Rec_Temp_SQL, LocalErrorMessage, "", True)
            ' Only when pending caller requests exist is the chooser shown. Anything other than
            ' the "Select" action leaves the logs untouched.
            If dsT.Tables(0).Rows.Count > 0 Then
                Dim MyFrm_FI_Caller_Billing_Request_log_PENDING As New Frm_FI_Caller_Billing_Request_log_PENDING
                MyFrm_FI_Caller_Billing_Request_log_PENDING.ShowDialog()
                If MyFrm_FI_Caller_Billing_Request_log_PENDING.X_Selected_Action = "Select" Then
                    Rec_Temp_SQL = "select max(RecordID) from FI_Caller_Billing_Request_Attended_log"
                    dsT = GetDataSet(Rec_Temp_SQL, LocalErrorMessage, "", True)
                    If LocalErrorMessage.Trim <> "" Then
                        Dim MyMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, LocalErrorMessage, "", True, 0, True)
                        MyMsgBox.ShowDialog()
                        MyMsgBox.Dispose()
                        Exit Sub
                    End If
                    ' The next RecordID is max + 1. An empty table or NULL max starts at 1. For
                    ' example, a max of 41 gives 42.
                    If dsT.Tables(0).Rows.Count = 0 Then
                        Temp_RecordID = 1
                    Else
                        If IsDBNull(dsT.Tables(0).Rows(0).Item(0)) Then
                            Temp_RecordID = 1
                        Else
                            Temp_RecordID = dsT.Tables(0).Rows(0).Item(0) + 1
                        End If
                    End If
                    ' The chosen CallerIDNumber is read from the grid's current row before the
                    ' form is disposed on the next line. It is kept in the global so later steps
                    ' can use it.
                    M_Pass_String_CallerIDNumber = MyFrm_FI_Caller_Billing_Request_log_PENDING.fg1(MyFrm_FI_Caller_Billing_Request_log_PENDING.fg1.Row, MyFrm_FI_Caller_Billing_Request_log_PENDING.fg1.Cols.IndexOf("CallerIDNumber")).ToString.Trim
                    MyFrm_FI_Caller_Billing_Request_log_PENDING.Dispose()

                    ' Copies the pending request into the attended log with the attend time and
                    ' the current user. This must run before the delete below, because it reads
                    ' the same row.
                    Rec_Temp_SQL = "insert into FI_Caller_Billing_Request_Attended_log("
                    Rec_Temp_SQL = Rec_Temp_SQL & "RecordID"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",StationID"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",CallerIDNumber"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",RequestDateTime"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",AttendDateTime"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",AttendedUserID"
                    Rec_Temp_SQL = Rec_Temp_SQL & ") select "
                    Rec_Temp_SQL = Rec_Temp_SQL & Temp_RecordID
                    Rec_Temp_SQL = Rec_Temp_SQL & ",StationID"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",CallerIDNumber"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",RequestDateTime"
                    ' Now is joined as text inside quotes, so its format follows the current
                    ' culture settings.
                    Rec_Temp_SQL = Rec_Temp_SQL & ",'" & Now & "'"
                    Rec_Temp_SQL = Rec_Temp_SQL & "," & M_User_ID
                    Rec_Temp_SQL = Rec_Temp_SQL & " from FI_Caller_Billing_Request_log "
                    Rec_Temp_SQL = Rec_Temp_SQL & " where CallerIDNumber=" & M_Sql_Int64_Literal(M_Pass_String_CallerIDNumber)
                    ExecuteSQL(Rec_Temp_SQL, LocalErrorMessage)

                    ' Removes the request from the pending log so it is not offered again.
                    Rec_Temp_SQL = "delete from FI_Caller_Billing_Request_log where CallerIDNumber=" & M_Sql_Int64_Literal(M_Pass_String_CallerIDNumber)
                    ExecuteSQL(Rec_Temp_SQL, LocalErrorMessage)
                End If
            End If
        ElseIf M_Mode_Type = Mode_Type.Drive_Through Then
            ' Drive-through and Staff use fixed captions.
            Preview_Txt = "Mode : Driver Through"
        ElseIf M_Mode_Type = Mode_Type.Corporate Then
            Preview_Txt = "Mode : " & M_Company_Data.DineCorporate_Text.Trim
        ElseIf M_Mode_Type = Mode_Type.Staff Then
            Preview_Txt = "Mode : Staff"
        End If
        ' The lookup data is released before the long-lived sale form opens.
        dsT.Dispose()

        ''--------------------------------------------------------------

        Dim X_Frm As New Frm_Sale_Transactions(Preview_Txt, X_Selected_Table, 0, Nos_Of_Guest)
        ' The dialog is modal, so the flag check below sees whatever state the sale form left
        ' behind.
        X_Frm.ShowDialog()
        X_Frm.Dispose()
        ' While M_Settle_By_Cash_Button is True after a sale form closes, another sale form is
        ' opened. The GoTo below makes this a loop.
        If M_Settle_By_Cash_Button = True Then
NEXT_INVOICE_TABLE:
            ' Reset on every pass, so each new form starts a new invoice unless an existing one is
            ' chosen.
            Dim New_Inv_No As Int64 = 0
            If M_Mode_Type = Mode_Type.Dine_IN Then
                ' For dine-in with a new table recorded in the global, the key switches to that
                ' table. Open invoices on that table are then offered first.
                If M_Settle_By_Cash_Button_NEW_TABLE_SELECTED <> "" Then
                    X_Selected_Table = M_Settle_By_Cash_Button_NEW_TABLE_SELECTED
                    Rec_Temp_SQL = "select ref_no"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",OrderType"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",(select MODE_NAME from MODE_MASTER where MODE_CODE=a.OrderType) as [ModeTypeStr]"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",Print_Seq_Number_Bill "
                    Rec_Temp_SQL = Rec_Temp_SQL & " from FI_giishead a "
                    Rec_Temp_SQL = Rec_Temp_SQL & " where OrderType =" & M_Mode_Type
                    Rec_Temp_SQL = Rec_Temp_SQL & " and D_C_P_REF_NO='" & X_Selected_Table.Replace("'", "''") & "'"
                    dsT = GetDataSet(Rec_Temp_SQL, LocalErrorMessage, "", True)

                    If dsT.Tables(0).Rows.Count > 0 Then
                        Dim Frm_Multi_Invoice_SEL As New Frm_Check_Existing_Invoice(X_Selected_Table, 0)
                        Frm_Multi_Invoice_SEL.ShowDialog()
                        ' A blank result means cancel and ends the loop. "New" keeps 0. Any other
                        ' text goes through Val as the invoice number to resume.
                        If Frm_Multi_Invoice_SEL.XX_Result_Invoice_No.Trim <> "" Then
                            If Frm_Multi_Invoice_SEL.XX_Result_Invoice_No.Trim <> "New" Then
                                New_Inv_No = Val(Frm_Multi_Invoice_SEL.XX_Result_Invoice_No.Trim)
                            End If
                        Else
                            Frm_Multi_Invoice_SEL.Dispose()
                            Exit Sub
                        End If
                        Frm_Multi_Invoice_SEL.Dispose()
                    End If
                End If
            End If
            ' Reuses the first pass's caption and guest count.
            Dim X_Frm2 As New Frm_Sale_Transactions(Preview_Txt, X_Selected_Table, New_Inv_No, Nos_Of_Guest)
            X_Frm2.ShowDialog()
            X_Frm2.Dispose()
            If M_Settle_By_Cash_Button = True Then
                ' Runs again until the flag is False or the chooser is cancelled.
                GoTo NEXT_INVOICE_TABLE
            Else
            End If
        End If

    End Sub
#End Region

#Region "GET INVOICE DETAILS"
    ''' <summary>
    ''' Entry point for opening an invoice in one mode. M_Mode_Type is set first because the queries
    ''' here and M_Proc_Invoice_New both read it. Each mode fills X_Selected_Table. If it stays
    ''' empty, as when a selection is cancelled, nothing further happens.
    ''' </summary>
    Public Sub M_Proc_Invoice(ByVal X_Mode_For As Mode_Type)
        Dim Nos_Of_Persons As Int16 = 0
        Dim Rec_Temp_SQL As String = ""
        Dim LocalErrorMessage As String = ""
        Dim dsT As New DataSet
        Dim X_Selected_Table As String = ""
        Dim Last_Mode_Type_Str As String = ""
        M_Mode_Type = X_Mode_For
        If X_Mode_For = Mode_Type.Dine_IN Then
            ' A logged-in RDC customer skips the table picker and uses the table number from the
            ' globals.
            If MM_FI_RDC_CUST_LOGIN_Y_N = False Then
                Dim X_Mem_Get_Table As New Frm_Table_Selection
                X_Mem_Get_Table.ShowDialog()
                X_Selected_Table = X_Mem_Get_Table.XX_Selected_Table.Trim
                X_Mem_Get_Table.Dispose()
            Else
                X_Selected_Table = MM_FI_RDC_CUST_LOGIN_Y_N_TABLE_NO
            End If
        End If
        ''------------------------------------------------
        If X_Mode_For = Mode_Type.Counter Then
            ' A station with counters lets the user pick one. Otherwise the key is the station ID
            ' plus "CR01". For example, station 7 gives "7CR01".
            If M_FI_StationMaster.Numbers_Of_Counter > 0 Then
                Dim X_Mem_Get_Counter As New Frm_Counter_Selection
                X_Mem_Get_Counter.ShowDialog()
                X_Selected_Table = X_Mem_Get_Counter.XX_Selected_Counter.Trim
                X_Mem_Get_Counter.Dispose()
            Else
                X_Selected_Table = M_FI_StationMaster.StationID.ToString.Trim & "CR" & "01"
            End If
        End If
        ''------------------------------------------------
        If X_Mode_For = Mode_Type.Delivery Then
            Dim X_Mem_Get_Counter As New Frm_Driver_Selection(3)
            X_Mem_Get_Counter.ShowDialog()
            X_Selected_Table = X_Mem_Get_Counter.XX_Selected_Counter.Trim
            ' "-1111" is replaced by 0. Assigning an integer to this String gives "0", the value
            ' later branches test for "no driver".
            If X_Selected_Table.Trim = "-1111" Then
                X_Selected_Table = 0
            End If
            X_Mem_Get_Counter.Dispose()
        End If
        ''------------------------------------------------
        If X_Mode_For = Mode_Type.Staff Then
            Dim Selected_Staff_Code As Int16 = 0
            Dim Selected_Staff_Name As String = ""
            ' Lists only active staff, sorted by name. The chosen code becomes the key. Closing
            ' without a selection leaves the key empty.
            Rec_Temp_SQL = "select Staff_Name,code from FI_Staff_Master where Active_InActive='Active' order by Staff_Name"
            Dim X_Frm_Help As New Frm_Help("Staff List", Rec_Temp_SQL, Nothing, Nothing, Nothing, Nothing, "")
            X_Frm_Help.ShowDialog()
            If X_Frm_Help.X_Selected = True Then
                X_Selected_Table = X_Frm_Help.fg1(X_Frm_Help.fg1.Row, X_Frm_Help.fg1.Cols.IndexOf("code"))
                Selected_Staff_Name = X_Frm_Help.fg1(X_Frm_Help.fg1.Row, X_Frm_Help.fg1.Cols.IndexOf("Staff_Name"))
            End If
            X_Frm_Help.Dispose()

        End If
        ''------------------------------------------------
        If X_Mode_For = Mode_Type.Corporate Then
            Dim X_Mem_Get_Counter As New Frm_Driver_Selection(4)
            X_Mem_Get_Counter.ShowDialog()
            X_Selected_Table = X_Mem_Get_Counter.XX_Selected_Counter.Trim
            If X_Selected_Table.Trim = "-1111" Then
                X_Selected_Table = 0
            End If

            X_Mem_Get_Counter.Dispose()
        End If
        ''------------------------------------------------
        If X_Mode_For = Mode_Type.Drive_Through Then
            ' Every drive-through invoice shares this one fixed key.
            X_Selected_Table = "DRITHU"
        End If
        ''------------------------------------------------

        If X_Selected_Table <> "" Then

            Try
                If M_Mode_Type = Mode_Type.Corporate Or M_Mode_Type = Mode_Type.Delivery Then
                    Dim V_Caller_Type As Int16 = 0
                    If M_Mode_Type = Mode_Type.Delivery Then
                        V_Caller_Type = 0
                    ElseIf M_Mode_Type = Mode_Type.Corporate Then
                        V_Caller_Type = 1
                    End If
                    ' Cleared first so a caller number from an earlier run cannot filter this
                    ' search. Whatever the customer dialog returns, even empty, is kept.
                    M_Pass_String_CallerIDNumber = ""
                    Dim X_Frm_Cust As New Frm_Select_Customer("", V_Caller_Type, "", "")
                    X_Frm_Cust.ShowDialog()
                    M_Pass_String_CallerIDNumber = X_Frm_Cust.XX_Entered_String.Trim
                    X_Frm_Cust.Dispose()
                    If M_Pass_String_CallerIDNumber = "" Then
                    End If
                End If

                ' Looks for open invoice headers of this mode on this key. The customer filter is
                ' added only when a caller number is set. M_Sql_Int64_Literal turns that number
                ' into digits or NULL.
                If M_MS_Access_Database Then
                    Rec_Temp_SQL = "select ref_no"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",OrderType"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",(select MODE_NAME from MODE_MASTER where MODE_CODE=a.OrderType) as [ModeTypeStr]"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",Print_Seq_Number_Bill "
                    Rec_Temp_SQL = Rec_Temp_SQL & " from FI_giishead a "
                    Rec_Temp_SQL = Rec_Temp_SQL & " where OrderType =" & M_Mode_Type
                    Rec_Temp_SQL = Rec_Temp_SQL & " and D_C_P_REF_NO='" & X_Selected_Table.Trim.Replace("'", "''") & "' "
                    If M_Mode_Type = Mode_Type.Dine_IN Or M_Mode_Type = Mode_Type.Counter Or M_Mode_Type = Mode_Type.Drive_Through Or M_Mode_Type = Mode_Type.Staff Or M_Mode_Type = Mode_Type.Delivery Or M_Mode_Type = Mode_Type.Corporate Then
                        Rec_Temp_SQL = Rec_Temp_SQL & " and D_C_P_REF_NO='" & X_Selected_Table.Trim.Replace("'", "''") & "' "
                        If M_Pass_String_CallerIDNumber <> "" Then
                            Rec_Temp_SQL = Rec_Temp_SQL & " and CustomerID =" & M_Sql_Int64_Literal(M_Pass_String_CallerIDNumber)
                        End If
                    Else
                    End If
                Else
                    Rec_Temp_SQL = "select ref_no"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",OrderType"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",(select MODE_NAME from MODE_MASTER where MODE_CODE=a.OrderType) as [ModeTypeStr]"
                    Rec_Temp_SQL = Rec_Temp_SQL & ",Print_Seq_Number_Bill "
                    Rec_Temp_SQL = Rec_Temp_SQL & " from FI_giishead a "
                    Rec_Temp_SQL = Rec_Temp_SQL & " where OrderType =" & M_Mode_Type
                    If M_Mode_Type = Mode_Type.Dine_IN Or M_Mode_Type = Mode_Type.Counter Or M_Mode_Type = Mode_Type.Drive_Through Or M_Mode_Type = Mode_Type.Staff Or M_Mode_Type = Mode_Type.Delivery Or M_Mode_Type = Mode_Type.Corporate Then
                        ' On the non-Access path, the key "0" (delivery or corporate with no
                        ' driver) adds no key filter, so all open invoices of the mode are listed.
                        If X_Selected_Table.Trim <> "0" Then
                            Rec_Temp_SQL = Rec_Temp_SQL & " and D_C_P_REF_NO = N'" & X_Selected_Table.Trim.Replace("'", "''") & "' "
                        End If
                        ' Dine-in and Counter never filter by customer, so the global is cleared
                        ' for them.
                        If M_Mode_Type = Mode_Type.Dine_IN Or M_Mode_Type = Mode_Type.Counter Then
                            M_Pass_String_CallerIDNumber = ""
                        End If
                        If M_Pass_String_CallerIDNumber <> "" Then
                            Rec_Temp_SQL = Rec_Temp_SQL & " AND CustomerID =" & M_Sql_Int64_Literal(M_Pass_String_CallerIDNumber)
                        End If
                    Else
                    End If
                End If
                If M_FI_StationMaster.StationType = "TAB" Then
                    M_TCP_IP_PASS_QUERY = Rec_Temp_SQL
                    If GetDataSet_FROM_TCPSERVER(Rec_Temp_SQL, dsT, True, Nothing) Then
                    End If
                Else
                    dsT = GetDataSet(Rec_Temp_SQL, LocalErrorMessage, "", True)
                End If
                ' A missing data set or one with no tables ends the call without any message.
                If dsT Is Nothing Then
                    Exit Sub
                Else
                    If dsT.Tables.Count = 0 Then
                        Exit Sub
                    Else
                        If dsT.Tables(0).Rows.Count > 0 Then
                            ' A logged-in RDC customer resumes the first open invoice on the table
                            ' directly, with no chooser.
                            If X_Mode_For = Mode_Type.Dine_IN And MM_FI_RDC_CUST_LOGIN_Y_N Then
                                Dim X_Frm2 As New Frm_Sale_Transactions("Mode : " & Last_Mode_Type_Str.Trim & ",Selected Table : " & X_Selected_Table, X_Selected_Table, dsT.Tables(0).Rows(0).Item("ref_no").ToString.Trim, 0)
                                X_Frm2.ShowDialog()
                                X_Frm2.Dispose()
                                Exit Sub
                            Else
                                Dim Selected_Customer_ID As Int32 = 0
                                If M_Pass_String_CallerIDNumber <> "" Then
                                    ' The caller number text goes into an Int32 by implicit
                                    ' conversion. A value that does not fit raises an exception,
                                    ' which the Catch below reports.
                                    Selected_Customer_ID = M_Pass_String_CallerIDNumber
                                End If
                                Dim X_Mem_Get_Table As New Frm_Check_Existing_Invoice(X_Selected_Table, Selected_Customer_ID)
                                X_Mem_Get_Table.ShowDialog()
                                ' The chooser's result decides the path: blank cancels, "New"
                                ' starts a fresh invoice, and any other value is the invoice
                                ' number to resume.
                                If X_Mem_Get_Table.XX_Result_Invoice_No = "" Then
                                    Exit Sub
                                ElseIf X_Mem_Get_Table.XX_Result_Invoice_No = "New" Then
                                    M_Proc_Invoice_New(X_Selected_Table.Trim)
                                Else
                                    ' The mode name comes from the ModeTypeStr subquery on the
                                    ' first listed header. A NULL gives the text "Error....".
                                    If IsDBNull(dsT.Tables(0).Rows(0).Item("ModeTypeStr")) Then
                                        Last_Mode_Type_Str = "Error...."
                                    Else
                                        Last_Mode_Type_Str = dsT.Tables(0).Rows(0).Item("ModeTypeStr").ToString.Trim
                                    End If

                                    ' The inner join returns rows only if the chosen header has
                                    ' lines in fi_giisftr. A header with no lines counts as not
                                    ' found.
                                    Rec_Temp_SQL = "select a.ref_no,b.ref_no from fi_giishead a , fi_giisftr b where a.ref_no = b.ref_no and a.ref_no=" & M_Sql_Int64_Literal(X_Mem_Get_Table.XX_Result_Invoice_No)
                                    dsT = GetDataSet(Rec_Temp_SQL, LocalErrorMessage, "", True)
                                    If LocalErrorMessage.Trim <> "" Then
                                        Dim MyMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, LocalErrorMessage, "", True, 0, True)
                                        MyMsgBox.ShowDialog()
                                        MyMsgBox.Dispose()
                                        Exit Sub
                                    End If
                                    If dsT Is Nothing Then
                                        Dim MyMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Invoice not found......!", "", True, 0, True)
                                        MyMsgBox.ShowDialog()
                                        MyMsgBox.Dispose()
                                        Exit Sub
                                    End If
                                    If dsT.Tables(0).Rows.Count = 0 Then
                                        Rec_Temp_SQL = "Invoice : " & X_Mem_Get_Table.XX_Result_Invoice_No.Trim & "  Not Found , Do You Want To Clear Memory From System......?"
                                        Dim MyMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, Rec_Temp_SQL, "YesNo", True, 0, True)
                                        MyMsgBox.ShowDialog()
                                        ' A return value of "1" means the user answered yes. Only
                                        ' then is the header with no lines deleted. Either way the
                                        ' call ends without opening a sale form.
                                        If MyMsgBox.X_Return_Value = "1" Then
                                            Rec_Temp_SQL = "delete from fi_giishead where ref_no=" & M_Sql_Int64_Literal(X_Mem_Get_Table.XX_Result_Invoice_No)
                                            ExecuteSQL(Rec_Temp_SQL, LocalErrorMessage)
                                        End If
                                        MyMsgBox.Dispose()
                                        Exit Sub
                                    End If

                                    Dim Sending_String As String = ""

                                    ' The link name goes in parentheses only when M_Mode_Code_Link
                                    ' is nonzero.
                                    If M_Mode_Code_Link = 0 Then
                                        Sending_String = "Mode : " & Last_Mode_Type_Str.Trim & ",Selected Table : " & X_Selected_Table
                                    Else
                                        Sending_String = "Mode : " & Last_Mode_Type_Str.Trim & "(" & M_Mode_Name_Link & "),Selected Table : " & X_Selected_Table
                                    End If

                                    Dim X_Frm2 As New Frm_Sale_Transactions(Sending_String, X_Selected_Table, X_Mem_Get_Table.XX_Result_Invoice_No.Trim, 0)
                                    X_Frm2.ShowDialog()
                                    X_Frm2.Dispose()
                                End If
                                X_Mem_Get_Table.Dispose()
                            End If
                        Else
                            ' No open invoice on this key leads straight to creating a new one.
                            M_Proc_Invoice_New(X_Selected_Table.Trim)
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any exception in the search or selection is shown as a message. dsT is still
                ' disposed afterwards.
                Dim MyMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
                MyMsgBox.ShowDialog()
                MyMsgBox.Dispose()
            End Try
        End If
        dsT.Dispose()
    End Sub

    ''' <summary>
    ''' Turns text into a SQL integer literal. It trims the text and parses it with the invariant
    ''' culture, allowing a leading sign. For example, " 0042 " gives "42" and "-7" gives "-7".
    ''' Nothing, "12a" or an out-of-range value gives "NULL". So the result is always an optional
    ''' minus sign and digits, or NULL.
    ''' </summary>
    Private Function M_Sql_Int64_Literal(ByVal X_Value As String) As String
        Dim X_Number As Int64
        If X_Value IsNot Nothing AndAlso Int64.TryParse(X_Value.Trim, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, X_Number) Then
            Return X_Number.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function
#End Region

#Region " FORM RESIZE "
    ' RESIZE THE FORM ON RUNTIME, WHEN IT IS DISPLAYED.
    Public Sub Resize_Form(ByVal X_Form As Form)
        '---------------------------------
        ' ADJUST THE FORMS SIZE ACCORDING
        ' TO THE SCRENN RESOLUTION RATIO.
        '---------------------------------
        X_Form.Height = X_Form.Height * M_Form_Ratio_Height * 0.98
        ' Width is scaled by the width ratio alone. The height line above also multiplies by 0.98.
        ' For example, height 500 and width 800 at ratio 1.2 become 588 and 960, each rounded when
        ' stored as an Integer.
        X_Form.Width = X_Form.Width * M_Form_Ratio_Width
        ' Equal maximum and minimum sizes fix the form at its scaled size. With the boxes also
        ' disabled, the user cannot resize it.
        X_Form.MaximumSize = New System.Drawing.Size(X_Form.Width, X_Form.Height)
        X_Form.MinimumSize = New System.Drawing.Size(X_Form.Width, X_Form.Height)
        X_Form.MaximizeBox = False
        X_Form.MinimizeBox = False
        X_Form.StartPosition = FormStartPosition.CenterScreen
        '---------------------------------
        ' ADJUST THE FORMS SIZE ACCORDING
        ' TO THE SCRENN RESOLUTION RATIO.
        '---------------------------------
        Proc_Form_Resizing(X_Form)
        '---------------------------------
        ' CENTER THE FORM AT RUN TIME.
        '---------------------------------
        X_Form.Top = (M_Screen_Height - X_Form.Height) / 2
        ' Top and Left are set after the child controls are scaled and override the centering from
        ' StartPosition. They use the screen size globals. For example, screen height 1080 and
        ' form height 588 give Top 246.
        X_Form.Left = (M_Screen_Width - X_Form.Width) / 2
        '---------------------------------
    End Sub
    ''' <summary>
    ''' Sets the given absolute size without any ratio or size lock. It then scales the children
    ''' through Proc_Form_Resizing_Second and centers the form on the same screen globals.
    ''' </summary>
    Public Sub Resize_Form_Second(ByVal X_Form As Form, ByVal Xheight As Integer, ByVal Xwidth As Integer)
        '---------------------------------
        ' ADJUST THE FORMS SIZE ACCORDING
        ' TO THE SCRENN RESOLUTION RATIO.
        '---------------------------------
        X_Form.Height = Xheight
        X_Form.Width = Xwidth
        '---------------------------------
        ' ADJUST THE FORMS SIZE ACCORDING
        ' TO THE SCRENN RESOLUTION RATIO.
        '---------------------------------
        Proc_Form_Resizing_Second(X_Form, Xheight, Xwidth)
        ''---------------------------------
        '' CENTER THE FORM AT RUN TIME.
        ''---------------------------------
        X_Form.Top = (M_Screen_Height - X_Form.Height) / 2
        X_Form.Left = (M_Screen_Width - X_Form.Width) / 2
        ''---------------------------------
    End Sub
    ' THIS FUNCTION IS CALLED FROM  " Resize_Form " Procedure.
    Public Sub Proc_Form_Resizing(ByRef X_Form As Windows.Forms.Control)
        Dim MyForm As Form = Nothing
        Dim B As Double
        Dim A As Double
        ' C holds the scaled font size in points while the new Font is built.
        Dim C As Single
        '---------------------------------
        With X_Form
            If TypeOf (X_Form) Is Form Then

            Else
            End If
            Dim XDTP As New DateTimePicker
            ' This instance is used only for its type in the comparison below.
            Dim MyTimer1 As New gTimePickerControl.gTimePicker
            Dim MyThinkSoftLib001 As New ThinkSoftLib001.ThinkSoftLib001

            ' Visits each direct child. Every child is scaled and then recursed into, so controls
            ' inside panels and group boxes are scaled at every depth. Their parent-relative
            ' positions use the same ratios.
            For Each CTL As Control In X_Form.Controls
                If Not TypeOf (CTL) Is Form Then

                    If CTL.GetType Is MyTimer1.GetType Then
                        B = CTL.Height
                        A = CTL.Width
                    End If
                End If
                ' From here, a property set that fails on one control is skipped and the loop goes
                ' on. Error handling is reset at the end of each pass.
                On Error Resume Next
                If CTL.GetType Is GetType(TreeView) Then

                End If
                If CTL.GetType Is GetType(Label) Then

                End If
                ' Type checks use an exact GetType match, so subclasses of these controls get no
                ' theme font or color. The theme font set here is then scaled further below like
                ' any other font.
                If CTL.GetType Is GetType(ComboBox) Then
                    CTL.Font = M_IXBEVO_FONT_COMBO_001
                    CTL.BackColor = M_IXBEVO_COLOR_COMBO_BACK
                End If
                If CTL.GetType Is GetType(C1.Win.C1List.C1Combo) Then
                    CTL.Font = M_IXBEVO_FONT_COMBO_001
                    CTL.BackColor = M_IXBEVO_COLOR_COMBO_BACK
                End If
                If CTL.GetType Is GetType(CheckBox) Then
                    CTL.Font = M_IXBEVO_FONT_CHECK_BOX_001
                End If
                If CTL.GetType Is GetType(ToolStrip) Then
                    CTL.BackColor = Color.SkyBlue
                    CTL.BackColor = Color.White
                End If

                ' Size and position use separate ratios. For example, at width ratio 1.25 a
                ' control with Left 40 and Width 100 becomes Left 50 and Width 125.
                CTL.Width = CTL.Width * M_Form_Ratio_Width

                CTL.Height = CTL.Height * M_Form_Ratio_Height

                If Not CTL Is GetType(Form) Then
                    CTL.Top = CTL.Top * M_Form_Ratio_Height        ' ADJUST THE CONTROLS LOCATION ACCORDING TO THE SCREEN RATIO.
                    CTL.Left = CTL.Left * M_Form_Ratio_Width

                End If
                ' Every control's font is scaled by the font ratio. For example, 10 pt at 1.1
                ' becomes 11 pt. TextBox, RichTextBox and DateTimePicker are then also multiplied
                ' by the height ratio, so 11 pt at 1.2 becomes 13.2 pt.
                Dim X_Temp_Font As Font = CTL.Font
                C = X_Temp_Font.Size
                C = C * M_Form_Ratio_Font_Size
                CTL.Font = New Font(X_Temp_Font.Name, C, X_Temp_Font.Style)
                If CTL.GetType Is GetType(RichTextBox) Or CTL.GetType Is GetType(TextBox) Or CTL.GetType Is GetType(DateTimePicker) Then
                    Dim X_Ctl_Font As New Font(CTL.Font.Name.ToString.Trim, CSng(CTL.Font.Size * M_Form_Ratio_Height), CTL.Font.Style)
                    CTL.Font = X_Ctl_Font
                End If


                If CTL.GetType Is GetType(ThinkSoftLib001.ThinkSoftLib001) Then
                    Dim X_ThinkSoftLib001 As New ThinkSoftLib001.ThinkSoftLib001()
                    X_ThinkSoftLib001 = CTL
                    CTL = X_ThinkSoftLib001
                End If
                ' Recursing scales this control's own children after the control itself.
                Proc_Form_Resizing(CTL)
                On Error GoTo 0
            Next
        End With
    End Sub

#End Region


#End Region

End Module
