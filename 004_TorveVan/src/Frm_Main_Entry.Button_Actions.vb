Imports PrisaTro

Partial Public Class Frm_Main_Entry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The colour of the mode buttons, from the company's button colour setting.
    ''' </summary>
    Dim X_Button_Color As Color
    ''' <summary>
    ''' Process IDs of the kitchen display programs started with the main screen, ended with it.
    ''' </summary>
    Dim X_ProcessID_KOT_Display As Integer
    Dim X_ProcessID_KOT_Display_ACCEPT As Integer
    ''' <summary>
    ''' Keys pressed since the last card swipe character; KeyPress clears it.
    ''' </summary>
    Dim XXCtn As Integer

    ''' <summary>
    ''' The mode buttons keep their colour while the pointer moves over them or they take the focus.
    ''' </summary>
    Private Sub X_Cmd_Mb_Button_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Mb_Button.MouseMove
        sender.BaseColor = X_Button_Color
    End Sub

    Private Sub Button_GotFocus_Event(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sender.BaseColor = X_Button_Color
    End Sub

    ''' <summary>
    ''' Cashier IN is open only while no cashier is logged in at this station, Cashier OUT only
    ''' while one is.
    ''' </summary>
    Private Sub Cash_IN_OUT_Button_Setting()
        For I As Integer = 1 To UBound(Cmd_MB_Button_Array)
            If Cmd_MB_Button_Array(I).Tag.ToString.Trim = "101" Or Cmd_MB_Button_Array(I).Tag.ToString.Trim = "102" Then
                Cmd_MB_Button_Array(I).Enabled = ((M_Cashier_ID = 0) = (Cmd_MB_Button_Array(I).Tag.ToString.Trim = "101"))
                Cmd_MB_Button_Array(I).ForeColor = IIf(Cmd_MB_Button_Array(I).Enabled, Cmd_Mb_Button.ForeColor, Color.Gray)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Brings this station's database up to the program's layout (the same steps as the update
    ''' offered at start) and records the program version the station now runs.
    ''' </summary>
    Friend Sub DoUpdateDataBase()
        Dim M_PrisaTroTrans As New PrisaTro.PrisaTroTrans(True, "", "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, M_SQL_Password)
        M_PrisaTroTrans.Startup_Update()
        M_PrisaTroTrans.M_Proc_Update_Database_001()
        StartUp_Update()
        Call New VelriTia.Transactions("SAPOSRetailOffice", "NR", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "").Update_Databse_Start_Up()
        Dim X_Err As String = ""
        ExecuteSQL_With_Parameters("update FI_StationMaster set POS_Updated_Version_DateTime=? where StationName=?", X_Err, M_POS_Updated_Version_DateTime, M_FI_StationMaster.StationName.Trim)
        If X_Err.Trim <> "" Then Logevent("DoUpdateDataBase : " & X_Err)
    End Sub

    ''' <summary>
    ''' Asks for the user's authorise code and checks it and the user's right X_Right_ID. On success
    ''' the user becomes the logged-in user (M_User_ID and the others).
    ''' </summary>
    Private Function XX_Login_For_Right(ByVal X_Right_ID As Short) As Boolean
        Dim X_Authorize_Code As String = ""
        Dim X_User_ID_From_Code As Long = 0
        Dim X_User_ID As Short = 0
        Dim X_Name_Or_Message As String = ""
        Dim X_Job_Title As String = ""
        Dim X_Rate_Display As Boolean = False
        Dim X_Message As String = ""

        M_Proc_Get_Authorize_Code(X_Authorize_Code, X_User_ID_From_Code, True, X_Right_ID)
        If X_Authorize_Code.Trim = "" Then Return False
        If M_Proc_Login_User_Check(X_Authorize_Code, X_User_ID, X_Name_Or_Message, X_Job_Title, X_Rate_Display) = False Then
            X_Message = X_Name_Or_Message
        ElseIf M_Proc_Login_User_Right_Check(X_User_ID, X_Right_ID, X_Message) = True Then
            M_User_ID = X_User_ID
            M_User_Name = X_Name_Or_Message
            M_User_First_Name = X_Name_Or_Message
            M_User_Job_Tile_Name = X_Job_Title
            M_User_Rate_Display = X_Rate_Display
            M_Authorise_Code = X_Authorize_Code
            Return True
        End If
        XX_Message(X_Message)
        Return False
    End Function

    ''' <summary>
    ''' The user logged in for one action is logged out when it ends.
    ''' </summary>
    Private Sub XX_Log_Out()
        M_User_ID = 0
        M_User_Name = ""
        M_User_First_Name = ""
        M_Authorise_Code = ""
    End Sub

    ''' <summary>
    ''' The mode buttons of the main screen (copies of the hidden Cmd_Mb_Button, which has no
    ''' mode); each button's Tag is its MODE_MASTER code. Billing
    ''' modes 1-6 (and 101-105) need the user's authorise code and the right of the same number
    ''' (101 also for Cashier OUT). A billing mode stays open, one bill after another, until the
    ''' user logs out of it on its selection screen. Payment/Receipt (105) is for the checked-in
    ''' cashier.
    ''' </summary>
    Private Sub Button_Action(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Mb_Button.Click
        Dim X_Mode_Code As Integer = Val((sender.Tag & "").Trim)
        Dim X_Message As String = ""

        ' A mode captioned "NA" is switched off for this station or company.
        If sender.Text.ToString.Trim = "NA" Then X_Mode_Code = 0
        Try
            Select Case X_Mode_Code
                Case 1 To 6
                    If XX_Login_For_Right(X_Mode_Code) = False Then Exit Sub
                    Dim X_Mode As Mode_Type = X_Mode_Code
                    M_Mode_Code_Link = 0
                    M_Dine_Logut = False
                    M_Counter_Logut = False
                    M_Delivery_Logut = False
                    M_DriveThrough_Logout = False
                    M_Staff_Logut = False
                    Do
                        M_Proc_Invoice(X_Mode)
                    Loop Until (X_Mode = Mode_Type.Dine_IN And (M_Dine_Logut Or MM_FI_RDC_CUST_LOGIN_Y_N)) Or (X_Mode = Mode_Type.Counter And M_Counter_Logut) _
                        Or ((X_Mode = Mode_Type.Delivery Or X_Mode = Mode_Type.Corporate) And M_Delivery_Logut) _
                        Or (X_Mode = Mode_Type.Drive_Through And M_DriveThrough_Logout) Or (X_Mode = Mode_Type.Staff And M_Staff_Logut)

                Case 101, 102
                    If XX_Login_For_Right(101) = False Then Exit Sub
                    Dim X_Record_ID As Integer = M_Record_ID_FI_Cashier_IN_OUT_Log
                    Dim F_Amount As New Frm_Multi_Qty(IIf(X_Mode_Code = 101, "Please Enter Cashier IN Amount", "Please Enter Cashier OUT Amount"), 0, False)
                    F_Amount.ShowDialog()
                    Dim X_Amount_Text As String = F_Amount.TextBox1.Text.Trim
                    F_Amount.Dispose()
                    If X_Amount_Text = "" Then Exit Sub
                    Dim ClsObj As New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
                    If ClsObj.M_Proc_Save_FI_Cashier_IN_OUT_Log(IIf(X_Mode_Code = 101, "IN", "OUT"), M_User_ID, M_FI_StationMaster.StationID, Val(X_Amount_Text), M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, M_Company_Data.LOC_CODE, "", True, X_Message) = False Then
                        Throw New Exception(X_Message)
                    End If
                    ' The station's cashier session is read again from the log.
                    M_Cashier_Name = ""
                    M_Record_ID_FI_Cashier_IN_OUT_Log = 0
                    Set_Variables_from_FI_Company_MASTER(X_Message)
                    If X_Mode_Code = 101 Then
                        Print_Cashier_IN_Report(M_Record_ID_FI_Cashier_IN_OUT_Log)
                    Else
                        Print_Cash_Settle_Report(X_Record_ID)
                        If M_FI_StationMaster.Send_Cashier_Closing = "Yes" Then Create_File_For_Email(X_Record_ID)
                        If M_FI_StationMaster.Send_Consolidated_Summary = "Yes" Then Create_File_For_Email_FOR_Consolidated(X_Record_ID)
                    End If
                    Cash_IN_OUT_Button_Setting()
                    Process_Date_Caption()

                Case 103
                    If XX_Login_For_Right(103) = False Then Exit Sub
                    Dim F_BackOffice As New MDI_BackOffice
                    F_BackOffice.ShowDialog()
                    F_BackOffice.Dispose()

                Case 104
                    If XX_Login_For_Right(104) = False Then Exit Sub
                    Dim F_Select As New Frm_Selection_DownLoad_UpLoad
                    F_Select.ShowDialog()
                    Dim X_Action As String = F_Select.XX_Selected_Actions
                    F_Select.Dispose()
                    If X_Action = "Download" Then XX_Download_From_BackOffice()
                    If X_Action = "Upload" Then XX_Upload_Sales_To_BackOffice()

                Case 105
                    If XX_Login_For_Right(105) = False Then Exit Sub
                    If Check_Cashier_LogIN() = False Then Exit Sub
                    Dim F_Pay_Rec As New Frm_Payment_Receipt
                    F_Pay_Rec.ShowDialog()
                    F_Pay_Rec.Dispose()

                Case 107
                    With New MsgBoxThinkSoft(M_MsgBox_Title, "Are You Sure to Shutdown Computer.......?", "YesNo", True, 0, True)
                        .ShowDialog()
                        If .X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
                            M_Proc_ShutDown_Restart_LogOff("ShutDown")
                            Me.Enabled = True
                            Me.Close()
                        End If
                        .Dispose()
                    End With

                Case 109
                    Me.WindowState = FormWindowState.Minimized

                Case 999
                    With New MsgBoxThinkSoft(M_MsgBox_Title, "Are You Sure to Exit Program.......?", "YesNo", True, 0, True)
                        .ShowDialog()
                        If .X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
                            ' A dialog that hides itself leaves this form disabled under Mono, and a
                            ' disabled form is not closed.
                            Me.Enabled = True
                            Me.Close()
                        End If
                        .Dispose()
                    End With

                Case Else
                    Throw New Exception("Sorry, This mode is not available......!")
            End Select
        Catch ex As Exception
            XX_Message(ex.Message.Trim)
        Finally
            If X_Mode_Code <> 999 And X_Mode_Code <> 107 And X_Mode_Code <> 109 Then XX_Log_Out()
        End Try
    End Sub

    ''' <summary>
    ''' A CLIENT station's menu (groups and items) is kept on the back office: it replaces the
    ''' local copy, table by table, with the columns both databases have.
    ''' </summary>
    Private Sub XX_Download_From_BackOffice()
        Dim X_Err As String = ""
        If M_Company_Data.MCB <> "CLIENT" Then Throw New Exception("Download From BackOffice is for CLIENT station only......!")
        For Each X_Table As String In New String() {"FI_GRP_MASTER", "FI_ITMMAST"}
            Dim X_Server As DataSet = GetDataSet_SERVER("select * from " & X_Table, X_Err, "", False)
            If X_Err.Trim <> "" Then Throw New Exception(X_Table & " : " & X_Err)
            Dim X_Local As DataSet = GetDataSet("select * from " & X_Table & " where 1=0", X_Err, "", False)
            If X_Err.Trim <> "" Then Throw New Exception(X_Table & " : " & X_Err)
            Dim X_Cols As New List(Of String)
            For Each X_Col As DataColumn In X_Local.Tables(0).Columns
                ' Auto_Number is filled by the database itself.
                If X_Server.Tables(0).Columns.Contains(X_Col.ColumnName) And X_Col.ColumnName.ToUpper <> "AUTO_NUMBER" Then X_Cols.Add(X_Col.ColumnName)
            Next
            Dim X_Trans As OleDb.OleDbTransaction = gOleDBCnn.BeginTransaction()
            Try
                Dim X_Cmd As New OleDb.OleDbCommand("delete from " & X_Table, gOleDBCnn)
                X_Cmd.Transaction = X_Trans
                X_Cmd.ExecuteNonQuery()
                X_Cmd.CommandText = "insert into " & X_Table & "(" & String.Join(",", X_Cols) & ") values(" & String.Join(",", X_Cols.Select(Function(c) "?")) & ")"
                For Each X_Row As DataRow In X_Server.Tables(0).Rows
                    X_Cmd.Parameters.Clear()
                    For Each X_Col As String In X_Cols
                        X_Cmd.Parameters.AddWithValue("?", X_Row(X_Col))
                    Next
                    X_Cmd.ExecuteNonQuery()
                Next
                X_Trans.Commit()
            Catch ex As Exception
                X_Trans.Rollback()
                Throw New Exception(X_Table & " : " & ex.Message)
            End Try
        Next
        XX_Message("SuccessFully Downloaded Masters From BackOffice.........!")
    End Sub

    ''' <summary>
    ''' Posts to the back office every settled bill of this location that has no back-office
    ''' invoice yet.
    ''' </summary>
    Friend Sub XX_Upload_Sales_To_BackOffice()
        Dim X_Err As String = ""
        Dim X_Failed As String = ""
        Dim X_Done As Integer = 0
        Dim X_Bills As DataSet = GetDataSet_With_Parameters("select ref_no from FI_giishead_SETTLED where loc_code=? and (IXBEVO_REF_NO_SI_NO is null or IXBEVO_REF_NO_SI_NO='') order by ref_no", X_Err, M_Company_Data.LOC_CODE.Trim)
        If X_Bills Is Nothing Then Exit Sub
        For Each X_Row As DataRow In X_Bills.Tables(0).Rows
            If Proc_Save_IXBEVO_Sale_Invoice(M_Company_Data.LOC_CODE.Trim, X_Row("ref_no"), "Settle", X_Err) Then
                X_Done += 1
            Else
                X_Failed = X_Failed & vbCrLf & X_Row("ref_no").ToString & " : " & X_Err
            End If
        Next
        XX_Message("Uploaded Bills : " & X_Done & X_Failed)
    End Sub

    Private Sub Cmd_MB_Station_Detail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Station_Detail.Click
        Dim F_Station As New Frm_Station_Detail(Txt_Station_Details.Text)
        F_Station.ShowDialog()
        F_Station.Dispose()
    End Sub

    Private Sub Cmd_MB_Feedback_Complaints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Feedback_Complaints.Click
        Dim F_FeedBack As New Frm_FeedBackSuggestion
        F_FeedBack.ShowDialog()
        F_FeedBack.Dispose()
    End Sub

    ''' <summary>
    ''' The daily sale report (the back office's Day Cash Summary), for a user with its right 1019.
    ''' </summary>
    Private Sub Cmd_CDSR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_CDSR.Click
        If XX_Login_For_Right(1019) = False Then Exit Sub
        Dim F_Report As New Frm_Day_Cash_Summary(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format & " hh:mm tt", M_FI_StationMaster.StationID)
        F_Report.ShowDialog()
        F_Report.Dispose()
        XX_Log_Out()
    End Sub

    ''' <summary>
    ''' The sale summary (the back office's Sale Summary), for a user with its right 1016.
    ''' </summary>
    Private Sub Cmd_MB_Sale_Report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Sale_Report.Click
        If XX_Login_For_Right(1016) = False Then Exit Sub
        Dim F_Report As New Frm_Sale_Summary(True, M_SQL_User, M_SQL_Password, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format & " hh:mm tt", M_FI_StationMaster.StationID, X_Language_ID_Selected, M_SQL_User)
        F_Report.ShowDialog()
        F_Report.Dispose()
        XX_Log_Out()
    End Sub

    ''' <summary>
    ''' A user checks in or out of duty at this station with the authorise code (User_Check_IN,
    ''' listed by the back office's Check IN/OUT Logs).
    ''' </summary>
    Private Sub Cmd_MD_Check_IN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Check_IN.Click, Cmd_MD_Check_OUT.Click
        Dim X_Authorize_Code As String = ""
        Dim X_User_ID_From_Code As Long = 0
        Dim X_User_ID As Short = 0
        Dim X_Name_Or_Message As String = ""
        Dim X_Job_Title As String = ""
        Dim X_Rate_Display As Boolean = False
        Dim X_Message As String = ""

        M_Proc_Get_Authorize_Code(X_Authorize_Code, X_User_ID_From_Code, True)
        If X_Authorize_Code.Trim = "" Then Exit Sub
        If M_Proc_Login_User_Check(X_Authorize_Code, X_User_ID, X_Name_Or_Message, X_Job_Title, X_Rate_Display) = False Then
            XX_Message(X_Name_Or_Message)
            Exit Sub
        End If
        Dim X_Check_User_ID As Integer = X_User_ID
        Dim ClsObj As New PrisaTro.PrisaTroTrans(True, X_Name_Or_Message, "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        Dim X_Saved As Boolean
        If sender Is Cmd_MD_Check_IN Then
            X_Saved = ClsObj.M_Proc_Save_Check_IN_User(M_Company_Data.LOC_CODE, X_Check_User_ID, M_FI_StationMaster.StationID, M_FI_StationMaster.StationName, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Message)
        Else
            X_Saved = ClsObj.M_Proc_Save_Check_OUT_User(M_Company_Data.LOC_CODE, X_Check_User_ID, M_FI_StationMaster.StationID, M_FI_StationMaster.StationName, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Message)
        End If
        ' The success message ends with a colon for the user's name.
        XX_Message(X_Message & IIf(X_Saved, X_Name_Or_Message, ""))
    End Sub

    Private Sub Timer_For_Print_Que_Checking_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_For_Print_Que_Checking.Tick
        Dim X_Msg_To_Be_Displayed As Boolean = True
        M_Proc_IS_Any_Pending_KOT_Printing_JOB(X_Msg_To_Be_Displayed)
    End Sub

    ''' <summary>
    ''' The two labels show how this location is linked to the back office; a touch screen shows no
    ''' tooltip, so a click tells it.
    ''' </summary>
    Private Sub lbl_inventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_inventory.Click, lbl_invoice.Click
        XX_Message(IIf(sender Is lbl_inventory, "Real Time Deduction of Inventory ON", "Real Time Invoice Generation in BackOffice"))
    End Sub

End Class
