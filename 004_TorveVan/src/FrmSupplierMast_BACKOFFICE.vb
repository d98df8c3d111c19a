''' <summary>
''' Collects supplier details on a touch-friendly form, saves them to the party master, and lets the
''' user pick an existing supplier to edit. Save checks the required fields, chooses a local or
''' remote database from the global company settings, builds one party row on the schema returned by
''' the Transactions object, and sends it as XML in ADD or MODIFY mode. The mode depends on
''' Txt_Party_Cd, which only the supplier list fills and only reset clears. Focus tracking on
''' Panel1's controls records the last focused control, so the on-screen keyboard button knows which
''' field to edit.
''' </summary>
Public Class FrmSupplierMast_BACKOFFICE
    Inherits System.Windows.Forms.Form

    Dim XX_Party_cd As String = ""
    ''' <summary>
    ''' Set to True after a successful save and never set back to False here, so a caller can read
    ''' it after the form hides to learn whether any save happened.
    ''' </summary>
    Public XX_Updated_Data As Boolean = False
    ''' <summary>
    ''' Holds the control in Panel1 that last got focus, and Cmd_KB_Click edits it; it is read
    ''' through late binding, so any object type may end up here.
    ''' </summary>
    Dim X_Last_Activated_Object As Object
    ''' <summary>
    ''' Lets the first focus event send focus to the name box, so the form opens on that field
    ''' whatever control got focus first.
    ''' </summary>
    Dim X_First_Time_Load As Boolean = True

    Public Sub New(ByVal X_Party_Cd As String)
        MyBase.New()
        Me.InitializeComponent()
        ' The code is stored only after InitializeComponent has built the controls.
        XX_Party_cd = X_Party_Cd
    End Sub

    Private Sub FrmSupplierMast_BACKOFFICE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim M_Ctl As Control
        ' Only the direct children of Panel1 are hooked, so controls inside nested containers
        ' never update the last activated object.
        For Each M_Ctl In Panel1.Controls
            AddHandler M_Ctl.GotFocus, AddressOf X_Proc_Last_Activated_Object
        Next

        ' Load fires once per form instance, and Cmd_Exit only hides the form, so the items are
        ' not added twice when the same instance is shown again.
        Cbo_Gender.Items.Add("Male")
        Cbo_Gender.Items.Add("FeMale")
        Cbo_Gender.Items.Add("Company")
        Cbo_Gender.Text = "Male"

        Call Resize_Form(Me)
    End Sub

    Private Sub Cmd_Save_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Save.Click
        Dim M_User_ID As String
        Dim M_Type_Of_DataBase As String
        Dim M_IXBEVO_DB_Path_For_access As String
        Dim M_IXBEVO_SQL_SERVER_NAME As String
        Dim M_IXBEVO_SQL_DB_NAME As String

        ' Mobile number is checked before name, so when both are blank only the mobile message
        ' shows and focus goes to the mobile box.
        If Txt_MOBILE_NO.Text.Trim = "" Then
            Dim MsgBoxObj As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Please Enter Mobile Number.....!", "", True, MsgBoxThinkSoft.Enum_MsgBox_BackColor.Green, True)
            MsgBoxObj.ShowDialog()
            MsgBoxObj.Dispose()
            Txt_MOBILE_NO.Focus()
            Exit Sub
        End If

        If Txt_Party_Nm.Text.Trim = "" Then
            Dim MsgBoxObj As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Please Enter Customer Name.....!", "", True, MsgBoxThinkSoft.Enum_MsgBox_BackColor.Green, True)
            MsgBoxObj.ShowDialog()
            MsgBoxObj.Dispose()
            Txt_Party_Nm.Focus()
            Exit Sub
        End If

        M_User_ID = "SAPOSRetailOffice" 'Login User ID For This Form
        ' This writes the Access file path into the shared company data, so later code that reads
        ' RSDB_Name also sees the changed value.
        If General_Variables.M_Company_Data.RSDB_Type = "ACCESS" Then
            General_Variables.M_Company_Data.RSDB_Name = General_Variables.M_Company_Data.RMAccess_File
        End If
        M_Type_Of_DataBase = ""
        'Type of Database
        'MSSQL, MSACCESS
        M_IXBEVO_DB_Path_For_access = ""
        M_IXBEVO_SQL_SERVER_NAME = ""
        'If MCB is LOCAL then Server Name    if MCB is ONLINE then Actual Server Name
        M_IXBEVO_SQL_DB_NAME = ""
        'If MCB is LOCAL then IXBEVO DB Name     if MCB is ONLINE then Actual IXBEVO DB Name
        '
        If General_Variables.M_Company_Data.MCB = "LOCAL" Then
            M_Type_Of_DataBase = General_Variables.M_Type_Of_DataBase
            M_IXBEVO_DB_Path_For_access = General_Variables.M_IXBEVO_DB_Path_For_access
            M_IXBEVO_SQL_SERVER_NAME = General_Variables.M_IXBEVO_SQL_SERVER_NAME
            M_IXBEVO_SQL_DB_NAME = General_Variables.M_IXBEVO_SQL_DB_NAME
            ' For a local Access database the file path is passed in the database name slot,
            ' because the Transactions constructor below takes no separate path argument.
            If M_Type_Of_DataBase = "MSACCESS" Then
                M_IXBEVO_SQL_DB_NAME = General_Variables.M_IXBEVO_DB_Path_For_access
            End If
        Else
            ' Any MCB value other than "LOCAL" uses the remote server and database names from the
            ' company data.
            M_Type_Of_DataBase = General_Variables.M_Company_Data.RSDB_Type
            M_IXBEVO_DB_Path_For_access = General_Variables.M_IXBEVO_DB_Path_For_access
            M_IXBEVO_SQL_SERVER_NAME = General_Variables.M_Company_Data.RServer_Name
            M_IXBEVO_SQL_DB_NAME = General_Variables.M_Company_Data.RSDB_Name
        End If
        Dim M_Transaction As VelriTia.Transactions = New VelriTia.Transactions(M_User_ID, "dfdffd", M_Type_Of_DataBase, M_IXBEVO_SQL_DB_NAME _
                                        , M_IXBEVO_SQL_SERVER_NAME, General_Variables.M_SQL_User, "")
        'getting party master
        Dim DsTemp As DataSet = New DataSet
        Dim XX_Error As String = ""
        Dim XX_Filter As String = ""
        Dim M_DataName As String = "DataName"
        Dim M_SchemaName As String = "SchemaName"
        ' The returned DataSet provides the table schema for the new row, and Tables(0) is assumed
        ' to hold the party master columns used below.
        XX_Error = M_Transaction.M_Proc_PtMast_DataSet(XX_Error, XX_Filter, False, M_DataName, M_SchemaName, DsTemp)
        Dim DR As DataRow = DsTemp.Tables(0).NewRow


        DR("DEVICE_ID") = "TESTDEVICEID"
        DR("REQUEST") = "TESTREQUEST"
        DR("party_cd") = Txt_Party_Cd.Text.Trim
        DR("FOR_ACC_CODE") = "00023"
        DR("party_nm") = Txt_Party_Nm.Text.Trim
        DR("Alias_Name") = Txt_Party_Nm.Text.Trim
        DR("po_box_no") = ""
        DR("addl1") = Txt_ADDL1.Text.Trim
        DR("addl2") = Txt_ADDL2.Text.Trim
        DR("addl3") = Txt_ADDL3.Text.Trim
        ' LOC_CODE and City are joined with no separator, for example "01" and "Dubai" become
        ' "01Dubai".
        DR("CITY") = General_Variables.M_Company_Data.LOC_CODE.Trim & General_Variables.M_Company_Data.City.Trim
        DR("STATE") = ""
        DR("COUNTRY") = General_Variables.M_Company_Data.Country.Trim
        DR("contact_person") = ""
        DR("Cust_Grp_Name") = ""
        ' Blank phone, fax and tax fields get a non-breaking space (character 160) rather than an
        ' empty string, but a blank email is stored as "".
        DR("res_phone") = ChrW(160)
        If Txt_off_phone.Text.Trim = "" Then
            DR("off_phone") = ChrW(160)
        Else
            DR("off_phone") = Txt_off_phone.Text.Trim
        End If

        DR("fax_no") = ChrW(160)
        If Txt_email_no.Text.Trim = "" Then
            DR("email_no") = ""
        Else
            DR("email_no") = Txt_email_no.Text.Trim
        End If

        DR("mobile_no") = Txt_MOBILE_NO.Text.Trim
        DR("Ref_Code_Given_By_Cust") = ""
        DR("excise_no") = ChrW(160)
        DR("cst_no") = ChrW(160)
        DR("payterm_cd") = 0
        DR("CODE_GEN_BY") = "S"
        DR("acc_type") = "CREDITOR"
        DR("op_val") = 0
        DR("USER_NAME") = M_User_ID
        DR("Due_Period_Days") = 0
        DR("Credit_Limit") = 0
        DR("Active_InActive") = "A"
        DR("common") = ""
        DR("Branch_Code") = "00002"
        DR("Sale_Executive_ID") = 0
        DR("Credit_Days_Lock") = "No"
        DR("GST_NO") = Txt_GST_NO.Text.Trim
        DR("Gender") = Cbo_Gender.Text.Trim
        DR("POS_Branch_Name") = General_Variables.M_Company_Data.LOC_NAME.Trim
        DR("POS_Sales_Executive") = General_Variables.M_User_First_Name
        DR("Nationality") = " "
        ' The row must be added to the table before GetXml, or it would not appear in the XML.
        DsTemp.Tables(0).Rows.Add(DR)

        ' GetXml serialises every table and row in DsTemp, including the new row, into the one
        ' string passed to the master entry call.
        Dim XML_Party_Data As String = DsTemp.GetXml()

        XX_Error = ""
        Dim XX_Mode As String = ""


        ' The untrimmed code decides the mode, so a code filled from the supplier list gives
        ' MODIFY and a reset form gives ADD.
        If Txt_Party_Cd.Text = "" Then
            XX_Mode = "ADD"
        Else
            XX_Mode = "MODIFY"

        End If

        ' The call returns success as a Boolean and puts its message in XX_Error in both cases, so
        ' that text is shown as information on success and as a warning on failure.
        If M_Transaction.M_Proc_PtMast_Master_Entry(XX_Mode, XML_Party_Data, General_Variables.M_ComputerName, General_Variables.M_Computer_IP, General_Variables.M_MAC_ADDRESS, General_Variables.M_Computer_User_Name, "POS", XX_Error) Then
            MsgBox(XX_Error, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
            ' After a successful save the form is reset, so Txt_Party_Cd is empty again and the
            ' next save is an ADD.
            Cmd_Reset_Click(Nothing, Nothing)
            XX_Updated_Data = True
        Else
            MsgBox(XX_Error, MsgBoxStyle.Exclamation, General_Variables.M_MsgBox_Title)
        End If


    End Sub


    Private Sub Cmd_Exit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click
        ' Hiding keeps the instance, its fields and XX_Updated_Data alive for the caller, and a
        ' later Show will not run Load again.
        Me.Hide()
    End Sub


    Public Sub X_Proc_Last_Activated_Object(ByVal sender As Object, ByVal e As System.EventArgs)
        X_Last_Activated_Object = sender
        ' On the first call the sender is replaced by the name box, and the flag is then cleared
        ' so this redirect happens only once.
        If X_First_Time_Load = True Then
            Txt_Party_Nm.Focus()
            X_Last_Activated_Object = Txt_Party_Nm
            X_First_Time_Load = False
        End If
    End Sub

    Private Sub Cmd_KB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_KB.Click
        ' Only TextBox and NumericUpDown controls can use the keyboard, and a Nothing value also
        ' takes the message branch because TypeOf is False for Nothing.
        If TypeOf X_Last_Activated_Object Is TextBox Or TypeOf X_Last_Activated_Object Is NumericUpDown Then
        Else
            Dim MsgBoxObj As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "This object does not require key borad", "", True, MsgBoxThinkSoft.Enum_MsgBox_BackColor.Green, True)
            MsgBoxObj.ShowDialog()
            MsgBoxObj.Dispose()
            ' Restoring focus is wrapped in Try, so a stored object that cannot become
            ' ActiveControl is ignored quietly.
            Try
                Me.ActiveControl = X_Last_Activated_Object
            Catch ex As Exception
            End Try
            Exit Sub
        End If
        Try
            ' The control's Tag is used as the keyboard window's caption, and a missing Tag raises
            ' an exception that the Catch below shows as a message.
            If X_Last_Activated_Object.tag Is Nothing Then
                Throw New Exception("Tag not define.....!")
            End If
            General_Variables.M_Frm_Key_Board_INPUT.Text = X_Last_Activated_Object.tag.ToString.Trim
            General_Variables.M_Frm_Key_Board_INPUT.Txt_input.Multiline = False
            General_Variables.M_Frm_Key_Board_INPUT.Txt_input.Text = X_Last_Activated_Object.text.ToString.Trim
            General_Variables.M_Frm_Key_Board_INPUT.ShowDialog()
            Me.ActiveControl = X_Last_Activated_Object
            ' Blank keyboard input leaves the field unchanged, so this path cannot clear a field,
            ' while non-blank input is trimmed before it is stored.
            If General_Variables.M_Frm_Key_Board_INPUT.Txt_input.Text.Trim <> "" Then
                X_Last_Activated_Object.text = General_Variables.M_Frm_Key_Board_INPUT.Txt_input.Text.Trim
            End If
            ' The keyboard form is global and shared, so its input is cleared here to start blank
            ' for the next caller.
            General_Variables.M_Frm_Key_Board_INPUT.Txt_input.Multiline = False
            General_Variables.M_Frm_Key_Board_INPUT.Txt_input.Text = ""
            Exit Sub
        Catch ex As Exception
            Dim MsgBoxObj As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ex.Message, "", True, MsgBoxThinkSoft.Enum_MsgBox_BackColor.Green, True)
            MsgBoxObj.ShowDialog()
            MsgBoxObj.Dispose()
        End Try
        ' This runs only after an error, because the success path exits earlier, and it gives
        ' focus back to the field that was being edited.
        Try
            Me.ActiveControl = X_Last_Activated_Object
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cmd_Reset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_Reset.Click
        Txt_Party_Nm.Text = ""
        Txt_ADDL1.Text = ""
        Txt_ADDL2.Text = ""
        Txt_ADDL3.Text = ""
        Txt_email_no.Text = ""
        Txt_GST_NO.Text = ""
        Txt_MOBILE_NO.Text = ""
        Txt_off_phone.Text = ""
        ' Clearing the party code makes the next save an ADD, but the gender combo keeps its
        ' current value.
        Txt_Party_Cd.Text = ""
        Txt_Party_Nm.Focus()

    End Sub

    Private Sub Cmd_List_Of_Customer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_List_Of_Customer.Click
        ' The form is reset first, so any field that is null in the chosen row stays blank and
        ' shows nothing from an earlier supplier.
        Call Cmd_Reset_Click(Nothing, Nothing)
        Dim XX_HELP_STR_QRY As String = ""
        Dim XX_Help_str_Cond As String = ""
        Dim M_DataSet As New DataSet
        XX_HELP_STR_QRY = "SELECT   PARTY_NM"
        XX_HELP_STR_QRY = XX_HELP_STR_QRY & ",ADDL1"
        XX_HELP_STR_QRY = XX_HELP_STR_QRY & ",ADDL2"
        XX_HELP_STR_QRY = XX_HELP_STR_QRY & ",ADDL3"
        XX_HELP_STR_QRY = XX_HELP_STR_QRY & ",MOBILE_NO"
        XX_HELP_STR_QRY = XX_HELP_STR_QRY & ",EMAIL_NO"
        ' GST_NO is renamed to TRN in the query, so the grid column is looked up as "TRN" further
        ' down.
        XX_HELP_STR_QRY = XX_HELP_STR_QRY & ",GST_NO as [TRN]"
        XX_HELP_STR_QRY = XX_HELP_STR_QRY & ",OFF_PHONE"
        XX_HELP_STR_QRY = XX_HELP_STR_QRY & ",Gender"
        XX_HELP_STR_QRY = XX_HELP_STR_QRY & ",PARTY_CD"
        XX_HELP_STR_QRY = XX_HELP_STR_QRY & " FROM PTMAST WHERE ACC_TYPE='CREDITOR'"
        M_DataSet = GetDataSet(XX_HELP_STR_QRY, XX_Help_str_Cond, "", True)
        Dim M_Help_Form As New Frm_Help("Supplier List", XX_HELP_STR_QRY, Nothing, Nothing, Me, M_DataSet, "")


        ' The three buttons are hidden so the help form can only select a supplier, not create,
        ' change or delete one.
        M_Help_Form.Cmd_MB_Modify.Visible = False
        M_Help_Form.Cmd_Mb_Delete_Customer.Visible = False
        M_Help_Form.Cmd_Mb_Create_Customer.Visible = False

        M_Help_Form.ShowDialog()

        If M_Help_Form.X_Selected = True Then

            ' PARTY_CD and PARTY_NM are read without a DBNull check, while every later column is
            ' checked first, so a null there leaves the cleared box empty.
            Txt_Party_Cd.Text = M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("PARTY_CD")).ToString.Trim
            Txt_Party_Nm.Text = M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("PARTY_NM")).ToString.Trim
            If IsDBNull(M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("ADDL1"))) = False Then
                Txt_ADDL1.Text = M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("ADDL1")).ToString.Trim
            End If

            If IsDBNull(M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("ADDL2"))) = False Then
                Txt_ADDL2.Text = M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("ADDL2")).ToString.Trim
            End If

            If IsDBNull(M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("ADDL3"))) = False Then
                Txt_ADDL3.Text = M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("ADDL3")).ToString.Trim
            End If

            If IsDBNull(M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("MOBILE_NO"))) = False Then
                Txt_MOBILE_NO.Text = M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("MOBILE_NO")).ToString.Trim
            End If

            If IsDBNull(M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("EMAIL_NO"))) = False Then
                Txt_email_no.Text = M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("EMAIL_NO")).ToString.Trim
            End If

            If IsDBNull(M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("TRN"))) = False Then
                Txt_GST_NO.Text = M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("TRN")).ToString.Trim
            End If

            If IsDBNull(M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("OFF_PHONE"))) = False Then
                Txt_off_phone.Text = M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("OFF_PHONE")).ToString.Trim
            End If

            If IsDBNull(M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("Gender"))) = False Then
                Cbo_Gender.Text = M_Help_Form.fg1.Item(M_Help_Form.fg1.Row, M_Help_Form.fg1.Cols.IndexOf("Gender")).ToString.Trim
            End If

        End If
        ' The help form is disposed whether or not a row was selected, after all values have been
        ' copied out of it.
        M_Help_Form.Dispose()
    End Sub

End Class
