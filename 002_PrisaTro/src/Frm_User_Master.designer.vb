<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_User_Master
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_User_Master))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Pnl_Grid = New System.Windows.Forms.Panel()
        Me.Pnl_Hidden_Objects = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cbo_Loc_code = New System.Windows.Forms.ComboBox()
        Me.Cbo_Preferred_Language_ID = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cbo_Location = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Pnl_Entry_Data = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Db_Max_Disc_Per_Allowed = New System.Windows.Forms.NumericUpDown()
        Me.Cbo_web_report_require = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbo_Item_Detail_Screen_Yes_No = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Cbo_Rate_Display = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Cbo_Cashier_Settlement = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Cbo_Cash_Report_Required = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Cbo_Return_Amount_Screen = New System.Windows.Forms.ComboBox()
        Me.Cmd_Verify_FP = New System.Windows.Forms.Button()
        Me.Pic_Finger_Print = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Cmd_ADD_FP = New System.Windows.Forms.Button()
        Me.Cmd_Show_Hide_Auth_Code = New System.Windows.Forms.Button()
        Me.Db_User_ID = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Txt_Last_Name = New System.Windows.Forms.TextBox()
        Me.Txt_Authorize_Code = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TXt_Mobile_No = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Cbo_Job_Tile_ID = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Txt_Middle_name = New System.Windows.Forms.TextBox()
        Me.Cmd_OSK = New System.Windows.Forms.Button()
        Me.Cbo_Active_InActive = New System.Windows.Forms.ComboBox()
        Me.Txt_First_name = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_First_name = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Cmd_Cancel = New System.Windows.Forms.Button()
        Me.Cmd_Modify = New System.Windows.Forms.Button()
        Me.Cmd_Add = New System.Windows.Forms.Button()
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Cmd_Delete = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.Pnl_Grid.SuspendLayout()
        Me.Pnl_Hidden_Objects.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Entry_Data.SuspendLayout()
        CType(Me.Db_Max_Disc_Per_Allowed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Finger_Print, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_User_ID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_Exit)
        Me.Panel2.Controls.Add(Me.Pnl_Grid)
        Me.Panel2.Controls.Add(Me.Cbo_Location)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(4, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(512, 179)
        Me.Panel2.TabIndex = 2
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.BackColor = System.Drawing.Color.LemonChiffon
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.ForeColor = System.Drawing.Color.Indigo
        Me.Cmd_Exit.Location = New System.Drawing.Point(331, 2)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(109, 29)
        Me.Cmd_Exit.TabIndex = 5
        Me.Cmd_Exit.Tag = "10010"
        Me.Cmd_Exit.Text = "E&xit"
        Me.Cmd_Exit.UseVisualStyleBackColor = False
        '
        'Pnl_Grid
        '
        Me.Pnl_Grid.Controls.Add(Me.Pnl_Hidden_Objects)
        Me.Pnl_Grid.Controls.Add(Me.fg1)
        Me.Pnl_Grid.Location = New System.Drawing.Point(8, 34)
        Me.Pnl_Grid.Name = "Pnl_Grid"
        Me.Pnl_Grid.Size = New System.Drawing.Size(466, 142)
        Me.Pnl_Grid.TabIndex = 4
        '
        'Pnl_Hidden_Objects
        '
        Me.Pnl_Hidden_Objects.Controls.Add(Me.Label6)
        Me.Pnl_Hidden_Objects.Controls.Add(Me.Cbo_Loc_code)
        Me.Pnl_Hidden_Objects.Controls.Add(Me.Cbo_Preferred_Language_ID)
        Me.Pnl_Hidden_Objects.Controls.Add(Me.Label10)
        Me.Pnl_Hidden_Objects.Location = New System.Drawing.Point(36, 3)
        Me.Pnl_Hidden_Objects.Name = "Pnl_Hidden_Objects"
        Me.Pnl_Hidden_Objects.Size = New System.Drawing.Size(235, 31)
        Me.Pnl_Hidden_Objects.TabIndex = 11
        Me.Pnl_Hidden_Objects.Visible = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(-32, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Location"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_Loc_code
        '
        Me.Cbo_Loc_code.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Loc_code.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Loc_code.FormattingEnabled = True
        Me.Cbo_Loc_code.Location = New System.Drawing.Point(130, 75)
        Me.Cbo_Loc_code.Name = "Cbo_Loc_code"
        Me.Cbo_Loc_code.Size = New System.Drawing.Size(210, 23)
        Me.Cbo_Loc_code.TabIndex = 40
        '
        'Cbo_Preferred_Language_ID
        '
        Me.Cbo_Preferred_Language_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Preferred_Language_ID.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Preferred_Language_ID.FormattingEnabled = True
        Me.Cbo_Preferred_Language_ID.Location = New System.Drawing.Point(15, 31)
        Me.Cbo_Preferred_Language_ID.Name = "Cbo_Preferred_Language_ID"
        Me.Cbo_Preferred_Language_ID.Size = New System.Drawing.Size(58, 23)
        Me.Cbo_Preferred_Language_ID.TabIndex = 20
        Me.Cbo_Preferred_Language_ID.Visible = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Preferred Language"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label10.Visible = False
        '
        'fg1
        '
        Me.fg1.ColumnInfo = resources.GetString("fg1.ColumnInfo")
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(466, 142)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 10
        '
        'Cbo_Location
        '
        Me.Cbo_Location.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Location.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Location.FormattingEnabled = True
        Me.Cbo_Location.Location = New System.Drawing.Point(87, 4)
        Me.Cbo_Location.Name = "Cbo_Location"
        Me.Cbo_Location.Size = New System.Drawing.Size(203, 27)
        Me.Cbo_Location.TabIndex = 3
        Me.Cbo_Location.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = "10040"
        Me.Label1.Text = "Location"
        Me.Label1.Visible = False
        '
        'Pnl_Entry_Data
        '
        Me.Pnl_Entry_Data.Controls.Add(Me.Label18)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label17)
        Me.Pnl_Entry_Data.Controls.Add(Me.Db_Max_Disc_Per_Allowed)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_web_report_require)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label2)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Item_Detail_Screen_Yes_No)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label16)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Rate_Display)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label14)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Cashier_Settlement)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label5)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Cash_Report_Required)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label12)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label15)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Return_Amount_Screen)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cmd_Verify_FP)
        Me.Pnl_Entry_Data.Controls.Add(Me.Pic_Finger_Print)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label13)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cmd_ADD_FP)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cmd_Show_Hide_Auth_Code)
        Me.Pnl_Entry_Data.Controls.Add(Me.Db_User_ID)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label11)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_Last_Name)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_Authorize_Code)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label9)
        Me.Pnl_Entry_Data.Controls.Add(Me.TXt_Mobile_No)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label8)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Job_Tile_ID)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label7)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_Middle_name)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cmd_OSK)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Active_InActive)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_First_name)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label4)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label3)
        Me.Pnl_Entry_Data.Controls.Add(Me.lbl_First_name)
        Me.Pnl_Entry_Data.Location = New System.Drawing.Point(4, 182)
        Me.Pnl_Entry_Data.Name = "Pnl_Entry_Data"
        Me.Pnl_Entry_Data.Size = New System.Drawing.Size(512, 332)
        Me.Pnl_Entry_Data.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(269, 240)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(122, 16)
        Me.Label18.TabIndex = 54
        Me.Label18.Tag = "10037"
        Me.Label18.Text = "0% No limit"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(13, 241)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(160, 16)
        Me.Label17.TabIndex = 53
        Me.Label17.Tag = "10037"
        Me.Label17.Text = "Max. Dsicount% Alowed"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Db_Max_Disc_Per_Allowed
        '
        Me.Db_Max_Disc_Per_Allowed.DecimalPlaces = 2
        Me.Db_Max_Disc_Per_Allowed.Location = New System.Drawing.Point(180, 239)
        Me.Db_Max_Disc_Per_Allowed.Name = "Db_Max_Disc_Per_Allowed"
        Me.Db_Max_Disc_Per_Allowed.Size = New System.Drawing.Size(82, 20)
        Me.Db_Max_Disc_Per_Allowed.TabIndex = 52
        '
        'Cbo_web_report_require
        '
        Me.Cbo_web_report_require.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_web_report_require.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_web_report_require.FormattingEnabled = True
        Me.Cbo_web_report_require.Location = New System.Drawing.Point(406, 186)
        Me.Cbo_web_report_require.Name = "Cbo_web_report_require"
        Me.Cbo_web_report_require.Size = New System.Drawing.Size(91, 23)
        Me.Cbo_web_report_require.TabIndex = 51
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(406, 166)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 16)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Web Report Access"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Cbo_Item_Detail_Screen_Yes_No
        '
        Me.Cbo_Item_Detail_Screen_Yes_No.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Item_Detail_Screen_Yes_No.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Item_Detail_Screen_Yes_No.FormattingEnabled = True
        Me.Cbo_Item_Detail_Screen_Yes_No.Location = New System.Drawing.Point(406, 133)
        Me.Cbo_Item_Detail_Screen_Yes_No.Name = "Cbo_Item_Detail_Screen_Yes_No"
        Me.Cbo_Item_Detail_Screen_Yes_No.Size = New System.Drawing.Size(91, 23)
        Me.Cbo_Item_Detail_Screen_Yes_No.TabIndex = 49
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(395, 118)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(114, 16)
        Me.Label16.TabIndex = 48
        Me.Label16.Text = "Item Detail Screen With Picture"
        '
        'Cbo_Rate_Display
        '
        Me.Cbo_Rate_Display.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Rate_Display.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Rate_Display.FormattingEnabled = True
        Me.Cbo_Rate_Display.Location = New System.Drawing.Point(180, 168)
        Me.Cbo_Rate_Display.Name = "Cbo_Rate_Display"
        Me.Cbo_Rate_Display.Size = New System.Drawing.Size(210, 23)
        Me.Cbo_Rate_Display.TabIndex = 47
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 175)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(167, 16)
        Me.Label14.TabIndex = 46
        Me.Label14.Tag = "10035"
        Me.Label14.Text = "Rate Display In Sale Screen"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_Cashier_Settlement
        '
        Me.Cbo_Cashier_Settlement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Cashier_Settlement.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Cashier_Settlement.FormattingEnabled = True
        Me.Cbo_Cashier_Settlement.Location = New System.Drawing.Point(180, 192)
        Me.Cbo_Cashier_Settlement.Name = "Cbo_Cashier_Settlement"
        Me.Cbo_Cashier_Settlement.Size = New System.Drawing.Size(210, 23)
        Me.Cbo_Cashier_Settlement.TabIndex = 45
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 197)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(167, 16)
        Me.Label5.TabIndex = 44
        Me.Label5.Tag = "10036"
        Me.Label5.Text = "Stations Cashier Settlement"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_Cash_Report_Required
        '
        Me.Cbo_Cash_Report_Required.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Cash_Report_Required.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Cash_Report_Required.FormattingEnabled = True
        Me.Cbo_Cash_Report_Required.Location = New System.Drawing.Point(180, 144)
        Me.Cbo_Cash_Report_Required.Name = "Cbo_Cash_Report_Required"
        Me.Cbo_Cash_Report_Required.Size = New System.Drawing.Size(210, 23)
        Me.Cbo_Cash_Report_Required.TabIndex = 43
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 147)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(167, 16)
        Me.Label12.TabIndex = 42
        Me.Label12.Tag = "10034"
        Me.Label12.Text = "Cash Report Required"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 124)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(167, 16)
        Me.Label15.TabIndex = 41
        Me.Label15.Tag = "10033"
        Me.Label15.Text = "Return Amount Screen"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_Return_Amount_Screen
        '
        Me.Cbo_Return_Amount_Screen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Return_Amount_Screen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Return_Amount_Screen.FormattingEnabled = True
        Me.Cbo_Return_Amount_Screen.Location = New System.Drawing.Point(180, 119)
        Me.Cbo_Return_Amount_Screen.Name = "Cbo_Return_Amount_Screen"
        Me.Cbo_Return_Amount_Screen.Size = New System.Drawing.Size(210, 23)
        Me.Cbo_Return_Amount_Screen.TabIndex = 40
        '
        'Cmd_Verify_FP
        '
        Me.Cmd_Verify_FP.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Verify_FP.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Verify_FP.Location = New System.Drawing.Point(402, 40)
        Me.Cmd_Verify_FP.Name = "Cmd_Verify_FP"
        Me.Cmd_Verify_FP.Size = New System.Drawing.Size(95, 74)
        Me.Cmd_Verify_FP.TabIndex = 32
        Me.Cmd_Verify_FP.Text = "Find User By Fingerprint"
        Me.Cmd_Verify_FP.UseVisualStyleBackColor = False
        '
        'Pic_Finger_Print
        '
        Me.Pic_Finger_Print.Image = My.Resources.Resources.FPTemplate3
        Me.Pic_Finger_Print.Location = New System.Drawing.Point(180, 262)
        Me.Pic_Finger_Print.Name = "Pic_Finger_Print"
        Me.Pic_Finger_Print.Size = New System.Drawing.Size(209, 42)
        Me.Pic_Finger_Print.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic_Finger_Print.TabIndex = 31
        Me.Pic_Finger_Print.TabStop = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(50, 276)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(125, 16)
        Me.Label13.TabIndex = 30
        Me.Label13.Tag = "10038"
        Me.Label13.Text = "Finger Print"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cmd_ADD_FP
        '
        Me.Cmd_ADD_FP.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_ADD_FP.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_ADD_FP.Location = New System.Drawing.Point(390, 263)
        Me.Cmd_ADD_FP.Name = "Cmd_ADD_FP"
        Me.Cmd_ADD_FP.Size = New System.Drawing.Size(87, 41)
        Me.Cmd_ADD_FP.TabIndex = 29
        Me.Cmd_ADD_FP.Tag = "10042"
        Me.Cmd_ADD_FP.Text = "Add Finger Print"
        Me.Cmd_ADD_FP.UseVisualStyleBackColor = False
        '
        'Cmd_Show_Hide_Auth_Code
        '
        Me.Cmd_Show_Hide_Auth_Code.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Show_Hide_Auth_Code.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Show_Hide_Auth_Code.Location = New System.Drawing.Point(390, 215)
        Me.Cmd_Show_Hide_Auth_Code.Name = "Cmd_Show_Hide_Auth_Code"
        Me.Cmd_Show_Hide_Auth_Code.Size = New System.Drawing.Size(87, 25)
        Me.Cmd_Show_Hide_Auth_Code.TabIndex = 26
        Me.Cmd_Show_Hide_Auth_Code.Tag = "10041"
        Me.Cmd_Show_Hide_Auth_Code.Text = "Show Code"
        Me.Cmd_Show_Hide_Auth_Code.UseVisualStyleBackColor = False
        '
        'Db_User_ID
        '
        Me.Db_User_ID.Location = New System.Drawing.Point(9, 52)
        Me.Db_User_ID.Name = "Db_User_ID"
        Me.Db_User_ID.Size = New System.Drawing.Size(63, 20)
        Me.Db_User_ID.TabIndex = 21
        Me.Db_User_ID.Visible = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(75, 53)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 16)
        Me.Label11.TabIndex = 20
        Me.Label11.Tag = "10030"
        Me.Label11.Text = "Last Name"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Last_Name
        '
        Me.Txt_Last_Name.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Last_Name.Location = New System.Drawing.Point(180, 49)
        Me.Txt_Last_Name.Name = "Txt_Last_Name"
        Me.Txt_Last_Name.Size = New System.Drawing.Size(210, 22)
        Me.Txt_Last_Name.TabIndex = 19
        '
        'Txt_Authorize_Code
        '
        Me.Txt_Authorize_Code.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Authorize_Code.Location = New System.Drawing.Point(180, 216)
        Me.Txt_Authorize_Code.Name = "Txt_Authorize_Code"
        Me.Txt_Authorize_Code.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_Authorize_Code.Size = New System.Drawing.Size(210, 22)
        Me.Txt_Authorize_Code.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(50, 220)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(125, 16)
        Me.Label9.TabIndex = 15
        Me.Label9.Tag = "10037"
        Me.Label9.Text = "Authorize Code"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TXt_Mobile_No
        '
        Me.TXt_Mobile_No.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXt_Mobile_No.Location = New System.Drawing.Point(180, 96)
        Me.TXt_Mobile_No.Name = "TXt_Mobile_No"
        Me.TXt_Mobile_No.Size = New System.Drawing.Size(210, 22)
        Me.TXt_Mobile_No.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(75, 101)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 16)
        Me.Label8.TabIndex = 13
        Me.Label8.Tag = "10032"
        Me.Label8.Text = "Mobile No"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_Job_Tile_ID
        '
        Me.Cbo_Job_Tile_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Job_Tile_ID.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Job_Tile_ID.FormattingEnabled = True
        Me.Cbo_Job_Tile_ID.Location = New System.Drawing.Point(180, 72)
        Me.Cbo_Job_Tile_ID.Name = "Cbo_Job_Tile_ID"
        Me.Cbo_Job_Tile_ID.Size = New System.Drawing.Size(210, 23)
        Me.Cbo_Job_Tile_ID.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(98, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Tag = "10031"
        Me.Label7.Text = "Job Title"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Middle_name
        '
        Me.Txt_Middle_name.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Middle_name.Location = New System.Drawing.Point(180, 26)
        Me.Txt_Middle_name.Name = "Txt_Middle_name"
        Me.Txt_Middle_name.Size = New System.Drawing.Size(210, 22)
        Me.Txt_Middle_name.TabIndex = 10
        '
        'Cmd_OSK
        '
        Me.Cmd_OSK.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_OSK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_OSK.Location = New System.Drawing.Point(402, 3)
        Me.Cmd_OSK.Name = "Cmd_OSK"
        Me.Cmd_OSK.Size = New System.Drawing.Size(50, 29)
        Me.Cmd_OSK.TabIndex = 8
        Me.Cmd_OSK.Text = "K/B"
        Me.Cmd_OSK.UseVisualStyleBackColor = False
        '
        'Cbo_Active_InActive
        '
        Me.Cbo_Active_InActive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Active_InActive.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Active_InActive.FormattingEnabled = True
        Me.Cbo_Active_InActive.Location = New System.Drawing.Point(180, 305)
        Me.Cbo_Active_InActive.Name = "Cbo_Active_InActive"
        Me.Cbo_Active_InActive.Size = New System.Drawing.Size(210, 23)
        Me.Cbo_Active_InActive.TabIndex = 6
        '
        'Txt_First_name
        '
        Me.Txt_First_name.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_First_name.Location = New System.Drawing.Point(180, 3)
        Me.Txt_First_name.Name = "Txt_First_name"
        Me.Txt_First_name.Size = New System.Drawing.Size(210, 22)
        Me.Txt_First_name.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(128, 308)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Tag = "10039"
        Me.Label4.Text = "Status"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(75, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Tag = "10029"
        Me.Label3.Text = "Middle name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_First_name
        '
        Me.lbl_First_name.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_First_name.Location = New System.Drawing.Point(47, 7)
        Me.lbl_First_name.Name = "lbl_First_name"
        Me.lbl_First_name.Size = New System.Drawing.Size(128, 16)
        Me.lbl_First_name.TabIndex = 0
        Me.lbl_First_name.Tag = "10028"
        Me.lbl_First_name.Text = "First Name"
        Me.lbl_First_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_Cancel)
        Me.Panel1.Controls.Add(Me.Cmd_Modify)
        Me.Panel1.Controls.Add(Me.Cmd_Add)
        Me.Panel1.Controls.Add(Me.Cmd_Save)
        Me.Panel1.Controls.Add(Me.Cmd_Delete)
        Me.Panel1.Location = New System.Drawing.Point(6, 516)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(510, 39)
        Me.Panel1.TabIndex = 4
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Cancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Cancel.Location = New System.Drawing.Point(411, 4)
        Me.Cmd_Cancel.Name = "Cmd_Cancel"
        Me.Cmd_Cancel.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Cancel.TabIndex = 10
        Me.Cmd_Cancel.Tag = "10012"
        Me.Cmd_Cancel.Text = "Cancel"
        Me.Cmd_Cancel.UseVisualStyleBackColor = False
        '
        'Cmd_Modify
        '
        Me.Cmd_Modify.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Modify.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Modify.Location = New System.Drawing.Point(105, 4)
        Me.Cmd_Modify.Name = "Cmd_Modify"
        Me.Cmd_Modify.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Modify.TabIndex = 9
        Me.Cmd_Modify.Tag = "10044"
        Me.Cmd_Modify.Text = "Modify"
        Me.Cmd_Modify.UseVisualStyleBackColor = False
        '
        'Cmd_Add
        '
        Me.Cmd_Add.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Add.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Add.Location = New System.Drawing.Point(3, 4)
        Me.Cmd_Add.Name = "Cmd_Add"
        Me.Cmd_Add.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Add.TabIndex = 8
        Me.Cmd_Add.Tag = "10043"
        Me.Cmd_Add.Text = "New"
        Me.Cmd_Add.UseVisualStyleBackColor = False
        '
        'Cmd_Save
        '
        Me.Cmd_Save.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.Location = New System.Drawing.Point(309, 4)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Save.TabIndex = 7
        Me.Cmd_Save.Tag = "10045"
        Me.Cmd_Save.Text = "&Apply"
        Me.Cmd_Save.UseVisualStyleBackColor = False
        '
        'Cmd_Delete
        '
        Me.Cmd_Delete.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Delete.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Delete.Location = New System.Drawing.Point(207, 4)
        Me.Cmd_Delete.Name = "Cmd_Delete"
        Me.Cmd_Delete.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Delete.TabIndex = 6
        Me.Cmd_Delete.Tag = "10045"
        Me.Cmd_Delete.Text = "&Delete"
        Me.Cmd_Delete.UseVisualStyleBackColor = False
        '
        'Frm_User_Master
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(528, 561)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Pnl_Entry_Data)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "Frm_User_Master"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User Master"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Pnl_Grid.ResumeLayout(False)
        Me.Pnl_Hidden_Objects.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Entry_Data.ResumeLayout(False)
        Me.Pnl_Entry_Data.PerformLayout()
        CType(Me.Db_Max_Disc_Per_Allowed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Finger_Print, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_User_ID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Pnl_Grid As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cbo_Location As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Pnl_Entry_Data As System.Windows.Forms.Panel
    Friend WithEvents Cmd_OSK As System.Windows.Forms.Button
    Friend WithEvents Cbo_Active_InActive As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_First_name As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_First_name As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Cancel As System.Windows.Forms.Button
    Friend WithEvents Cmd_Modify As System.Windows.Forms.Button
    Friend WithEvents Cmd_Add As System.Windows.Forms.Button
    Friend WithEvents Cmd_Save As System.Windows.Forms.Button
    Friend WithEvents Cmd_Delete As System.Windows.Forms.Button
    Friend WithEvents Txt_Middle_name As System.Windows.Forms.TextBox
    Friend WithEvents Cbo_Job_Tile_ID As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TXt_Mobile_No As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txt_Authorize_Code As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Txt_Last_Name As System.Windows.Forms.TextBox
    Friend WithEvents Db_User_ID As System.Windows.Forms.NumericUpDown
    Friend WithEvents Cmd_Show_Hide_Auth_Code As System.Windows.Forms.Button
    Friend WithEvents Pnl_Hidden_Objects As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Loc_code As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_Preferred_Language_ID As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Cmd_ADD_FP As System.Windows.Forms.Button
    Friend WithEvents Pic_Finger_Print As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Verify_FP As System.Windows.Forms.Button
    Friend WithEvents Cbo_Cashier_Settlement As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Cash_Report_Required As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Return_Amount_Screen As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_Rate_Display As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Item_Detail_Screen_Yes_No As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Cbo_web_report_require As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Db_Max_Disc_Per_Allowed As Global.System.Windows.Forms.NumericUpDown
End Class
