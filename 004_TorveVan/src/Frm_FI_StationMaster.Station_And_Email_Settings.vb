' Saves, tests and closes the station master form's per-station settings: printers and print
' formats, KOT options, pole display, caller-ID lines, and the email settings. The save handlers
' build SQL text by joining trimmed control values, with single quotes doubled in text values.
' They run each statement with ExecuteSQL and treat any non-blank text in the error string they
' passed as a failure. Station-scoped statements are limited to the StationID held in
' General_Variables.M_FI_StationMaster. X_Str and X_Error are not declared inside these handlers,
' so the handlers share them as working strings and overwrite them.
Imports ThinkSoftLib001.Utils_Piece
Imports ThinkSoftLib001.Utils
Partial Public Class Frm_FI_StationMaster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the port and print-format rules first, then writes all general station options in one
    ''' UPDATE. It shows a success message and then calls Set_Variables_from_FI_Company_MASTER. Any
    ''' validation failure exits before the database is touched.
    ''' </summary>
    Private Sub Cmd_MB_Save_Para01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Save_Para01.Click
        ' At most one of the two ports may be set. Val reads blank or non-numeric text as 0, so
        ' client 0 with server 6000 passes, while client 5000 with server 6000 is rejected.
        ' Neither port value is written by the UPDATE below.
        If Val(Db_Port_No.Value) > 0 And Val(DB_SERVER_PORT.Value) > 0 Then
            Dim x As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Both Client PORT And Server PORT can not define together.....!", "", True, 0, True)
            x.ShowDialog() : x.Dispose() : Exit Sub
        End If

        ' The same ClubLine check is applied to the bill format here and to the receipt format
        ' next. Focus moves to the combo that holds the rejected value, so the user can change it
        ' at once.
        If Cbo_Bill_Print_Format.Text.Trim = "ClubLine" Then
            Dim x_Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Sorry ClubLine Printing is discontinued at Bill Design", "", True, 0, True)
            x_Msg.ShowDialog() : x_Msg.Dispose() : Cbo_Bill_Print_Format.Focus()
            Exit Sub
        End If

        If Cbo_Receipt_Print_Format.Text.Trim = "ClubLine" Then
            Dim x_Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Sorry ClubLine Printing is discontinued at Receipt Design", "", True, 0, True)
            x_Msg.ShowDialog() : x_Msg.Dispose() : Cbo_Receipt_Print_Format.Focus()
            Exit Sub
        End If

        ' ExecuteSQL failures are turned into exceptions inside this block, so a single Catch
        ' handles both SQL errors and anything thrown while the statement is built.
        Try
            X_Str = "update FI_StationMaster set "
            ' Doubling single quotes keeps a value inside its SQL string literal; for example, a
            ' printer named Bob's becomes 'Bob''s'.
            X_Str = X_Str + " ReceiptPrinterName='" & Cbo_Receipt_Printer.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",BillPrinterName='" & Cbo_Bill_Printer.Text.Trim.Replace("'", "''") & "'"
            ' Numeric control values are added without quotes, so their text form goes into the
            ' statement as a bare number.
            X_Str = X_Str + ",Counter_PrintCopy=" & db_Counter_PrintCopy.Value
            X_Str = X_Str + ",Delivery_PrintCopy=" & db_Delivery_PrintCopy.Value
            X_Str = X_Str + ",Counter_PrintCopy_RECEIPT=" & db_Counter_PrintCopy_RECEIPT.Value
            X_Str = X_Str + ",Delivery_PrintCopy_RECEIPT=" & db_Delivery_PrintCopy_RECEIPT.Value
            X_Str = X_Str + ",Dine_IN_PrintCopy_RECEIPT=" & db_DineIN_PrintCopy_RECEIPT.Value
            X_Str = X_Str + ",Numbers_Of_Counter=" & Db_Numbers_OF_Counter.Value
            X_Str = X_Str + ",Bill_Print_Format='" & Cbo_Bill_Print_Format.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",Receipt_Print_Format='" & Cbo_Receipt_Print_Format.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",StationType='" & Cbo_Station_Type.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",Default_PassWord_Screen='" & Cbo_Default_PassWord_Screen.Text.Trim.Replace("'", "''") & "'"

            X_Str = X_Str + ",DineIN_LogOff='" & Cbo_DineIN_LogOff.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",KOT_DISPLAY_REQUIRED='" & Cbo_KOT_DISPLAY_REQUIRED.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",KOT_DISPLAY_REQUIRED_AT='" & Cbo_KOT_DISPLAY_REQUIRED_AT.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",KOT_FOOD_ACCEPTANCE_REQUIRED='" & Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",Code_Req_With_Name='" & Cbo_Code_Req_With_Name.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",KOT_Monitor_Print_Req='" & Cbo_KOT_Monitor_Print_Req.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",Bill_Details_Position ='" & Cbo_Bill_Details_Position.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",KOT_Printing_Pending_Alert_Required ='" & Cbo_KOT_Printing_Pending_Alert_Required.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",Customer_Default_Blank_Screen ='" & Cbo_Customer_Default_Blank_Screen.Text.Trim.Replace("'", "''") & "'"

            ' Without this filter, every row in FI_StationMaster would receive these settings;
            ' only the current station's row is changed.
            X_Str = X_Str + " WHERE StationID =" & General_Variables.M_FI_StationMaster.StationID
            ExecuteSQL(X_Str, X_Error)
            ' Turns the returned error text into an exception, so the Catch below shows it and the
            ' success message is skipped.
            If Not X_Error.Trim = "" Then Throw New Exception(X_Error)
            Dim x_Saved As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "SuccessFully Saved Data.........!", "", True, 0, True)
            x_Saved.ShowDialog() : x_Saved.Dispose()
            ' Runs only after the UPDATE succeeded. Its own error text is shown separately, after
            ' the success message has already been displayed.
            Set_Variables_from_FI_Company_MASTER(X_Error)
            If Not X_Error.Trim = "" Then

                Dim X As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, X_Error, "", True, 0, True)
                X.ShowDialog() : X.Dispose()

            End If

        Catch ex As Exception
            ' Shows either the ExecuteSQL error text or any other exception raised in the block,
            ' trimmed.
            Dim X As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            X.ShowDialog() : X.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Disposing the form takes it off screen and releases its controls. Cmd_MB_Exit_02 below does
    ''' the same.
    ''' </summary>
    Private Sub Cmd_MB_Exit_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit_01.Click
        Me.Dispose()
    End Sub

    Private Sub Tab01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tab01.Click

    End Sub

    Private Sub Cmd_MB_Exit_02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit_02.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the pole display fields first, then checks the caller-ID inputs and replaces this
    ''' station's caller-ID rows. Each step runs as its own statement, with no shared rollback.
    ''' </summary>
    Private Sub Cmd_MB_Save_Para02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Save_Para02.Click

        ' An empty welcome line is stored as a single dot rather than an empty string. The text
        ' box itself is changed too, so the user sees the dot after saving.
        If Txt_PoleDisplayWelcomeMessage1.Text.Trim = "" Then Txt_PoleDisplayWelcomeMessage1.Text = "."
        If Txt_PoleDisplayWelcomeMessage2.Text.Trim = "" Then Txt_PoleDisplayWelcomeMessage2.Text = "."

        X_Str = "update FI_StationMaster set "

        X_Str = X_Str + " PoleDisplayCommPort='" & Cbo_PoleDisplayCommPort.Text.Trim.Replace("'", "''") & "'"
        X_Str = X_Str + ",PoleDisplayCommPort_Setting='" & Txt_PoleDisplayCommPort_Setting.Text.Trim.Replace("'", "''") & "'"
        X_Str = X_Str + ",PoleDisplayWelcomeMessage1='" & Txt_PoleDisplayWelcomeMessage1.Text.Trim.Replace("'", "''") & "'"
        X_Str = X_Str + ",PoleDisplayWelcomeMessage2='" & Txt_PoleDisplayWelcomeMessage2.Text.Trim.Replace("'", "''") & "'"
        X_Str = X_Str + " WHERE StationID =" & General_Variables.M_FI_StationMaster.StationID

        ExecuteSQL(X_Str, X_Error)
        ' A failed pole display UPDATE is reported, but execution carries on into the caller-ID
        ' steps below.
        If Not X_Error.Trim = "" Then
            Dim x As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, X_Error, "", True, 0, True)
            x.ShowDialog() : x.Dispose()
        End If
        ' Validation runs after the pole display UPDATE. If it fails, the pole settings are
        ' already saved and the caller-ID table is left unchanged.
        If Com_Port_Data_Checking() = False Then Exit Sub
        ' Deleting every row for the station before inserting means the table ends up holding only
        ' the lines currently configured. Lines set to NA are simply not re-created.
        X_Str = "delete from FI_CallerID_Settings where StationID=" & General_Variables.M_FI_StationMaster.StationID
        ExecuteSQL(X_Str, X_Error)
        If Not X_Error.Trim = "" Then MsgBox(X_Error, MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title) : Exit Sub

        ' "NA" marks an unused line. LineID is the literal 1 to 5 that matches the control suffix,
        ' for example Com_Port_No_LINE3 is saved with LineID 3.
        If Not Com_Port_No_LINE1.Text = "NA" Then
            X_Str = "insert into FI_CallerID_Settings("
            X_Str = X_Str & "StationID"
            X_Str = X_Str & ",Com_Port_No"
            X_Str = X_Str & ",Com_Port_Setting"
            X_Str = X_Str & ",CallerID_Command"
            X_Str = X_Str & ",LineID"
            X_Str = X_Str & ") values("
            X_Str = X_Str & General_Variables.M_FI_StationMaster.StationID
            X_Str = X_Str + ",'" & Com_Port_No_LINE1.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",'" & Com_Port_Setting_LINE1.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",'" & CallerID_Command_LINE1.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",1"
            X_Str = X_Str & ")"
            ' A failed insert stops the handler. Lines already inserted stay in the table, and the
            ' later lines are not written, because the delete above has already run.
            ExecuteSQL(X_Str, X_Error)
            If Not X_Error.Trim = "" Then MsgBox(X_Error, MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title) : Exit Sub
        End If

        If Not Com_Port_No_LINE2.Text = "NA" Then
            X_Str = "insert into FI_CallerID_Settings("
            X_Str = X_Str & "StationID"
            X_Str = X_Str & ",Com_Port_No"
            X_Str = X_Str & ",Com_Port_Setting"
            X_Str = X_Str & ",CallerID_Command"
            X_Str = X_Str & ",LineID"
            X_Str = X_Str & ") values("
            X_Str = X_Str & General_Variables.M_FI_StationMaster.StationID
            X_Str = X_Str + ",'" & Com_Port_No_LINE2.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",'" & Com_Port_Setting_LINE2.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",'" & CallerID_Command_LINE2.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",2"
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)
            If Not X_Error.Trim = "" Then MsgBox(X_Error, MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title) : Exit Sub
        End If

        If Not Com_Port_No_LINE3.Text = "NA" Then
            X_Str = "insert into FI_CallerID_Settings("
            X_Str = X_Str & "StationID"
            X_Str = X_Str & ",Com_Port_No"
            X_Str = X_Str & ",Com_Port_Setting"
            X_Str = X_Str & ",CallerID_Command"
            X_Str = X_Str & ",LineID"
            X_Str = X_Str & ") values("
            X_Str = X_Str & General_Variables.M_FI_StationMaster.StationID
            X_Str = X_Str + ",'" & Com_Port_No_LINE3.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",'" & Com_Port_Setting_LINE3.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",'" & CallerID_Command_LINE3.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",3"
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)
            If Not X_Error.Trim = "" Then MsgBox(X_Error, MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title) : Exit Sub
        End If

        If Not Com_Port_No_LINE4.Text = "NA" Then
            X_Str = "insert into FI_CallerID_Settings("
            X_Str = X_Str & "StationID"
            X_Str = X_Str & ",Com_Port_No"
            X_Str = X_Str & ",Com_Port_Setting"
            X_Str = X_Str & ",CallerID_Command"
            X_Str = X_Str & ",LineID"
            X_Str = X_Str & ") values("
            X_Str = X_Str & General_Variables.M_FI_StationMaster.StationID
            X_Str = X_Str + ",'" & Com_Port_No_LINE4.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",'" & Com_Port_Setting_LINE4.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",'" & CallerID_Command_LINE4.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",4"
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)
            If Not X_Error.Trim = "" Then MsgBox(X_Error, MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title) : Exit Sub
        End If

        If Not Com_Port_No_LINE5.Text = "NA" Then
            X_Str = "insert into FI_CallerID_Settings("
            X_Str = X_Str & "StationID"
            X_Str = X_Str & ",Com_Port_No"
            X_Str = X_Str & ",Com_Port_Setting"
            X_Str = X_Str & ",CallerID_Command"
            X_Str = X_Str & ",LineID"
            X_Str = X_Str & ") values("
            X_Str = X_Str & General_Variables.M_FI_StationMaster.StationID
            X_Str = X_Str + ",'" & Com_Port_No_LINE5.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",'" & Com_Port_Setting_LINE5.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",'" & CallerID_Command_LINE5.Text.Trim.Replace("'", "''") & "'"
            X_Str = X_Str + ",5"
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)
            If Not X_Error.Trim = "" Then MsgBox(X_Error, MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title) : Exit Sub
        End If

        ' Unlike the first save handler, any error text from this call is not displayed. The same
        ' routine is called again after the success dialog closes.
        Set_Variables_from_FI_Company_MASTER(X_Error)

        Dim x_Msg1 As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "SuccessFully Saved Data.........!", "", True, 0, True)
        x_Msg1.ShowDialog() : x_Msg1.Dispose() : Set_Variables_from_FI_Company_MASTER(X_Error)
    End Sub

    ''' <summary>
    ''' Reopens the pole display port with the values currently on the form and writes two fixed
    ''' test lines. This handler writes nothing to the database, so unsaved port settings can be
    ''' tried first.
    ''' </summary>
    Private Sub Cmd_Test_Pole_Display_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Test_Pole_Display.Click
        Dim X_Error As String = ""
        Dim Err_Str As String = ""
        ' Stops before touching the port when no COM port is chosen.
        If Cbo_PoleDisplayCommPort.Text = "NA" Then
            Dim x_Msg11 As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Please Select Com Port........!", "", True, 0, True)
            x_Msg11.ShowDialog() : x_Msg11.Dispose() : Exit Sub
        End If
        ' Closing first ensures the open call below uses the chosen port and setting text, rather
        ' than keeping a port that is already open.
        M_Pole_Display_Com_Port_Close(M_Pole_Display_Com_Port)
        M_Pole_Display_Com_Port_Open(M_Pole_Display_Com_Port, X_Error, Cbo_PoleDisplayCommPort.Text, Txt_PoleDisplayCommPort_Setting.Text.Trim)
        Dim X_Message1 As String = "Test Line1"
        Dim X_Message2 As String = "Test Line2"
        M_Pole_Display_Write_Message(X_Message1, X_Message2, X_Error)
    End Sub

    ''' <summary>
    ''' Clears the given combo box and refills it with a fixed list of caller-ID command strings, in
    ''' this order, so calling it twice does not duplicate entries.
    ''' </summary>
    Private Sub Add_Combo_Items(ByVal XCbo As ComboBox)
        XCbo.Items.Clear()
        XCbo.Items.Add("AT#CID=1")
        XCbo.Items.Add("AT#VCID=1")
        XCbo.Items.Add("AT+VCID=1")
        XCbo.Items.Add("AT#CC1")
        XCbo.Items.Add("AT*ID1")
        XCbo.Items.Add("AT%CCID=1")
        XCbo.Items.Add("ATS40.2=1")
        XCbo.Items.Add("ATS41.6=1")
        XCbo.Items.Add("ATS42.2=1")
        XCbo.Items.Add("AT#CLS=8#CID=1")
    End Sub

    ''' <summary>
    ''' Returns True when every caller-ID line that is in use has both a command and a port setting.
    ''' At the first gap it shows a message, focuses that field, and returns False. Lines are
    ''' checked from 1 to 5, and the command is checked before the setting. Lines set to "NA" are
    ''' skipped entirely.
    ''' </summary>
    Private Function Com_Port_Data_Checking() As Boolean

        If Not Com_Port_No_LINE1.Text = "NA" Then
            If CallerID_Command_LINE1.Text = "" Then
                MsgBox("Please select Caller ID Command......", MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
                CallerID_Command_LINE1.Focus()
                Return False
            End If

            If Com_Port_Setting_LINE1.Text = "" Then
                MsgBox("Please Give Com Port Setting......", MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
                Com_Port_Setting_LINE1.Focus()
                Return False
            End If
        End If

        If Not Com_Port_No_LINE2.Text = "NA" Then
            If CallerID_Command_LINE2.Text = "" Then
                MsgBox("Please select Caller ID Command......", MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
                CallerID_Command_LINE2.Focus()
                Return False
            End If

            If Com_Port_Setting_LINE2.Text = "" Then
                MsgBox("Please Give Com Port Setting......", MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
                Com_Port_Setting_LINE2.Focus()
                Return False
            End If
        End If

        If Not Com_Port_No_LINE3.Text = "NA" Then
            If CallerID_Command_LINE3.Text = "" Then
                MsgBox("Please select Caller ID Command......", MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
                CallerID_Command_LINE3.Focus()
                Return False
            End If

            If Com_Port_Setting_LINE3.Text = "" Then
                MsgBox("Please Give Com Port Setting......", MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
                Com_Port_Setting_LINE3.Focus()
                Return False
            End If
        End If

        If Not Com_Port_No_LINE4.Text = "NA" Then
            If CallerID_Command_LINE4.Text = "" Then
                MsgBox("Please select Caller ID Command......", MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
                CallerID_Command_LINE4.Focus()
                Return False
            End If

            If Com_Port_Setting_LINE4.Text = "" Then
                MsgBox("Please Give Com Port Setting......", MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
                Com_Port_Setting_LINE4.Focus()
                Return False
            End If
        End If

        If Not Com_Port_No_LINE5.Text = "NA" Then
            If CallerID_Command_LINE5.Text = "" Then
                MsgBox("Please select Caller ID Command......", MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
                CallerID_Command_LINE5.Focus()
                Return False
            End If

            If Com_Port_Setting_LINE5.Text = "" Then
                MsgBox("Please Give Com Port Setting......", MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
                Com_Port_Setting_LINE5.Focus()
                Return False
            End If
        End If

        ' Reached only when no line in use has a blank command or setting.
        Return True
    End Function

    Private Sub Cmd_MB_Line1_TEST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Line1_TEST.Click

        Dim X_Err_Str As String = ""
        Try
            Cmd_MB_Line1_TEST.Enabled = False

        Catch ex As Exception
            Cmd_MB_Line1_TEST.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Cmd_MB_Line1_TEST.Enabled = True

    End Sub

    ''' <summary>
    ''' Validates the SMTP fields and sends a test mail containing machine details. If the send
    ''' succeeds, it offers to store the settings in FI_SmartReports_Email_Detail and then calls
    ''' M_Proc_Email_Variables.
    ''' </summary>
    Private Sub Cmd_Check_Email_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Check_Email.Click
        Dim X_Err_Str As String = ""
        Dim X_Query As String = ""
        Dim X_Email_ID_Ref As String = ""

        ' Users may separate addresses with commas; they are rewritten to semicolons, for example
        ' "a,b" becomes "a;b". The text boxes are updated as well, so the saved values use
        ' semicolons too.
        Txt_CC_Email_ID.Text = Txt_CC_Email_ID.Text.Replace(",", ";") : Txt_BCC_Email_ID.Text = Txt_BCC_Email_ID.Text.Replace(",", ";")

        ' Required fields are checked in this order: sender, password, server, recipient, port,
        ' SSL. The first blank one is focused and the handler exits.
        If Txt_Email_ID.Text.Trim = "" Then
            MsgBox("Please enter Email ID........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
            Txt_Email_ID.Focus() : Exit Sub
        End If

        If Txt_PassWord.Text.Trim = "" Then
            MsgBox("Please enter PassWord.......!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
            Txt_PassWord.Focus() : Exit Sub
        End If

        If txt_SMPT_Address.Text.Trim = "" Then
            MsgBox("Please enter SMPT Address ........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
            txt_SMPT_Address.Focus() : Exit Sub
        End If

        Txt_To_Email_ID.Text = Txt_To_Email_ID.Text.Replace(",", ";")
        If Txt_To_Email_ID.Text.Trim = "" Then
            MsgBox("Please enter TO-Email ID........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
            Txt_To_Email_ID.Focus() : Exit Sub
        End If

        If Txt_Port_No.Text.Trim = "" Then
            MsgBox("Please enter Port Number........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
            Txt_Port_No.Focus() : Exit Sub
        End If

        If Cbo_SSL.Text.Trim = "" Then
            MsgBox("Please Select SSL........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
            Cbo_SSL.Focus() : Exit Sub
        End If

        ' The mail body is built from a two-column table of label and value pairs: computer name,
        ' local IP and MAC address, one row each.
        Dim x_dt_msg As New DataTable
        x_dt_msg.Columns.Add("Para01", GetType(System.String))
        x_dt_msg.Columns.Add("Para02", GetType(System.String))
        Dim RowX As DataRow = x_dt_msg.NewRow : RowX("Para01") = "Computer Name" : RowX("Para02") = My.Computer.Name.Trim
        x_dt_msg.Rows.Add(RowX)

        RowX = x_dt_msg.NewRow : RowX("Para01") = "Computer IP" : RowX("Para02") = M_Proc_Get_Local_IP() : x_dt_msg.Rows.Add(RowX)

        RowX = x_dt_msg.NewRow : RowX("Para01") = "MAC Address" : RowX("Para02") = GetMacAddress() : x_dt_msg.Rows.Add(RowX)

        ' The heading includes the current user's first name and the time. The time format gives
        ' the day, abbreviated month, four-digit year and 12-hour time with an AM/PM marker.
        Dim X_Msg As String = ConvertToHtmlFile(x_dt_msg, "Testing Email Configuration From : " & General_Variables.M_User_First_Name & " at " & Format(Now, "dd-MMM-yyyy hh:mm tt"), False)
        Dim X_Subject As String = "Testing Email configuration"


        ' The check both tests the server and sends the message. Only a True result leads to the
        ' save prompt; otherwise X_Err_Str holds the reason.
        If M_Proc_Email_CHECK_SMPT_ADDRESS(txt_SMPT_Address.Text.Trim, Txt_PassWord.Text.Trim, Txt_Email_ID.Text.Trim, Txt_To_Email_ID.Text.Trim, Txt_Port_No.Text.Trim, Cbo_SSL.Text.Trim, Txt_CC_Email_ID.Text.Trim, Txt_BCC_Email_ID.Text.Trim, X_Subject.Trim, X_Msg.Trim, "", X_Err_Str) = True Then
            MsgBox("Mail Server OK.........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
            ' DefaultButton2 makes No the default, so pressing Enter declines the save.
            Dim XAns As Int16 = MsgBox("Do you Want to save Mail Setting  ..........?", MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2)
            If XAns = MsgBoxResult.Yes Then
                ' The password is stored only in the form returned by Encryption_Xml, in the
                ' Email_ID_Ref column.
                X_Email_ID_Ref = Encryption_Xml(Txt_PassWord.Text.Trim)
                X_Query = "select Email_ID from FI_SmartReports_Email_Detail"
                ' The row count here decides between inserting a first row and updating the
                ' existing settings.
                X_Ds = GetDataSet(X_Query, X_Err_Str, "", True)
                ' An empty table gets one new row holding every field, including the
                ' Send_Closing_Report choice.
                If X_Ds.Tables(0).Rows.Count = 0 Then
                    X_Query = "insert into FI_SmartReports_Email_Detail("
                    X_Query += " Email_ID "
                    X_Query += ",Email_ID_Ref "
                    X_Query += ",SMPT_Address "
                    X_Query += ",To_Email_ID "
                    X_Query += ",CC_Email_ID "
                    X_Query += ",BCC_Email_ID "
                    X_Query += ",PORT_NO"
                    X_Query += ",SSL"
                    X_Query += ",Send_Closing_Report"
                    X_Query += ") values ("
                    X_Query += " '" & Txt_Email_ID.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",'" & X_Email_ID_Ref.Trim.Replace("'", "''") & "'"
                    X_Query += ",'" & txt_SMPT_Address.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",'" & Txt_To_Email_ID.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",'" & Txt_CC_Email_ID.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",'" & Txt_BCC_Email_ID.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",'" & Txt_Port_No.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",'" & Cbo_SSL.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",'" & Cbo_Send_Closing_Report.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ")"
                    ExecuteSQL(X_Query, X_Err_Str)
                    If X_Err_Str.Trim <> "" Then
                        MsgBox(X_Err_Str, MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title) : Exit Sub
                    End If
                Else
                    ' This UPDATE has no WHERE clause, so every row in the table receives these
                    ' values. The insert branch above only adds a row when the table is empty.
                    X_Query = "update FI_SmartReports_Email_Detail set"
                    X_Query += " Email_ID='" & Txt_Email_ID.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",Email_ID_Ref='" & X_Email_ID_Ref.Trim.Replace("'", "''") & "'"
                    X_Query += ",SMPT_Address='" & txt_SMPT_Address.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",To_Email_ID='" & Txt_To_Email_ID.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",CC_Email_ID='" & Txt_CC_Email_ID.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",BCC_Email_ID='" & Txt_BCC_Email_ID.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",PORT_NO='" & Txt_Port_No.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",SSL='" & Cbo_SSL.Text.Trim.Replace("'", "''") & "'"
                    X_Query += ",Send_Closing_Report='" & Cbo_Send_Closing_Report.Text.Trim.Replace("'", "''") & "'"
                    ExecuteSQL(X_Query, X_Err_Str)
                    If X_Err_Str.Trim <> "" Then
                        MsgBox(X_Err_Str, MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title) : Exit Sub
                    End If
                End If
                ' Called after either the insert or the update succeeds. An SQL failure exits
                ' before this call and before the success message.
                M_Proc_Email_Variables()
                MsgBox("Successfully Save Setting..........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
            End If
        Else
            ' Shows the error text returned by the SMTP check, using an information icon rather
            ' than an exclamation.
            MsgBox(X_Err_Str, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
        End If
    End Sub

    ''' <summary>
    ''' ShowDialog blocks this form until the SMTP details window is closed.
    ''' </summary>
    Private Sub MB_Cmd_SMTP_Details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MB_Cmd_SMTP_Details.Click
        Frm_Email_SMTP_Details.ShowDialog()
    End Sub

End Class
