' Holds the save, test and helper handlers of the location information form, which writes company
' settings for the location chosen in Cbo_Location. Most buttons save a few columns through
' Save_Company_Columns, a parameterized update keyed on loc_code, and report the outcome through
' Show_Result. The main save instead packs all settings into a one-row table and hands its XML to
' PrisaTroTrans. Shared form state links the handlers: X_Button_Color is read by the hover,
' sample, picker and main save code, and X_Last_Activated_Object, set as controls are activated,
' tells the keyboard button which text box to fill.
Imports System.Drawing.Printing
Partial Public Class Frm_Location_Information
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gathers the company heading lines TXT_CO_LINE1 to TXT_CO_LINE5 from the bill design, then
    ''' from the receipt design. Each non-blank text becomes its own line, for example a bill row
    ''' TXT_CO_LINE1 with " Shop A " gives a line break followed by "Invoice TXT_CO_LINE1  :  Shop
    ''' A". When no text is found it returns an empty string; otherwise the result starts with a
    ''' line break.
    ''' </summary>
    Private Function Make_String() As String
        Dim X_Str As String = ""
        Dim l_Ds1 As DataSet
        Dim L_Sql As String
        Dim L_ErrStr As String
        L_Sql = ""
        L_ErrStr = ""

        l_Ds1 = New DataSet

        L_Sql = "select F_NAME,F_TEXT from FI_BILL_FORMAT_DESIGN WHERE F_NAME IN ('TXT_CO_LINE1','TXT_CO_LINE2','TXT_CO_LINE3','TXT_CO_LINE4','TXT_CO_LINE5')"
        ' Sorting by F_NAME keeps the lines in order 1 to 5, since the names differ only in their
        ' last digit.
        L_Sql = L_Sql & " ORDER BY F_NAME"
        l_Ds1 = GetDataSet(L_Sql, L_ErrStr, "", True)

        If l_Ds1.Tables(0).Rows.Count > 0 Then
            For I As Integer = 0 To l_Ds1.Tables(0).Rows.Count - 1
                ' Null texts and texts of only spaces add no line.
                If IsDBNull(l_Ds1.Tables(0).Rows(I)("F_TEXT")) = False Then
                    If l_Ds1.Tables(0).Rows(I)("F_TEXT").ToString.Trim <> "" Then
                        X_Str = X_Str & vbCrLf & "Invoice " & l_Ds1.Tables(0).Rows(I)("F_NAME").ToString.Trim & "  :  " & l_Ds1.Tables(0).Rows(I)("F_TEXT").ToString.Trim
                    End If
                End If
            Next
        End If


        ' The same query against the receipt design, so receipt lines always follow the invoice
        ' lines.
        L_Sql = "select F_NAME,F_TEXT from FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME IN ('TXT_CO_LINE1','TXT_CO_LINE2','TXT_CO_LINE3','TXT_CO_LINE4','TXT_CO_LINE5')"
        L_Sql = L_Sql & " ORDER BY F_NAME"
        l_Ds1 = GetDataSet(L_Sql, L_ErrStr, "", True)

        If l_Ds1.Tables(0).Rows.Count > 0 Then
            For I As Integer = 0 To l_Ds1.Tables(0).Rows.Count - 1
                If IsDBNull(l_Ds1.Tables(0).Rows(I)("F_TEXT")) = False Then
                    If l_Ds1.Tables(0).Rows(I)("F_TEXT").ToString.Trim <> "" Then
                        X_Str = X_Str & vbCrLf & "Receipt " & l_Ds1.Tables(0).Rows(I)("F_NAME").ToString.Trim & "  :  " & l_Ds1.Tables(0).Rows(I)("F_TEXT").ToString.Trim
                    End If
                End If
            Next
        End If

        l_Ds1.Dispose()

        Return X_Str

    End Function
    ''' <summary>
    ''' Emails an OTP from a fixed sender account. The plain body carries the OTP and the
    ''' Make_String heading lines, while the HTML body carries only the OTP. With
    ''' X_POP_Message_Required False it sends silently and shows neither success nor failure.
    ''' </summary>
    Private Sub SendAutoEmailForOTP_Selvivio_veldenor(ByVal X_OTP As String, ByVal X_POP_Message_Required As Boolean)
        'Only for the fixed OTP sender account, includes html body
        Dim L_Str As String

        Dim x_Msg As String
        Dim x_Title As String
        Dim x_SentFrom As String
        Dim X_Str_MailBody As String
        Dim X_Str_HTMLBody As String
        Dim X_SmtpServer As String
        Dim X_Port_No As String
        Dim X_SSL_needs As Boolean
        Dim X_Send_CC_EmailsAddress As String


        ' Sender, its password and a copy recipient are set here and not read from the database.
        x_SentFrom = "otp.sender@company.example"
        L_Str = "<SMTP_PASSWORD>"
        X_Send_CC_EmailsAddress = "otp.copy@partner.example"

        x_Title = ""
        x_Msg = ""

        ' Port 587 with SSL flagged on is passed through to the mail routine as given.
        X_SmtpServer = "mail.company.example"
        X_Port_No = "587"
        X_SSL_needs = True
        X_Str_MailBody = ""
        X_Str_HTMLBody = ""

        X_Str_MailBody = "OTP : " & X_OTP
        ' Make_String already begins with a line break when it has text, so the heading lines
        ' start one blank line below the OTP.
        X_Str_MailBody = X_Str_MailBody & vbCrLf & Make_String()

        X_Str_HTMLBody = "OTP : " & X_OTP


        If X_Str_MailBody.Trim = "" Then Exit Sub

        Dim l_Err_Str As String
        l_Err_Str = ""

        ' The mail routine returns True on success; on failure its error text comes back in
        ' l_Err_Str and is shown as the message. Title and message are passed empty.
        If M_Proc_Email_CHECK_SMPT_ADDRESS(X_SmtpServer, L_Str, x_SentFrom, X_Send_CC_EmailsAddress, X_Port_No, X_SSL_needs, _
                                           x_Title.Trim, x_Msg.Trim, X_Str_HTMLBody.Trim, X_Str_MailBody.Trim, "", l_Err_Str) = True Then
            If X_POP_Message_Required Then
                With New MsgBoxThinkSoft(M_MsgBox_Title, "SuccessFully Sent Email.......", "", True)
                    .ShowDialog()
                    .Dispose()
                End With
            End If
        Else
            If X_POP_Message_Required Then
                With New MsgBoxThinkSoft(M_MsgBox_Title, l_Err_Str, "", True)
                    .ShowDialog()
                    .Dispose()
                End With
            End If
        End If

    End Sub
    ''' <summary>
    ''' Saves the two credit card options. Doubling each single quote keeps a quote typed into a
    ''' combo box inside its SQL string literal.
    ''' </summary>
    Private Sub Cmd_Save_Credit_Card_And_Approv_Code_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Save_Credit_Card_And_Approv_Code.Click
        Dim X_SQLString As String = ""
        Dim ErrorMessage As String = ""

        X_SQLString = "update FI_Company_MASTER set "
        X_SQLString = X_SQLString & " Credit_Card_Detail_Required='" & Cbo_Credit_Card_Detail_Required.Text.Replace("'", "''") & "'"
        X_SQLString = X_SQLString & ",Credit_Card_Approve_Code_Required='" & Cbo_Credit_Card_Approve_Code_Required.Text.Replace("'", "''") & "'"
        ExecuteSQL(X_SQLString, ErrorMessage)

        ' A non-blank error means the update failed; this mirrors Show_Result.
        If ErrorMessage.Trim <> "" Then
            MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, M_MsgBox_Heading)
        Else
            MsgBox("SuccessFully Saved...", MsgBoxStyle.Information, M_MsgBox_Heading)
        End If
    End Sub

    ''' <summary>
    ''' Records whichever control raised the event, so Cmd_MB_Call_Key_Board_Click knows which box
    ''' to fill.
    ''' </summary>
    Private Sub X_Proc_Last_Activated_Object(ByVal sender As Object, ByVal e As System.EventArgs)
        X_Last_Activated_Object = sender
    End Sub

    ''' <summary>
    ''' The button keeps the colour picked for it while the pointer moves over it.
    ''' </summary>
    Private Sub X_Cmd_Mb_Button_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' sender is typed Object, so BaseColor is looked up at run time and requires Option Strict
        ' Off. This keeps the chosen colour on the button instead of any hover colour.
        sender.BaseColor = X_Button_Color
    End Sub

    ''' <summary>
    ''' Both time pickers share this handler, so changing either one refreshes the hours shown.
    ''' </summary>
    Private Sub DT_Shop_Open_Time_ValueChanged(sender As Object, e As EventArgs) Handles DT_Shop_Open_Time.ValueChanged, DT_Shop_Close_Time.ValueChanged
        Calc_Hour_Time()
    End Sub

    ''' <summary>
    ''' Shows how long the shop is open; a close time at or before the open time runs into the
    ''' next day.
    ''' </summary>
    Private Sub Calc_Hour_Time()
        ' Only the time of day is compared, so the dates held by the pickers do not matter.
        ' Example: open 22:30, close 06:15 gives -16:15, which becomes 07:45 after adding a day.
        Dim X_Open_Span As TimeSpan = DT_Shop_Close_Time.Value.TimeOfDay - DT_Shop_Open_Time.Value.TimeOfDay
        ' Equal times give zero ticks and so become a full 24 hours.
        If X_Open_Span.Ticks <= 0 Then X_Open_Span = X_Open_Span.Add(TimeSpan.FromDays(1))
        ' Int(TotalHours) is used rather than Hours, because Hours of a one-day span is 0 and
        ' would show 00:00 instead of 24:00.
        TextBox1.Text = Format(Int(X_Open_Span.TotalHours), "00") & ":" & Format(X_Open_Span.Minutes, "00") & " Hours"
    End Sub

    ''' <summary>
    ''' Shows the outcome of a save the way this form does: the error, or that it is saved.
    ''' </summary>
    Private Sub Show_Result(ByVal X_Error As String)
        ' A blank or whitespace-only error counts as success.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Heading)
        Else
            MsgBox("SuccessFully Saved...", MsgBoxStyle.Information, M_MsgBox_Heading)
        End If
    End Sub

    ''' <summary>
    ''' Writes the given FI_Company_MASTER columns of the shown location, the values as parameters.
    ''' </summary>
    Private Sub Save_Company_Columns(ByVal X_Columns() As String, ByVal ParamArray X_Values() As Object)
        ' Builds one numbered parameter per column in the order given. For example, columns
        ' {"A","B"} give "update FI_Company_MASTER set A=@P1,B=@P2 where loc_code=@P3". The values
        ' must match the columns in number and order.
        Dim X_Sql As String = "update FI_Company_MASTER set "
        For I As Integer = 0 To X_Columns.Length - 1
            X_Sql = X_Sql & IIf(I = 0, "", ",") & X_Columns(I) & "=@P" & (I + 1)
        Next
        X_Sql = X_Sql & " where loc_code=@P" & (X_Columns.Length + 1)
        ' The location code goes after the values, so it binds to the last parameter, the one in
        ' the where clause.
        Dim X_List As New List(Of Object)(X_Values)
        X_List.Add(Cbo_Location.Text.Trim)
        Dim X_Error As String = ""
        ExecuteSQL_With_Parameters(X_Sql, X_Error, X_List)
        Show_Result(X_Error)
    End Sub

    ''' <summary>
    ''' Saves the company and its settings for the shown location (M_Proc_Save_FI_Company_MASTER).
    ''' </summary>
    Private Sub Cmd_MD_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MD_Save.Click
        ' Builds a one-row table whose column names are the dictionary keys and whose single row
        ' holds the dictionary values. The button colour is stored as "A,R,G,B" text, for example
        ' "255,0,120,215", and check boxes are stored as "1" or "0".
        Dim X_Ds As New DataSet("FICOMPANYMASTER")
        Dim X_Table As DataTable = X_Ds.Tables.Add("FI_Company_MASTER")
        Dim X_Values As New Dictionary(Of String, Object) From {
            {"COMP_NAME", Txt_COMP_NAME.Text}, {"COMP_ADDL1", txt_COMP_ADDL1.Text}, {"COMP_ADDL2", txt_COMP_ADDL2.Text}, {"COMP_ADDL3", txt_COMP_ADDL3.Text},
            {"COMP_CITY", Txt_COMP_CITY.Text}, {"COMP_STATE", Txt_COMP_STATE.Text}, {"COMP_COUNTRY", Txt_COMP_COUNTRY.Text}, {"COMP_PHONE", Txt_COMP_PHONE.Text},
            {"COMP_FAX", Txt_COMP_FAX.Text}, {"COMP_EMAIL", Txt_COMP_EMAIL.Text}, {"PO_BOX_NO", TXT_PO_BOX_NO.Text}, {"DateFormat", Cbo_DateFormat.Text},
            {"Qty_Decimal", Db_Qty_Decimal.Value}, {"Rate_Decimal", Db_Rate_Decimal.Value},
            {"Main_Button_Color_ARGB", X_Button_Color.A & "," & X_Button_Color.R & "," & X_Button_Color.G & "," & X_Button_Color.B},
            {"Code_Req_IN_Receipt", Cbo_Code_Req_IN_Receipt.Text}, {"Stock_Deduction_RealTime", Cbo_Stock_Deduction_RealTime.Text}, {"RSDB_Type", Cbo_DB_Type.Text},
            {"RMAccess_File", Txt_RMAccess_File.Text}, {"RServer_Name", Txt_RServer_Name.Text}, {"RServer_PWD", Txt_RServer_PWD.Text},
            {"RServer_PWD_POLICY", Txt_RServer_PWD_POLICY.Text}, {"RSDB_Name", Txt_RSDB_Name.Text}, {"RServer_SQL_USER", TXT_RServer_SQL_USER.Text},
            {"KOT_With_Code", Cbo_KOT_With_Code.Text}, {"KOT_Combo_Name_Required", Cbo_KOT_Combo_Name_Required.Text}, {"KOT_REQUIRED", Cbo_KOT_REQUIRED.Text},
            {"Deno_REQUIRED", Cbo_Deno_REQUIRED.Text}, {"Sp_Bosnia_Printing", Cbo_Sp_Bosnia_Printing.Text}, {"Duplicate_Printing_Allow", Cbo_Duplicate_Printing_Allow.Text},
            {"CashierName_In_ReceiptP", Cbo_CashierName_In_ReceiptP.Text}, {"Bill_Receipt_Print_Style", Cbo_Bill_Receipt_Print_Style.Text},
            {"ZeroValueRequired", Cbo_ZeroValueRequired.Text}, {"Second_Language", Cbo_Second_Language.Text}, {"Type_OF_Business", Cbo_Type_Of_Business.Text},
            {"TAX_Country", Cbo_TAX_Country.Text}, {"invoice_pre_fix", Txt_Invoice_pre_fix.Text}, {"invoice_length", db_invoice_length.Value},
            {"invoice_sub_fix", Txt_Invoice_Sub_fix.Text}, {"CDSR", IIf(Chk_CDSR.Checked, "1", "0")}, {"Return_Remark_Y_N", IIf(Chk_Return_Remark_Y_N.Checked, "1", "0")},
            {"Corporate_Rate_To_Default_Rate", Cbo_Corporate_Rate_To_Default_Rate.Text}, {"Negative_Stock_Allowed", Cbo_Negative_Stock_Allowed.Text},
            {"POP_UP_Required_For_Min_Stk_Lev", Cbo_POP_UP_Required_For_Min_Stk_Lev.Text}, {"Tax_Option_Required", Cbo_Tax_Option_Required.Text},
            {"KOT_Print_OnTheSpot", Cbo_KOT_Print_ONTHESPOT.Text}, {"ExcelFile_Store_Required_AF_CashOut", Cbo_ExcelFile_Store_Required_AF_CashOut.Text},
            {"Void_Item_BF_Save_Required_In_Sale_Summary", Cbo_Void_Item_BF_Save_Required_In_Sale_Summary.Text},
            {"TAX_Per", DB_Tax_Per.Value}, {"Fix_Discount_Per", Db_Fix_Discount_Per.Value}}
        For Each X_Pair In X_Values
            ' Columns.Add with only a name makes string columns, so numeric values such as the
            ' decimals and tax percent are held as text in the row.
            X_Table.Columns.Add(X_Pair.Key)
        Next
        ' A Dictionary lists Keys and Values in the same order, so each value lands under its own
        ' column.
        X_Table.Rows.Add(X_Values.Values.ToArray)
        ' Connects with the program's current database settings. The save is sent as an UPDATE
        ' with the location, the table as XML, and the machine name, IP, MAC address and user.
        Dim X_Trans As New PrisaTroTrans(X_Local_POS, X_IXBEVO_User_Name, X_IXBEVO_User_Password, X_Db_Type, X_DB_Name, X_SQL_SERVER_NM, M_SQL_User, "")
        Dim X_Result As String = ""
        ' On failure X_Result holds the message shown to the user.
        If X_Trans.M_Proc_Save_FI_Company_MASTER("UPDATE", Cbo_Location.Text.Trim, M_Proc_DataTable_XML(X_Ds), My.Computer.Name, M_Proc_Get_Local_IP(), GetMacAddress(), X_IXBEVO_User_Name, X_Result) Then
            ' The global tax country changes only after the save succeeds.
            XX_TAX_Country = Cbo_TAX_Country.Text
            Show_Result("")
        Else
            Show_Result(X_Result)
        End If
    End Sub

    ''' <summary>
    ''' The form has no control box, so this button closes it.
    ''' </summary>
    Private Sub Cmd_MD_Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MD_Exit.Click
        Me.Close()
    End Sub

    Private Sub Cmd_Save_Company_Tag_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Save_Company_Tag.Click
        ' Each small save button writes only its own columns for the shown location and leaves the
        ' rest of the row alone.
        Save_Company_Columns({"comp_tag"}, Txt_comp_tag.Text.Trim)
    End Sub

    Private Sub Cmd_Save_Company_MCB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Save_Company_MCB.Click
        Save_Company_Columns({"MCB"}, CBO_MCB.Text.Trim)
    End Sub

    Private Sub Cmd_MB_Save_Time_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Save_Time.Click
        ' Times are stored as 24-hour text, for example 18:05.
        Save_Company_Columns({"Shop_Open_Time", "Shop_Close_Time"}, DT_Shop_Open_Time.Value.ToString("HH:mm"), DT_Shop_Close_Time.Value.ToString("HH:mm"))
    End Sub

    Private Sub Cmd_Item_Button_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Item_Button_Save.Click
        ' Zero values are saved as they are; Cmd_Item_Button_Default_Value_Click sets all four to
        ' zero.
        Save_Company_Columns({"item_button_height", "item_button_width", "item_total_in_Frame", "item_per_row"}, db_item_button_height.Value, db_item_button_width.Value, db_item_total_in_Frame.Value, db_item_per_row.Value)
    End Sub

    Private Sub Cmd_MB_Group_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Group_Button.Click
        Save_Company_Columns({"Group_Button_Height"}, Db_Group_Button_Height.Value)
    End Sub

    Private Sub Cmd_API_Ref_No_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_API_Ref_No.Click
        Save_Company_Columns({"API_Ref_No"}, Txt_API_Ref_No.Text.Trim)
    End Sub

    ''' <summary>
    ''' The second language the screens show is the one selected.
    ''' </summary>
    Private Sub Cmd_MB_Active_Language_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Active_Language.Click
        ' Writes only Second_Language, unlike the main save, which writes it together with every
        ' other setting.
        Save_Company_Columns({"Second_Language"}, Cbo_Second_Language.Text.Trim)
    End Sub

    Private Sub Cmd_Save_Cloud_Server_Settings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Save_Cloud_Server_Settings.Click
        ' Stores the four cloud settings, each trimmed.
        Save_Company_Columns({"Cloud_Server_Name", "Cloud_DB_Name", "Cloud_DB_User_Name", "Cloud_DB_Pwd"}, Txt_Cloud_Server_Name.Text.Trim, Txt_Cloud_DB_Name.Text.Trim, Txt_Cloud_DB_User_Name.Text.Trim, Txt_Cloud_DB_Pwd.Text.Trim)
    End Sub

    ''' <summary>
    ''' Opens a connection to the SQL Server the user typed and tells whether it answers.
    ''' </summary>
    Private Sub Test_Server(ByVal X_Server As String, ByVal X_Database As String, ByVal X_User As String, ByVal X_Password As String)
        ' Uses SQL Server login with user and password. The 15-second timeout limits how long the
        ' form waits on a server that does not answer.
        Dim X_Builder As New SqlClient.SqlConnectionStringBuilder With {.DataSource = X_Server.Trim, .InitialCatalog = X_Database.Trim, .UserID = X_User.Trim, .Password = X_Password, .ConnectTimeout = 15}
        Try
            Using X_Connection As New SqlClient.SqlConnection(X_Builder.ConnectionString)
                ' The success message is reached only when Open does not throw; Using closes the
                ' connection right away. Any exception's message is shown instead.
                X_Connection.Open()
            End Using
            MsgBox("Server : " & X_Server.Trim & " connected......!", MsgBoxStyle.Information, M_MsgBox_Heading)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, M_MsgBox_Heading)
        End Try
    End Sub

    Private Sub Cmd_Test_Cloud_Server_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Test_Cloud_Server.Click
        Test_Server(Txt_Cloud_Server_Name.Text, Txt_Cloud_DB_Name.Text, Txt_Cloud_DB_User_Name.Text, Txt_Cloud_DB_Pwd.Text)
    End Sub

    Private Sub Cmd_Check_Server_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Check_Server.Click
        ' Tests the remote server fields, while Cmd_Test_Cloud_Server_Click tests the cloud
        ' fields.
        Test_Server(Txt_RServer_Name.Text, Txt_RSDB_Name.Text, TXT_RServer_SQL_USER.Text, Txt_RServer_PWD.Text)
    End Sub

    ''' <summary>
    ''' Removes the remote and cloud server settings of the location, once the user agrees.
    ''' </summary>
    Private Sub Cmd_MB_Remov_Settings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Remov_Settings.Click
        Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Remove the remote and cloud server settings......?", "YesNo", True)
        X_MsgBox.ShowDialog()
        ' The answer is read before Dispose, since the dialog holds it.
        Dim X_Yes As Boolean = (X_MsgBox.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES)
        X_MsgBox.Dispose()
        If X_Yes = False Then Exit Sub
        ' Clears the boxes so the screen matches what is about to be stored. The remote SQL user
        ' box is in neither list, so it stays on screen and in the database.
        For Each X_Text As TextBox In New TextBox() {Txt_RServer_Name, Txt_RServer_PWD, Txt_RServer_PWD_POLICY, Txt_RSDB_Name, Txt_RMAccess_File, Txt_Cloud_Server_Name, Txt_Cloud_DB_Name, Txt_Cloud_DB_User_Name, Txt_Cloud_DB_Pwd}
            X_Text.Text = ""
        Next
        ' Nine empty strings, one for each of the nine columns, in the same order.
        Save_Company_Columns({"RServer_Name", "RServer_PWD", "RServer_PWD_POLICY", "RSDB_Name", "RMAccess_File", "Cloud_Server_Name", "Cloud_DB_Name", "Cloud_DB_User_Name", "Cloud_DB_Pwd"}, "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' A remote SQL Server takes a server, user and password; an Access one a file.
    ''' </summary>
    Private Sub Cbo_DB_Type_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbo_DB_Type.SelectedIndexChanged
        ' Any text other than exactly "ACCESS", a blank one included, enables the SQL Server
        ' fields.
        Dim X_SQL As Boolean = (Cbo_DB_Type.Text <> "ACCESS")
        For Each X_Control As Control In New Control() {Txt_RServer_Name, TXT_RServer_SQL_USER, Txt_RServer_PWD, Txt_RServer_PWD_POLICY, Txt_RSDB_Name, Cmd_Check_Server}
            X_Control.Enabled = X_SQL
        Next
        Txt_RMAccess_File.Enabled = Not X_SQL
    End Sub

    ''' <summary>
    ''' Tells what LOCAL, CLIENT and SERVER mean (MCB_Message).
    ''' </summary>
    Private Sub Cmd_MCB_Message_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MCB_Message.Click
        Dim X_Message As New MCB_Message(M_MsgBox_Title, "", "")
        X_Message.ShowDialog()
        X_Message.Dispose()
    End Sub

    ''' <summary>
    ''' The first change of the role after the form opens shows what the roles mean.
    ''' </summary>
    Private Sub CBO_MCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBO_MCB.SelectedIndexChanged
        ' The startup flag stops the message while the form is being filled. Setting the second
        ' flag makes the message appear at most once per opening of the form.
        If x_Temp_MCB_Message_FirstTime_StartUp Or x_Temp_MCB_Message_FirstTime Then Exit Sub
        x_Temp_MCB_Message_FirstTime = True
        Cmd_MCB_Message_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Opens the on-screen keyboard for the company field last in use and puts the typed text in
    ''' it.
    ''' </summary>
    Private Sub Cmd_MB_Call_Key_Board_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Call_Key_Board.Click
        ' Nothing happens unless the last activated control is a TextBox.
        If Not TypeOf X_Last_Activated_Object Is TextBox Then Exit Sub
        Dim X_Input As New Frm_Key_Board_INPUT(M_MsgBox_Title, X_Last_Activated_Object.Name, Me, False, X_Last_Activated_Object.Text)
        X_Input.ShowDialog()
        ' The keyboard's text is copied back however the keyboard form was closed.
        X_Last_Activated_Object.Text = X_Input.Txt_input.Text
        X_Input.Dispose()
    End Sub

    ''' <summary>
    ''' Picks the colour of the program's main buttons; the sample button shows it.
    ''' </summary>
    Private Sub Cmd_MB_Color_Pickup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Color_Pickup.Click, Cmd_Mb_Button.Click
        ' The dialog opens on the current colour. Cancelling leaves it unchanged, and the new
        ' colour is stored only by Cmd_MD_Save_Click.
        Dim X_Dialog As New ColorDialog With {.Color = X_Button_Color}
        If X_Dialog.ShowDialog() = DialogResult.OK Then
            X_Button_Color = X_Dialog.Color
            Cmd_Mb_Button.BaseColor = X_Button_Color
        End If
        X_Dialog.Dispose()
    End Sub

    Private Sub Cmd_Default_Color_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Default_Color.Click
        ' Only the sample and the form value change; nothing is saved here.
        X_Button_Color = X_Default_Button_Color
        Cmd_Mb_Button.BaseColor = X_Button_Color
    End Sub

    ''' <summary>
    ''' 0 leaves the item buttons to the screen's own layout.
    ''' </summary>
    Private Sub Cmd_Item_Button_Default_Value_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Item_Button_Default_Value.Click
        ' Zero in all four fields is the value the summary above describes.
        For Each X_Number As NumericUpDown In New NumericUpDown() {db_item_button_height, db_item_button_width, db_item_total_in_Frame, db_item_per_row}
            X_Number.Value = 0
        Next
    End Sub

    ''' <summary>
    ''' Shows an item button of the entered size.
    ''' </summary>
    Private Sub Cmd_Item_Button_Sample_Size_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Item_Button_Sample_Size.Click
        Dim X_Sample As New Form With {.Text = Cmd_Item_Button_Sample_Size.Text, .StartPosition = FormStartPosition.CenterScreen}
        ' Each side is at least 20 pixels, so a zero size still shows a button. For example, 0 by
        ' 0 gives a 20 by 20 button in a 40 by 40 client area.
        Dim X_Button As New ThinkSoftLib001.ThinkSoftLib001 With {.Text = "Item", .BaseColor = X_Button_Color, .Location = New Point(10, 10),
                                                               .Size = New Size(Math.Max(db_item_button_width.Value, 20), Math.Max(db_item_button_height.Value, 20))}
        X_Sample.Controls.Add(X_Button)
        X_Sample.ClientSize = New Size(X_Button.Width + 20, X_Button.Height + 20)
        X_Sample.ShowDialog()
        X_Sample.Dispose()
    End Sub

    ''' <summary>
    ''' The four order-mode buttons carry the names of modes 1 to 4 (MODE_MASTER); a click renames
    ''' that mode.
    ''' </summary>
    Private Sub Cmd_MB_DineIN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_DineIN.Click, Cmd_MB_Counter.Click, Cmd_MB_Delivery.Click, Cmd_MB_Corporate.Click
        Dim X_Button As ThinkSoftLib001.ThinkSoftLib001 = sender
        ' The mode code is the button's place in this list plus one, so Counter is mode 2 and
        ' Corporate mode 4.
        Dim X_Mode_Code As Integer = Array.IndexOf(New Object() {Cmd_MB_DineIN, Cmd_MB_Counter, Cmd_MB_Delivery, Cmd_MB_Corporate}, sender) + 1
        Dim X_Input As New Frm_Key_Board_INPUT(M_MsgBox_Title, "Mode Name", Me, False, X_Button.Text)
        X_Input.ShowDialog()
        Dim X_Name As String = X_Input.Txt_input.Text.Trim
        X_Input.Dispose()
        ' A blank name, or one equal to the current name, sends no update.
        If X_Name = "" Or X_Name = X_Button.Text Then Exit Sub
        Dim X_Error As String = ""
        ExecuteSQL_With_Parameters("update MODE_MASTER set mode_name=@P1 where mode_code=@P2", X_Error, New List(Of Object) From {X_Name, X_Mode_Code})
        ' The button takes the new name only when the update reports no error.
        If X_Error.Trim = "" Then X_Button.Text = X_Name
        Show_Result(X_Error)
    End Sub

End Class
