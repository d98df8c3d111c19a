' Maintains one customer or supplier record in FI_Caller_Master on a touch screen. Load fills the
' pick lists, reads the record whose CallerID matches the mobile number passed in, and turns an
' ADD into a MODIFY when that record is found. Save packs the controls into a one-row table and
' sends it as XML, with the action, to PrisaTroTrans. After an add, the form keeps the returned
' number so that later saves modify that record. Txt_CallerID_Number is the shared state: a value
' above zero marks a saved record and unlocks the histories, the extra addresses and the
' appointments.
Partial Public Class Frm_Customer_Master
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the lists, then the customer (or supplier) with the caller's mobile number when one is
    ''' stored: then the form modifies (or deletes) that one, else it adds a new one with that
    ''' number. The histories show only when the caller asks for them.
    ''' </summary>
    Private Sub Frm_Customer_Master_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each direct child of either panel records itself in X_Last_Activated_Object when it gets
        ' focus, and the keyboard button later opens that control. Controls nested deeper inside a
        ' container are not hooked.
        For Each M_Ctl As Control In Panel1.Controls.Cast(Of Control).Concat(Panel2.Controls.Cast(Of Control))
            AddHandler M_Ctl.GotFocus, AddressOf X_Proc_Last_Activated_Object
        Next
        Cbo_Type.Items.AddRange(New String() {"Mr.", "Mrs.", "Ms.", "Dr."})
        Cbo_Type.SelectedIndex = 0
        Cbo_Gender.Items.AddRange(New String() {"Male", "FeMale", "Company"})
        Cbo_Gender.SelectedIndex = 0
        ' IIf evaluates both branches, so both caller-type procedures run even though only the
        ' list that matches Supplier is bound.
        Cbo_Caller_Type.DataSource = IIf(XX_Customer_OR_Supplier = "Supplier", M_Proc_FI_Caller_Master_Caller_Type_FOR_Supplier(), M_Proc_FI_Caller_Master_Caller_Type())
        Cbo_Caller_Type.DisplayMember = "Name"
        Cbo_Caller_Type.ValueMember = "Code"
        If XX_Mode_Type.Trim <> "" Then Cbo_Caller_Type.Text = XX_Mode_Type.Trim
        M_Proc_Fill_Combo_Box("ZONE_MASTER", Cbo_Zone_Master, 2, Nothing)
        ' A blank Tag with a one-space custom format is the no-birthday state: the picker shows
        ' empty, and Save writes an empty Birth_Day unless Tag is Y.
        Dt_Birth_Day.Tag = ""
        Dt_Birth_Day.CustomFormat = " "
        ' The designer's caption text, not a note.
        Txt_Notes.Text = ""
        Me.Text = XX_Customer_OR_Supplier & " Information"

        ' A caller ID of "0" means no number, so the box stays empty and no record is looked up.
        Txt_CallerID.Text = IIf(XX_CallerId.Trim = "0", "", XX_CallerId.Trim)
        If Txt_CallerID.Text <> "" Then Fill_Data()
        ' Fill_Data sets Txt_CallerID_Number only when it finds a row. A value above zero
        ' therefore means the mobile number already belongs to a record, and an ADD becomes MODIFY
        ' instead of creating a duplicate.
        If XX_Action = "ADD" And Val(Txt_CallerID_Number.Text) > 0 Then XX_Action = "MODIFY"

        Grp_Call_History.Visible = XX_History_Required
        Grp_Bill_History.Visible = XX_History_Required
        ' The bill query is keyed on the numeric customer number, so the histories load only for a
        ' stored record.
        If XX_History_Required And Val(Txt_CallerID_Number.Text) > 0 Then Fill_History()
        Cmd_MB_Hide.Visible = XX_Called_By_Telecommunication
        Call Resize_Form(Me)
    End Sub

    Private Sub Fill_Data()
        ' CallerID is matched as the mobile number in text, while CallerIDNumber is the numeric
        ' key that bills store as CustomerID.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select * from FI_Caller_Master where CallerID=?", X_Error, Txt_CallerID.Text)
        ' With no dataset or no row, every control keeps its default and the number box stays
        ' empty.
        If X_Ds Is Nothing OrElse X_Ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim X_Row As DataRow = X_Ds.Tables(0).Rows(0)
        Txt_CallerID_Number.Text = X_Row("CallerIDNumber").ToString.Trim
        If X_Row("Type").ToString.Trim <> "" Then Cbo_Type.Text = X_Row("Type").ToString.Trim
        Txt_Fname.Text = X_Row("FName").ToString.Trim
        Txt_Mname.Text = X_Row("MName").ToString.Trim
        Txt_Lname.Text = X_Row("LName").ToString.Trim
        If X_Row("Gender").ToString.Trim <> "" Then Cbo_Gender.Text = X_Row("Gender").ToString.Trim
        Txt_Nationality.Text = X_Row("Nationality").ToString.Trim
        Txt_Addl1.Text = X_Row("Addl1").ToString.Trim
        Txt_Addl2.Text = X_Row("Addl2").ToString.Trim
        Txt_Addl3.Text = X_Row("Addl3").ToString.Trim
        Txt_Addl4.Text = X_Row("Addl4").ToString.Trim
        Txt_Addl5.Text = X_Row("Addl5").ToString.Trim
        Txt_City.Text = X_Row("City").ToString.Trim
        Txt_Country.Text = X_Row("Country").ToString.Trim
        Txt_EmailID.Text = X_Row("EmailID").ToString.Trim
        Txt_Notes.Text = X_Row("Notes").ToString.Trim
        TXT_TRN.Text = X_Row("TRN").ToString.Trim
        ' Appending "" turns a DBNull into an empty string, so Val gives 0 instead of failing.
        Cbo_Caller_Type.SelectedValue = Val(X_Row("Caller_Type") & "")
        Chk_Status.Checked = (Val(X_Row("Status") & "") = 1)
        db_Fix_Per_Discount.Value = Val(X_Row("Fix_Per_Discount") & "")
        Cbo_Zone_Master.SelectedValue = X_Row("ZONE_CD").ToString.Trim
        ' Only a stored birthday switches the picker to its visible day-and-month state; Save
        ' writes it back with a year.
        If Not IsDBNull(X_Row("Birth_Day")) Then
            Dt_Birth_Day.Value = X_Row("Birth_Day")
            Dt_Birth_Day.Tag = "Y"
            Dt_Birth_Day.CustomFormat = "dd-MMMM"
        End If
    End Sub

    ''' <summary>
    ''' The calls from this customer's number and the bills made for the customer (the open ones
    ''' and the last settled ones, newest first; the bill number in column 1, its status in 5).
    ''' </summary>
    Private Sub Fill_History()
        ' The call log is matched on the mobile text here, and the bill tables on the numeric
        ' customer key below.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select Rec_dateTime as [Date Time],LineId as [Line] from FI_CallerLog where CallerID=? order by Rec_dateTime desc", X_Error, Txt_CallerID.Text)
        If X_Ds IsNot Nothing Then Fg_Caller_Hisotry.DataSource = X_Ds.Tables(0)
        X_Str = "select REF_NO,REF_DATE,NET_AMOUNT AS [Value],(SELECT MODE_NAME FROM MODE_MASTER WHERE MODE_CODE=A.OrderType) AS [Mode],'Un-Settle' as [Status] from FI_GIISHEAD a where CustomerID=?"
        ' The inner TOP 500 picks the 500 newest settled bills. The final ORDER BY then sorts the
        ' whole union, open and settled bills together, by REF_NO descending, so only the Status
        ' column tells them apart.
        X_Str = X_Str & " union all select * from (select top 500 REF_NO,REF_DATE,NET_AMOUNT AS [Value],(SELECT MODE_NAME FROM MODE_MASTER WHERE MODE_CODE=A.OrderType) AS [Mode],'Settled' as [Status] from FI_giishead_SETTLED a where CustomerID=? order by ref_no desc) S order by ref_no desc"
        ' Both placeholders receive the same customer key, one for each half of the union.
        X_Ds = GetDataSet_With_Parameters(X_Str, X_Error, Val(Txt_CallerID_Number.Text), Val(Txt_CallerID_Number.Text))
        If X_Ds IsNot Nothing Then Fg_Bill_Hisotry.DataSource = X_Ds.Tables(0)
    End Sub

    ''' <summary>
    ''' Saves through PrisaTroTrans.M_Proc_Save_FI_Caller_Master under the form's action, after
    ''' the mobile number and the first name are given. A new customer's number comes back in
    ''' X_Created_New_x_CallerIDNumber (and M_Pass_Created_New_x_CallerIDNumber for the list that
    ''' opened the form), and the form then goes on modifying it.
    ''' </summary>
    Private Sub Cmd_MB_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Save.Click
        ' The checks run in order and stop at the first empty field, putting focus on that box.
        If Txt_CallerID.Text.Trim = "" Then
            XX_Message("Please Enter Mobile Number.....!")
            Txt_CallerID.Focus()
            Exit Sub
        End If
        If Txt_Fname.Text.Trim = "" Then
            XX_Message("Please Enter Customer Name.....!")
            Txt_Fname.Focus()
            Exit Sub
        End If
        Dim X_DataSet As New DataSet("DS")
        Dim X_Table As DataTable = X_DataSet.Tables.Add("FI_Caller_Master")
        ' Birth_Day is sent as dd-MMM-yyyy text, or empty when the picker is blank. Appending ""
        ' turns a missing SelectedValue into empty text.
        Dim X_Values As New Dictionary(Of String, Object) From {
            {"CallerID_Number", Val(Txt_CallerID_Number.Text)}, {"Type", Cbo_Type.Text}, {"Fname", Txt_Fname.Text.Trim}, {"Mname", Txt_Mname.Text.Trim},
            {"Lname", Txt_Lname.Text.Trim}, {"Gender", Cbo_Gender.Text}, {"Nationality", Txt_Nationality.Text.Trim}, {"Addl1", Txt_Addl1.Text.Trim},
            {"Addl2", Txt_Addl2.Text.Trim}, {"Addl3", Txt_Addl3.Text.Trim}, {"Addl4", Txt_Addl4.Text.Trim}, {"Addl5", Txt_Addl5.Text.Trim},
            {"EmailID", Txt_EmailID.Text.Trim}, {"City", Txt_City.Text.Trim}, {"Country", Txt_Country.Text.Trim}, {"Notes", Txt_Notes.Text.Trim},
            {"Birth_Day", IIf(Dt_Birth_Day.Tag = "Y", Format(Dt_Birth_Day.Value, "dd-MMM-yyyy"), "")}, {"Caller_Type", Cbo_Caller_Type.SelectedValue & ""},
            {"Status", IIf(Chk_Status.Checked, 1, 0)}, {"TRN", TXT_TRN.Text.Trim}, {"ZONE_CD", Cbo_Zone_Master.SelectedValue & ""},
            {"Fix_Per_Discount", db_Fix_Per_Discount.Value}, {"C_UserID", M_User_ID}, {"C_UserName", M_User_Name & ""}, {"POS_Loc_Code", M_Company_Data.LOC_CODE.Trim}}
        ' Each column is added without a type, so it is a String column and every value is stored
        ' as text.
        For Each X_Pair In X_Values
            X_Table.Columns.Add(X_Pair.Key)
        Next
        ' Rows.Add places values by position, so the order of the dictionary's values must match
        ' the order in which the columns were added from its keys.
        X_Table.Rows.Add(X_Values.Values.ToArray)
        Dim X_Result As String = ""
        Dim X_New_Number As Long = 0
        Dim X_Trans As New PrisaTro.PrisaTroTrans(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, M_SQL_Password)
        ' The table goes as XML together with the mobile number and the workstation details.
        ' X_Result returns the message shown next whether or not the save worked, and X_New_Number
        ' is read only after an add.
        Dim X_Saved As Boolean = X_Trans.M_Proc_Save_FI_Caller_Master(Txt_CallerID.Text.Trim, X_DataSet.GetXml, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Result, XX_Action, X_New_Number)
        XX_Message(X_Result)
        ' On failure the action and the fields stay as they were, so the user can correct them and
        ' save again.
        If X_Saved = False Then Exit Sub
        ' A deleted record leaves nothing to edit, so the form closes.
        If XX_Action = "DELETE" Then
            Me.Close()
            Exit Sub
        End If
        ' After an add, the new number is kept in the form field, the global and the box, and the
        ' action changes to MODIFY, so a second Save updates this record instead of adding
        ' another.
        If XX_Action = "ADD" Then
            X_Created_New_x_CallerIDNumber = X_New_Number
            M_Pass_Created_New_x_CallerIDNumber = X_New_Number
            Txt_CallerID_Number.Text = X_New_Number
            XX_Action = "MODIFY"
        End If
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A customer opened by an incoming call is put aside for later, the screen stays ready.
    ''' </summary>
    Private Sub Cmd_MB_Hide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Hide.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Up to five more delivery addresses; they belong to a saved customer.
    ''' </summary>
    Private Sub Cmd_Additional_Address_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Additional_Address.Click
        ' A number above zero in Txt_CallerID_Number is the test for a saved record; an unsaved
        ' customer gets a message instead.
        If XX_Saved_Customer() = False Then Exit Sub
        Dim X_Form As New Frm_Customer_Master_Additional_Add(Val(Txt_CallerID_Number.Text))
        X_Form.ShowDialog()
        X_Form.Dispose()
    End Sub

    Private Sub Cmd_MB_Book_Appointment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Book_Appointment.Click
        If XX_Saved_Customer() = False Then Exit Sub
        Dim X_Form As New Frm_Appointment(Val(Txt_CallerID_Number.Text), 0, 0, Now)
        X_Form.ShowDialog()
        X_Form.Dispose()
    End Sub

    Private Sub Cmd_MB_Bill_Detail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Bill_Detail.Click
        ' A data row must be selected (row 0 is the header), and the grid must hold the query's
        ' five columns after its leading fixed column, so that column 1 is REF_NO and column 5 is
        ' Status.
        If Fg_Bill_Hisotry.Row < 1 Or Fg_Bill_Hisotry.Cols.Count < 6 Then Exit Sub
        ' The second argument is True for an open bill, matching the 'Un-Settle' literal produced
        ' by the query.
        Dim X_Form As New Frm_Bill_Detail_View(Fg_Bill_Hisotry.Item(Fg_Bill_Hisotry.Row, 1).ToString.Trim, Fg_Bill_Hisotry.Item(Fg_Bill_Hisotry.Row, 5).ToString.Trim = "Un-Settle")
        X_Form.ShowDialog()
        X_Form.Dispose()
    End Sub

    ''' <summary>
    ''' The birthday is optional: the button gives one (today, to be changed in the picker) or
    ''' takes it away again, which leaves the picker blank.
    ''' </summary>
    Private Sub Cmd_MB_Birth_Day_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Birth_Day.Click
        ' Tag Y is the only flag Save reads. CustomFormat changes only what the picker shows, and
        ' the picker keeps its value when the birthday is removed.
        If Dt_Birth_Day.Tag = "Y" Then
            Dt_Birth_Day.Tag = ""
            Dt_Birth_Day.CustomFormat = " "
        Else
            Dt_Birth_Day.Tag = "Y"
            Dt_Birth_Day.CustomFormat = "dd-MMMM"
            Dt_Birth_Day.Focus()
        End If
    End Sub

    Private Sub Cmd_MB_Call_Key_Board_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Call_Key_Board.Click
        XX_Key_Board(X_Last_Activated_Object)
    End Sub

    Private Sub Cmd_Addl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Addl1.Click, Cmd_Addl2.Click, Cmd_Addl3.Click, Cmd_Addl4.Click, Cmd_Addl5.Click
        ' Button names are Cmd_Addl followed by a digit, so Substring(8) leaves only the digit:
        ' Cmd_Addl3 gives "3" and opens the keyboard on Txt_Addl3. A missing box yields Nothing,
        ' which XX_Key_Board refuses.
        XX_Key_Board(Panel1.Controls("Txt_Addl" & sender.Name.ToString.Substring(8)))
    End Sub

    Private Sub lbl_Addl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_Addl1.Click
        Txt_Addl1.Focus()
    End Sub

    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click
        Txt_Country.Focus()
    End Sub

    ''' <summary>
    ''' The on-screen keyboard for a text box, titled by its Tag; an empty answer leaves the box as
    ''' it was.
    ''' </summary>
    Private Sub XX_Key_Board(ByVal X_Object As Object)
        ' Anything other than a TextBox gets a message and no keyboard, including Nothing before
        ' any box has had focus.
        If Not TypeOf X_Object Is TextBox Then
            XX_Message("This object does not require key borad")
            Exit Sub
        End If
        ' The keyboard form is shared, so its input is loaded here and cleared after use, leaving
        ' no text for the next caller.
        M_Frm_Key_Board_INPUT.Text = X_Object.Tag & ""
        M_Frm_Key_Board_INPUT.Txt_input.Multiline = False
        M_Frm_Key_Board_INPUT.Txt_input.Text = X_Object.Text.Trim
        M_Frm_Key_Board_INPUT.ShowDialog()
        ' The keyboard can never empty a box; clearing it must be done by typing.
        If M_Frm_Key_Board_INPUT.Txt_input.Text.Trim <> "" Then X_Object.Text = M_Frm_Key_Board_INPUT.Txt_input.Text.Trim
        M_Frm_Key_Board_INPUT.Txt_input.Text = ""
        Me.ActiveControl = X_Object
    End Sub

    Private Sub X_Proc_Last_Activated_Object(ByVal sender As Object, ByVal e As EventArgs)
        X_Last_Activated_Object = sender
    End Sub

    Private Function XX_Saved_Customer() As Boolean
        ' A 0 or an empty box means the record is not saved yet.
        If Val(Txt_CallerID_Number.Text) > 0 Then Return True
        XX_Message("Please save the " & XX_Customer_OR_Supplier & " first.....!")
        Return False
    End Function

End Class
