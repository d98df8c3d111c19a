''' <summary>
''' Lists the discount card types (rows of FI_Card_Type_Master with Card_Type_No 2) in a grid and
''' lets the user add or modify one. The connection details given to the constructor are kept in
''' fields and passed to each PrisaTroTrans the form creates. Selecting a grid row copies it into
''' the entry controls through Row_Changes. Add and Modify set XX_Action_Tag and switch to edit
''' mode. Save then sends a one-row XML document with that tag to the save routine, reloads the grid
''' and returns to browse mode, which clears the tag.
''' </summary>
Public Class Frm_FI_Card_Type_Master_Discount
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    ''' <summary>
    ''' Holds "ADD" or "MODIFY" while editing and is empty in browse mode; Proc_Edit_Mode and
    ''' Save_Data branch on it, and it is passed to the save routine.
    ''' </summary>
    Dim XX_Action_Tag As String
    Dim XFPData As String = ""
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String)
        InitializeComponent()
        'This call is required by the Windows Form Designer.

        'Add any initialization after the InitializeComponent() call.

        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM

    End Sub
    ''' <summary>
    ''' The two status strings added here are the values Save_Data writes back in Status.
    ''' </summary>
    Private Sub Frm_FI_Card_Type_Master_Discount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cbo_Status.Items.Add("Active")
        Cbo_Status.Items.Add("InActive")
        Cbo_Status.Text = "Active"
        Call Fill_Data_In_Grid()
        Call Resize_Form(Me)
    End Sub
    Private Sub Cmd_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click
        Me.Dispose()
    End Sub
    Private Sub Fill_Data_In_Grid()
        Dim T_SQL As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim QRY As String = ""
        Dim FG_Font As New Font("Arial", 10, FontStyle.Bold)
        Dim X_Err As String = ""
        Dim ds As New DataSet

        Try
            ' Only Card_Name is aliased, to CardName, the name Row_Changes looks up; the filter
            ' Card_Type_No=2 matches the value Save_Data writes, so saved cards show up here.
            QRY = QRY + " select "
            QRY = QRY + " Card_Name as [CardName]"
            QRY = QRY + ",Discount_Per "
            QRY = QRY + ",Discount_Amt "
            QRY = QRY + ",Status"
            QRY = QRY + ",Card_ID"
            QRY = QRY + " from FI_Card_Type_Master"
            QRY = QRY + " where Card_Type_No=2"
            QRY = QRY + " order by Card_Name"
            ' X_Err is not examined; if the returned DataSet has no table, reading Tables(0)
            ' throws and the catch below shows the message.
            ds = T_SQL.GetDataSet(QRY, X_Err, "")
            fg1.DataSource = Nothing
            fg1.DataSource = ds.Tables(0)
            M_Proc_Fg_Beautification(fg1, True)
            ' Refreshes the entry controls so they match the current row of the reloaded grid.
            Call Row_Changes()
        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End Try
    End Sub
    Private Sub fg1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fg1.Click

    End Sub

    ''' <summary>
    ''' Errors while copying the row are ignored so that moving through the grid never raises a
    ''' message.
    ''' </summary>
    Private Sub fg1_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fg1.RowColChange
        Try
            Call Row_Changes()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies the selected grid row into the entry controls, finding each column by name. It does
    ''' nothing on an empty grid or when no row is selected. Because the steps share one Try, a
    ''' failure stops the copy, and the controls after it keep their earlier values.
    ''' </summary>
    Private Sub Row_Changes()
        Dim W_Qry_Str As String = ""
        Dim X_Result_Str As String = ""
        Dim ds As New DataSet
        If fg1.Rows.Count = 0 Then Exit Sub
        If fg1.Row < 0 Then Exit Sub
        Dim COL_NO As Int16 = 0

        Try
            COL_NO = fg1.Cols.IndexOf("CardName")
            Txt_Card_Name.Text = fg1(fg1.Row, COL_NO).ToString.Trim

            COL_NO = fg1.Cols.IndexOf("Discount_Per")
            ' A NumericUpDown throws when given a value outside its Minimum and Maximum, so the
            ' value is held within them first.
            db_Discount_Per.Value = Math.Min(db_Discount_Per.Maximum, Math.Max(db_Discount_Per.Minimum, CDec(Val(fg1(fg1.Row, COL_NO).ToString.Trim))))

            COL_NO = fg1.Cols.IndexOf("Discount_Amt")
            ' The string is converted implicitly to Decimal; a value the control rejects throws,
            ' and then Status and Card_ID are not updated.
            db_Discount_Amt.Value = fg1(fg1.Row, COL_NO).ToString.Trim

            COL_NO = fg1.Cols.IndexOf("Status")
            Cbo_Status.Text = fg1(fg1.Row, COL_NO).ToString.Trim

            COL_NO = fg1.Cols.IndexOf("Card_ID")
            ' Val returns 0 for an empty or non-numeric cell; this value becomes the Card_ID that
            ' Save_Data sends for MODIFY.
            Db_Card_ID.Value = Val(fg1(fg1.Row, COL_NO).ToString.Trim)
        Catch ex As Exception


        End Try

    End Sub
    ''' <summary>
    ''' The tag is set before Proc_Edit_Mode because that method branches on it.
    ''' </summary>
    Private Sub Cmd_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Add.Click
        XX_Action_Tag = "ADD"
        Call Proc_Edit_Mode()
    End Sub
    ''' <summary>
    ''' Disables the grid panel so the selection, and with it the copied row, cannot change while
    ''' editing. For ADD the fields are reset to empty, 0, 0 and "Active". For MODIFY they keep the
    ''' values Row_Changes copied.
    ''' </summary>
    Private Sub Proc_Edit_Mode()

        Pnl_Grid.Enabled = False
        Pnl_Entry_Data.Enabled = True

        If XX_Action_Tag = "ADD" Then
            Txt_Card_Name.Enabled = True
            db_Discount_Amt.Enabled = True
            db_Discount_Per.Enabled = True
            Cbo_Status.Enabled = True
            Txt_Card_Name.Text = ""
            db_Discount_Amt.Value = 0
            db_Discount_Per.Value = 0
            Cbo_Status.Text = "Active"
            Txt_Card_Name.Focus()
        End If

        Cmd_Add.Enabled = False
        Cmd_Modify.Enabled = False
        Cmd_Delete.Enabled = False
        Cmd_Save.Enabled = True
        Cmd_Cancel.Enabled = True

        If XX_Action_Tag = "MODIFY" Then
            If Db_Card_ID.Value = 1 Then
                Txt_Card_Name.Enabled = True
                db_Discount_Amt.Enabled = True
                db_Discount_Per.Enabled = True
                Cbo_Status.Enabled = True
                Txt_Card_Name.Focus()
                Cmd_Delete.Enabled = False
            Else
                Txt_Card_Name.Enabled = True
                db_Discount_Amt.Enabled = True
                db_Discount_Per.Enabled = True
                Cbo_Status.Enabled = True
                Txt_Card_Name.Focus()
                Cmd_Delete.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False without touching X_Result_Str when validation fails, after showing its own
    ''' message. Otherwise it returns the save routine's result, and an exception's message is
    ''' placed in X_Result_Str.
    ''' </summary>
    Private Function Save_Data(ByVal X_User_ID As Int16, ByRef X_Result_Str As String) As Boolean
        Dim ds As New DataSet("FI_User_Rights_Master")
        Dim XML_String As String = ""

        If Txt_Card_Name.Text.Trim = "" Then
            Dim msg As MsgBoxThinkSoft

            msg = New MsgBoxThinkSoft(M_MsgBox_Title, "Please Enter Card Name......!", "", True)
            msg.ShowDialog()
            Return False
        End If
        ' Only the percentage is required; a discount amount of 0 is accepted.
        If Val(db_Discount_Per.Value) = 0 Then
            Dim msg As MsgBoxThinkSoft

            msg = New MsgBoxThinkSoft(M_MsgBox_Title, "Please Give Discount Percentage......!", "", True)
            msg.ShowDialog()
            Return False
        End If

        Dim X_IP As String = M_Proc_Get_Local_IP()
        Dim X_Computer As String = ""
        Dim x_Mac As String = GetMacAddress()

        ' GetXml uses the DataSet name as the root element and this table name for each row
        ' element, giving the shape
        ' <FI_User_Rights_Master><FI_Card_Type_Master><Card_ID>0</Card_ID>...</FI_Card_Type_Master></FI_User_Rights_Master>.
        Dim dsColumnsMap As DataTable = New DataTable("FI_Card_Type_Master")
        dsColumnsMap.Columns.Add("Card_ID", Type.GetType("System.Int16"))
        dsColumnsMap.Columns.Add("Card_Name", Type.GetType("System.String"))
        ' Discount_Per and Discount_Amt are Int16 columns, so the Decimal values from the controls
        ' are rounded to whole numbers when the row is filled.
        dsColumnsMap.Columns.Add("Discount_Per", Type.GetType("System.Int16"))
        dsColumnsMap.Columns.Add("Discount_Amt", Type.GetType("System.Int16"))
        dsColumnsMap.Columns.Add("Card_Type_No", Type.GetType("System.Int16"))
        dsColumnsMap.Columns.Add("Status", Type.GetType("System.String"))
        dsColumnsMap.Columns.Add("Create_USER_ID", Type.GetType("System.Int16"))
        dsColumnsMap.Columns.Add("Create_USER_Name", Type.GetType("System.String"))
        dsColumnsMap.Columns.Add("Earn_Point_Per_Amount", Type.GetType("System.Int64"))
        dsColumnsMap.Columns.Add("AED_Per_Point", Type.GetType("System.Int64"))

        Dim drRowMap As DataRow = dsColumnsMap.NewRow()
        If XX_Action_Tag = "ADD" Then
            ' ADD always sends Card_ID 0, whatever row was selected before; any other tag sends
            ' the id copied from the grid.
            drRowMap("Card_ID") = 0
        Else
            drRowMap("Card_ID") = Db_Card_ID.Value
        End If

        drRowMap("Card_Name") = Txt_Card_Name.Text.Trim
        drRowMap("Discount_Per") = db_Discount_Per.Value
        drRowMap("Discount_Amt") = db_Discount_Amt.Value
        drRowMap("Card_Type_No") = 2 'For Discount Only
        drRowMap("Status") = Cbo_Status.Text.Trim
        drRowMap("Create_USER_ID") = 0
        drRowMap("Create_USER_Name") = "dfdfd"
        drRowMap("Earn_Point_Per_Amount") = 0
        drRowMap("AED_Per_Point") = 0

        dsColumnsMap.Rows.Add(drRowMap)
        ds.Tables.Add(dsColumnsMap)
        ' GetXml returns the data only, with no schema.
        XML_String = ds.GetXml


        Dim T_SQL As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")

        Try
            ' X_Computer is passed as an empty string, while M_ComputerName supplies the machine
            ' name.
            If T_SQL.M_Proc_Save_FI_Card_Type_Master(XX_Action_Tag, X_User_ID, XML_String, M_ComputerName, X_IP, x_Mac, X_Computer, X_Result_Str) = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            X_Result_Str = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' As with Add, the tag must be set before Proc_Edit_Mode runs.
    ''' </summary>
    Private Sub Cmd_Modify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Modify.Click
        XX_Action_Tag = "MODIFY"
        Call Proc_Edit_Mode()
    End Sub



    Private Sub Cmd_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Delete.Click
        Dim Msg_1 As MsgBoxThinkSoft

        Msg_1 = New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry as of now not woking.....!", "", True)
        Msg_1.ShowDialog()
        Msg_1.Dispose()

    End Sub
    Private Sub Cmd_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Save.Click
        Dim ERR_Str As String = ""
        Dim X_MSG_STR As String = "Selecting OWN (Stations Cashier Settlement) will restrict to see pending bill from another stations......"

        ' When validation fails, Save_Data has already shown its own message and leaves ERR_Str
        ' empty, so no second box is shown.
        If Not Save_Data(M_User_ID, ERR_Str) Then
            If ERR_Str <> "" Then
                Dim msg As MsgBoxThinkSoft
                msg = New MsgBoxThinkSoft(M_MsgBox_Title, ERR_Str, "", True)
                msg.ShowDialog()
                msg.Dispose()
            End If
        Else
            Dim msg As MsgBoxThinkSoft

            msg = New MsgBoxThinkSoft(M_MsgBox_Title, "SuccessFully Save Data..........!", "", True)
            msg.ShowDialog()
            msg.Dispose()
            ' The grid is reloaded before Proc_Browse_Mode so that its Row_Changes call reads the refreshed
            ' row.
            Call Fill_Data_In_Grid()
            If XX_Action_Tag = "MODIFY" Then
            End If
            If XX_Action_Tag = "DELETE" Then
            End If
            Call Proc_Browse_Mode()
        End If
    End Sub
    ''' <summary>
    ''' Reverses edit mode and clears the tag. Row_Changes then reloads the controls from the
    ''' selected row, which discards any values typed but not saved.
    ''' </summary>
    Private Sub Proc_Browse_Mode()


        Pnl_Entry_Data.Enabled = False
        Pnl_Grid.Enabled = True


        XX_Action_Tag = ""

        Cmd_Add.Enabled = True
        Cmd_Modify.Enabled = True
        Cmd_Delete.Enabled = True
        Cmd_Save.Enabled = False
        Cmd_Cancel.Enabled = False
        Call Row_Changes()
        XFPData = ""
    End Sub


End Class
