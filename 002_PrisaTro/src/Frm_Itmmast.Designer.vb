Partial Class Frm_Itmmast
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Itmmast))
        Me.TS_Menu = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Pnl_hidden_objects = New System.Windows.Forms.Panel()
        Me.GrpBox_Form_Detial = New System.Windows.Forms.GroupBox()
        Me.Txt_Alias_01 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Cbo_Type_Of_Item = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Cbo_Unit = New System.Windows.Forms.ComboBox()
        Me.ThinkSoftLib0011 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.db_MAX_STK_LEVEL = New System.Windows.Forms.NumericUpDown()
        Me.db_MIN_STK_LEVEL = New System.Windows.Forms.NumericUpDown()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Db_Max_Allow_Discount_Per = New System.Windows.Forms.NumericUpDown()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Cmd_Update_Arabic_Name_By_Name = New System.Windows.Forms.Button()
        Me.Cmd_Update_Arabic_Name_By_Code = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Cbo_IMEI_Req = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.db_Item_Cost = New System.Windows.Forms.NumericUpDown()
        Me.Txt_Bar_Code = New System.Windows.Forms.TextBox()
        Me.lbl_BarCode = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TXT_ITEM_DESC_SL = New System.Windows.Forms.TextBox()
        Me.DB_ItemID = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Call_Item_Help = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LBL_ACTION = New System.Windows.Forms.Label()
        Me.cbo_BAR_CODE_NON_BAR_CODE = New System.Windows.Forms.ComboBox()
        Me.Cbo_ACTIVE_INACTIVE = New System.Windows.Forms.ComboBox()
        Me.cbo_change_rate_allow = New System.Windows.Forms.ComboBox()
        Me.Db_Rate = New System.Windows.Forms.NumericUpDown()
        Me.CBO_GRP_MASTER = New System.Windows.Forms.ComboBox()
        Me.TXT_ITEM_DESC = New System.Windows.Forms.TextBox()
        Me.TXT_ID = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_tran_type = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Cbo_Collection_master = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.FG_Location = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Tab_Ingredients = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Txt_Ingredients = New System.Windows.Forms.RichTextBox()
        Me.TAX_Country = New System.Windows.Forms.TabPage()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Cmd_Import_Price = New System.Windows.Forms.Button()
        Me.Cmd_Import_TAX = New System.Windows.Forms.Button()
        Me.Cmd_Export_TAX = New System.Windows.Forms.Button()
        Me.lbl_TAX_Message = New System.Windows.Forms.Label()
        Me.Cbo_TAX_Price_Mode = New System.Windows.Forms.ComboBox()
        Me.db_TAX2 = New System.Windows.Forms.NumericUpDown()
        Me.db_TAX1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_Price_Mode = New System.Windows.Forms.Label()
        Me.lbl_TAX2_NAME_value = New System.Windows.Forms.Label()
        Me.Cmd_FI_TAX_NAME = New System.Windows.Forms.Button()
        Me.Txt_TAX2_NAME = New System.Windows.Forms.TextBox()
        Me.Txt_TAX1_NAME = New System.Windows.Forms.TextBox()
        Me.lbl_TAX2_NAME = New System.Windows.Forms.Label()
        Me.lbl_TAX1_NAME = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lbl_TAX1_NAME_value = New System.Windows.Forms.Label()
        Me.MC_SC = New System.Windows.Forms.TabPage()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Cmd_Import_MC_SC = New System.Windows.Forms.Button()
        Me.Cmd_Export_MC_SC = New System.Windows.Forms.Button()
        Me.db_SC_PER = New System.Windows.Forms.NumericUpDown()
        Me.db_MC_PER = New System.Windows.Forms.NumericUpDown()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TS_Menu.SuspendLayout()
        Me.Pnl_hidden_objects.SuspendLayout()
        Me.GrpBox_Form_Detial.SuspendLayout()
        CType(Me.db_MAX_STK_LEVEL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_MIN_STK_LEVEL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_Max_Allow_Discount_Per, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.db_Item_Cost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_ItemID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_Rate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.FG_Location, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Ingredients.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TAX_Country.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.db_TAX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_TAX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MC_SC.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.db_SC_PER, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_MC_PER, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TS_Menu
        '
        Me.TS_Menu.AllowItemReorder = True
        Me.TS_Menu.BackColor = System.Drawing.SystemColors.Control
        Me.TS_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2})
        Me.TS_Menu.Location = New System.Drawing.Point(0, 0)
        Me.TS_Menu.Name = "TS_Menu"
        Me.TS_Menu.Size = New System.Drawing.Size(792, 25)
        Me.TS_Menu.TabIndex = 1
        Me.TS_Menu.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(78, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(134, 14)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(50, 23)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 495)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(786, 34)
        Me.FlowLayoutPanel1.TabIndex = 7
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(17, 42)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 8
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(41, 84)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 9
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(147, 68)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3.TabIndex = 10
        '
        'Pnl_hidden_objects
        '
        Me.Pnl_hidden_objects.Controls.Add(Me.Button1)
        Me.Pnl_hidden_objects.Controls.Add(Me.TextBox1)
        Me.Pnl_hidden_objects.Controls.Add(Me.TextBox2)
        Me.Pnl_hidden_objects.Controls.Add(Me.TextBox3)
        Me.Pnl_hidden_objects.Controls.Add(Me.Button2)
        Me.Pnl_hidden_objects.Location = New System.Drawing.Point(677, 116)
        Me.Pnl_hidden_objects.Name = "Pnl_hidden_objects"
        Me.Pnl_hidden_objects.Size = New System.Drawing.Size(52, 20)
        Me.Pnl_hidden_objects.TabIndex = 11
        Me.Pnl_hidden_objects.Visible = False
        '
        'GrpBox_Form_Detial
        '
        Me.GrpBox_Form_Detial.Controls.Add(Me.TabControl1)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_Collection_master)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label12)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Txt_Alias_01)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label11)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_Type_Of_Item)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label9)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_Unit)
        Me.GrpBox_Form_Detial.Controls.Add(Me.ThinkSoftLib0011)
        Me.GrpBox_Form_Detial.Controls.Add(Me.db_MAX_STK_LEVEL)
        Me.GrpBox_Form_Detial.Controls.Add(Me.db_MIN_STK_LEVEL)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label44)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label43)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label42)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Db_Max_Allow_Discount_Per)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label41)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Panel7)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label34)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_IMEI_Req)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label32)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label31)
        Me.GrpBox_Form_Detial.Controls.Add(Me.db_Item_Cost)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Txt_Bar_Code)
        Me.GrpBox_Form_Detial.Controls.Add(Me.lbl_BarCode)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label27)
        Me.GrpBox_Form_Detial.Controls.Add(Me.TXT_ITEM_DESC_SL)
        Me.GrpBox_Form_Detial.Controls.Add(Me.DB_ItemID)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label18)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cmd_MB_Call_Item_Help)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label17)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label14)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label13)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Button3)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label10)
        Me.GrpBox_Form_Detial.Controls.Add(Me.LBL_ACTION)
        Me.GrpBox_Form_Detial.Controls.Add(Me.cbo_BAR_CODE_NON_BAR_CODE)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_ACTIVE_INACTIVE)
        Me.GrpBox_Form_Detial.Controls.Add(Me.cbo_change_rate_allow)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Db_Rate)
        Me.GrpBox_Form_Detial.Controls.Add(Me.CBO_GRP_MASTER)
        Me.GrpBox_Form_Detial.Controls.Add(Me.TXT_ITEM_DESC)
        Me.GrpBox_Form_Detial.Controls.Add(Me.TXT_ID)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label8)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label7)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label6)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label5)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label4)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label3)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label2)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label1)
        Me.GrpBox_Form_Detial.Location = New System.Drawing.Point(3, 26)
        Me.GrpBox_Form_Detial.Name = "GrpBox_Form_Detial"
        Me.GrpBox_Form_Detial.Size = New System.Drawing.Size(786, 466)
        Me.GrpBox_Form_Detial.TabIndex = 12
        Me.GrpBox_Form_Detial.TabStop = False
        Me.GrpBox_Form_Detial.Text = " Item Detail "
        '
        'Txt_Alias_01
        '
        Me.Txt_Alias_01.Location = New System.Drawing.Point(71, 69)
        Me.Txt_Alias_01.MaxLength = 200
        Me.Txt_Alias_01.Name = "Txt_Alias_01"
        Me.Txt_Alias_01.Size = New System.Drawing.Size(269, 20)
        Me.Txt_Alias_01.TabIndex = 103
        Me.Txt_Alias_01.Tag = "Item Description"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(1, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 14)
        Me.Label11.TabIndex = 102
        Me.Label11.Text = "Alias 1"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_Type_Of_Item
        '
        Me.Cbo_Type_Of_Item.FormattingEnabled = True
        Me.Cbo_Type_Of_Item.Location = New System.Drawing.Point(485, 24)
        Me.Cbo_Type_Of_Item.Name = "Cbo_Type_Of_Item"
        Me.Cbo_Type_Of_Item.Size = New System.Drawing.Size(127, 21)
        Me.Cbo_Type_Of_Item.TabIndex = 101
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(403, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 14)
        Me.Label9.TabIndex = 100
        Me.Label9.Text = "Type of Item"
        '
        'Cbo_Unit
        '
        Me.Cbo_Unit.FormattingEnabled = True
        Me.Cbo_Unit.Location = New System.Drawing.Point(293, 24)
        Me.Cbo_Unit.Name = "Cbo_Unit"
        Me.Cbo_Unit.Size = New System.Drawing.Size(102, 21)
        Me.Cbo_Unit.TabIndex = 99
        '
        'ThinkSoftLib0011
        '
        Me.ThinkSoftLib0011.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Bottom
        Me.ThinkSoftLib0011.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0011.BaseColor = System.Drawing.Color.YellowGreen
        Me.ThinkSoftLib0011.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.ThinkSoftLib0011.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0011.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0011.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0011.GlowingingSpeed = 50
        Me.ThinkSoftLib0011.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Off
        Me.ThinkSoftLib0011.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0011.Location = New System.Drawing.Point(697, 72)
        Me.ThinkSoftLib0011.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0011.Name = "ThinkSoftLib0011"
        Me.ThinkSoftLib0011.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0011.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0011.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.Radius = 17
        Me.ThinkSoftLib0011.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.File
        Me.ThinkSoftLib0011.Size = New System.Drawing.Size(71, 31)
        Me.ThinkSoftLib0011.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Mid
        Me.ThinkSoftLib0011.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Left
        Me.ThinkSoftLib0011.TabIndex = 98
        Me.ThinkSoftLib0011.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.All
        Me.ThinkSoftLib0011.Text = "ABC"
        Me.ThinkSoftLib0011.UseCompatibleTextRendering = True
        Me.ThinkSoftLib0011.UseVisualStyleBackColor = True
        Me.ThinkSoftLib0011.Visible = False
        '
        'db_MAX_STK_LEVEL
        '
        Me.db_MAX_STK_LEVEL.BackColor = System.Drawing.Color.White
        Me.db_MAX_STK_LEVEL.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.db_MAX_STK_LEVEL.Location = New System.Drawing.Point(457, 158)
        Me.db_MAX_STK_LEVEL.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.db_MAX_STK_LEVEL.Name = "db_MAX_STK_LEVEL"
        Me.db_MAX_STK_LEVEL.Size = New System.Drawing.Size(63, 20)
        Me.db_MAX_STK_LEVEL.TabIndex = 97
        Me.db_MAX_STK_LEVEL.Tag = ""
        '
        'db_MIN_STK_LEVEL
        '
        Me.db_MIN_STK_LEVEL.BackColor = System.Drawing.Color.White
        Me.db_MIN_STK_LEVEL.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.db_MIN_STK_LEVEL.Location = New System.Drawing.Point(548, 158)
        Me.db_MIN_STK_LEVEL.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.db_MIN_STK_LEVEL.Name = "db_MIN_STK_LEVEL"
        Me.db_MIN_STK_LEVEL.Size = New System.Drawing.Size(64, 20)
        Me.db_MIN_STK_LEVEL.TabIndex = 96
        Me.db_MIN_STK_LEVEL.Tag = ""
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(390, 164)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(50, 14)
        Me.Label44.TabIndex = 95
        Me.Label44.Text = "Max.Stk"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(494, 160)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(48, 14)
        Me.Label43.TabIndex = 94
        Me.Label43.Text = "Min.Stk"
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(633, 227)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(146, 14)
        Me.Label42.TabIndex = 92
        Me.Label42.Text = "-1 Lock,0 open,>0 allow"
        '
        'Db_Max_Allow_Discount_Per
        '
        Me.Db_Max_Allow_Discount_Per.Location = New System.Drawing.Point(556, 223)
        Me.Db_Max_Allow_Discount_Per.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.Db_Max_Allow_Discount_Per.Name = "Db_Max_Allow_Discount_Per"
        Me.Db_Max_Allow_Discount_Per.Size = New System.Drawing.Size(66, 20)
        Me.Db_Max_Allow_Discount_Per.TabIndex = 91
        Me.Db_Max_Allow_Discount_Per.Tag = "Item Rate"
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(441, 226)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(97, 14)
        Me.Label41.TabIndex = 90
        Me.Label41.Text = "Max. Item Wise Disc."
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Cmd_Update_Arabic_Name_By_Name)
        Me.Panel7.Controls.Add(Me.Cmd_Update_Arabic_Name_By_Code)
        Me.Panel7.Location = New System.Drawing.Point(691, 353)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(92, 111)
        Me.Panel7.TabIndex = 86
        '
        'Cmd_Update_Arabic_Name_By_Name
        '
        Me.Cmd_Update_Arabic_Name_By_Name.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Update_Arabic_Name_By_Name.Location = New System.Drawing.Point(4, 54)
        Me.Cmd_Update_Arabic_Name_By_Name.Name = "Cmd_Update_Arabic_Name_By_Name"
        Me.Cmd_Update_Arabic_Name_By_Name.Size = New System.Drawing.Size(85, 53)
        Me.Cmd_Update_Arabic_Name_By_Name.TabIndex = 1
        Me.Cmd_Update_Arabic_Name_By_Name.Text = "Update S.Language By Name"
        Me.Cmd_Update_Arabic_Name_By_Name.UseVisualStyleBackColor = True
        '
        'Cmd_Update_Arabic_Name_By_Code
        '
        Me.Cmd_Update_Arabic_Name_By_Code.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Update_Arabic_Name_By_Code.Location = New System.Drawing.Point(4, 1)
        Me.Cmd_Update_Arabic_Name_By_Code.Name = "Cmd_Update_Arabic_Name_By_Code"
        Me.Cmd_Update_Arabic_Name_By_Code.Size = New System.Drawing.Size(85, 53)
        Me.Cmd_Update_Arabic_Name_By_Code.TabIndex = 0
        Me.Cmd_Update_Arabic_Name_By_Code.Text = "Update S.Language By Code"
        Me.Cmd_Update_Arabic_Name_By_Code.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(279, 284)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(408, 28)
        Me.Label34.TabIndex = 80
        Me.Label34.Text = "if Rate Change Allowed and Rate=0 then new form will come, Else you can chage from" & _
    " rate column in gird"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cbo_IMEI_Req
        '
        Me.Cbo_IMEI_Req.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_IMEI_Req.FormattingEnabled = True
        Me.Cbo_IMEI_Req.Location = New System.Drawing.Point(440, 263)
        Me.Cbo_IMEI_Req.Name = "Cbo_IMEI_Req"
        Me.Cbo_IMEI_Req.Size = New System.Drawing.Size(59, 21)
        Me.Cbo_IMEI_Req.TabIndex = 77
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(398, 266)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(42, 14)
        Me.Label32.TabIndex = 76
        Me.Label32.Text = "IMIE R."
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(294, 266)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(33, 14)
        Me.Label31.TabIndex = 75
        Me.Label31.Text = "Cost"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'db_Item_Cost
        '
        Me.db_Item_Cost.Location = New System.Drawing.Point(329, 263)
        Me.db_Item_Cost.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.db_Item_Cost.Name = "db_Item_Cost"
        Me.db_Item_Cost.Size = New System.Drawing.Size(66, 20)
        Me.db_Item_Cost.TabIndex = 74
        Me.db_Item_Cost.Tag = "Cost"
        '
        'Txt_Bar_Code
        '
        Me.Txt_Bar_Code.Location = New System.Drawing.Point(485, 67)
        Me.Txt_Bar_Code.MaxLength = 25
        Me.Txt_Bar_Code.Name = "Txt_Bar_Code"
        Me.Txt_Bar_Code.Size = New System.Drawing.Size(170, 20)
        Me.Txt_Bar_Code.TabIndex = 71
        Me.Txt_Bar_Code.Tag = "Item Code"
        '
        'lbl_BarCode
        '
        Me.lbl_BarCode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_BarCode.Location = New System.Drawing.Point(425, 72)
        Me.lbl_BarCode.Name = "lbl_BarCode"
        Me.lbl_BarCode.Size = New System.Drawing.Size(54, 14)
        Me.lbl_BarCode.TabIndex = 70
        Me.lbl_BarCode.Text = "BarCode"
        Me.lbl_BarCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(420, 48)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(59, 13)
        Me.Label27.TabIndex = 66
        Me.Label27.Text = "Sec. Lang."
        '
        'TXT_ITEM_DESC_SL
        '
        Me.TXT_ITEM_DESC_SL.Location = New System.Drawing.Point(485, 45)
        Me.TXT_ITEM_DESC_SL.MaxLength = 100
        Me.TXT_ITEM_DESC_SL.Name = "TXT_ITEM_DESC_SL"
        Me.TXT_ITEM_DESC_SL.Size = New System.Drawing.Size(269, 20)
        Me.TXT_ITEM_DESC_SL.TabIndex = 65
        Me.TXT_ITEM_DESC_SL.Tag = "Item Description SL"
        '
        'DB_ItemID
        '
        Me.DB_ItemID.BackColor = System.Drawing.Color.White
        Me.DB_ItemID.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DB_ItemID.Location = New System.Drawing.Point(665, 158)
        Me.DB_ItemID.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.DB_ItemID.Name = "DB_ItemID"
        Me.DB_ItemID.ReadOnly = True
        Me.DB_ItemID.Size = New System.Drawing.Size(61, 20)
        Me.DB_ItemID.TabIndex = 48
        Me.DB_ItemID.Tag = ""
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(629, 138)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 14)
        Me.Label18.TabIndex = 47
        Me.Label18.Text = "Item ID"
        '
        'Cmd_MB_Call_Item_Help
        '
        Me.Cmd_MB_Call_Item_Help.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Bottom
        Me.Cmd_MB_Call_Item_Help.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Call_Item_Help.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Call_Item_Help.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Call_Item_Help.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Call_Item_Help.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Call_Item_Help.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Call_Item_Help.GlowingingSpeed = 50
        Me.Cmd_MB_Call_Item_Help.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Off
        Me.Cmd_MB_Call_Item_Help.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Call_Item_Help.Location = New System.Drawing.Point(722, 10)
        Me.Cmd_MB_Call_Item_Help.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Call_Item_Help.Name = "Cmd_MB_Call_Item_Help"
        Me.Cmd_MB_Call_Item_Help.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Call_Item_Help.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Call_Item_Help.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Call_Item_Help.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Call_Item_Help.Radius = 12
        Me.Cmd_MB_Call_Item_Help.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.File
        Me.Cmd_MB_Call_Item_Help.Size = New System.Drawing.Size(46, 29)
        Me.Cmd_MB_Call_Item_Help.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Mid
        Me.Cmd_MB_Call_Item_Help.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Left
        Me.Cmd_MB_Call_Item_Help.TabIndex = 46
        Me.Cmd_MB_Call_Item_Help.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.All
        Me.Cmd_MB_Call_Item_Help.Text = "Help"
        Me.Cmd_MB_Call_Item_Help.UseCompatibleTextRendering = True
        Me.Cmd_MB_Call_Item_Help.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(37, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(135, 14)
        Me.Label17.TabIndex = 45
        Me.Label17.Text = "(Blank For Auto Create)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(282, 320)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(353, 14)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "Image should have white BG , Put item name-NA for not display"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(282, 309)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(411, 14)
        Me.Label13.TabIndex = 39
        Me.Label13.Text = "Put The Image File At : [Application Folder]\Pictures\Items\[item Code].jpg"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(693, 300)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 34
        Me.Button3.Text = "&Button3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(454, 194)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(191, 13)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "If In-Active Make All Location In-Active"
        '
        'LBL_ACTION
        '
        Me.LBL_ACTION.BackColor = System.Drawing.Color.Black
        Me.LBL_ACTION.ForeColor = System.Drawing.Color.Khaki
        Me.LBL_ACTION.Location = New System.Drawing.Point(173, 6)
        Me.LBL_ACTION.Name = "LBL_ACTION"
        Me.LBL_ACTION.Size = New System.Drawing.Size(269, 17)
        Me.LBL_ACTION.TabIndex = 20
        Me.LBL_ACTION.Text = "ACTION"
        Me.LBL_ACTION.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbo_BAR_CODE_NON_BAR_CODE
        '
        Me.cbo_BAR_CODE_NON_BAR_CODE.FormattingEnabled = True
        Me.cbo_BAR_CODE_NON_BAR_CODE.Location = New System.Drawing.Point(173, 176)
        Me.cbo_BAR_CODE_NON_BAR_CODE.Name = "cbo_BAR_CODE_NON_BAR_CODE"
        Me.cbo_BAR_CODE_NON_BAR_CODE.Size = New System.Drawing.Size(97, 21)
        Me.cbo_BAR_CODE_NON_BAR_CODE.TabIndex = 19
        '
        'Cbo_ACTIVE_INACTIVE
        '
        Me.Cbo_ACTIVE_INACTIVE.FormattingEnabled = True
        Me.Cbo_ACTIVE_INACTIVE.Location = New System.Drawing.Point(674, 191)
        Me.Cbo_ACTIVE_INACTIVE.Name = "Cbo_ACTIVE_INACTIVE"
        Me.Cbo_ACTIVE_INACTIVE.Size = New System.Drawing.Size(66, 21)
        Me.Cbo_ACTIVE_INACTIVE.TabIndex = 18
        '
        'cbo_change_rate_allow
        '
        Me.cbo_change_rate_allow.FormattingEnabled = True
        Me.cbo_change_rate_allow.Location = New System.Drawing.Point(173, 198)
        Me.cbo_change_rate_allow.Name = "cbo_change_rate_allow"
        Me.cbo_change_rate_allow.Size = New System.Drawing.Size(98, 21)
        Me.cbo_change_rate_allow.TabIndex = 16
        '
        'Db_Rate
        '
        Me.Db_Rate.Location = New System.Drawing.Point(376, 197)
        Me.Db_Rate.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.Db_Rate.Name = "Db_Rate"
        Me.Db_Rate.Size = New System.Drawing.Size(93, 20)
        Me.Db_Rate.TabIndex = 15
        Me.Db_Rate.Tag = "Item Rate"
        '
        'CBO_GRP_MASTER
        '
        Me.CBO_GRP_MASTER.FormattingEnabled = True
        Me.CBO_GRP_MASTER.Location = New System.Drawing.Point(71, 90)
        Me.CBO_GRP_MASTER.Name = "CBO_GRP_MASTER"
        Me.CBO_GRP_MASTER.Size = New System.Drawing.Size(269, 21)
        Me.CBO_GRP_MASTER.TabIndex = 14
        '
        'TXT_ITEM_DESC
        '
        Me.TXT_ITEM_DESC.Location = New System.Drawing.Point(71, 48)
        Me.TXT_ITEM_DESC.MaxLength = 200
        Me.TXT_ITEM_DESC.Name = "TXT_ITEM_DESC"
        Me.TXT_ITEM_DESC.Size = New System.Drawing.Size(269, 20)
        Me.TXT_ITEM_DESC.TabIndex = 9
        Me.TXT_ITEM_DESC.Tag = "Item Description"
        '
        'TXT_ID
        '
        Me.TXT_ID.Location = New System.Drawing.Point(71, 26)
        Me.TXT_ID.MaxLength = 25
        Me.TXT_ID.Name = "TXT_ID"
        Me.TXT_ID.Size = New System.Drawing.Size(182, 20)
        Me.TXT_ID.TabIndex = 8
        Me.TXT_ID.Tag = "Item Code"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(2, 95)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 14)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Item Group"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(61, 203)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 14)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Allow Change Rate"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(137, 178)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 14)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Type"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(629, 201)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 14)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Status"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(323, 201)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Default Rate"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(259, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Unit"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(1, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Description"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Item Code "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_tran_type
        '
        Me.lbl_tran_type.AutoSize = True
        Me.lbl_tran_type.BackColor = System.Drawing.SystemColors.ControlText
        Me.lbl_tran_type.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_tran_type.Location = New System.Drawing.Point(281, 4)
        Me.lbl_tran_type.Name = "lbl_tran_type"
        Me.lbl_tran_type.Size = New System.Drawing.Size(56, 13)
        Me.lbl_tran_type.TabIndex = 13
        Me.lbl_tran_type.Text = "Tran Type"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(241, 533)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(83, 22)
        Me.Label29.TabIndex = 14
        Me.Label29.Text = "Label29"
        Me.Label29.Visible = False
        '
        'Cbo_Collection_master
        '
        Me.Cbo_Collection_master.FormattingEnabled = True
        Me.Cbo_Collection_master.Location = New System.Drawing.Point(71, 112)
        Me.Cbo_Collection_master.Name = "Cbo_Collection_master"
        Me.Cbo_Collection_master.Size = New System.Drawing.Size(269, 21)
        Me.Cbo_Collection_master.TabIndex = 105
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(2, 117)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 14)
        Me.Label12.TabIndex = 104
        Me.Label12.Text = "Collection"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.Tab_Ingredients)
        Me.TabControl1.Controls.Add(Me.TAX_Country)
        Me.TabControl1.Controls.Add(Me.MC_SC)
        Me.TabControl1.Location = New System.Drawing.Point(4, 337)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(681, 128)
        Me.TabControl1.TabIndex = 106
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FG_Location)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(673, 102)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "Location"
        Me.TabPage2.Text = "Location"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'FG_Location
        '
        Me.FG_Location.ColumnInfo = resources.GetString("FG_Location.ColumnInfo")
        Me.FG_Location.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FG_Location.ExtendLastCol = True
        Me.FG_Location.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.FG_Location.Location = New System.Drawing.Point(0, 0)
        Me.FG_Location.Name = "FG_Location"
        Me.FG_Location.Rows.Count = 10
        Me.FG_Location.Rows.DefaultSize = 17
        Me.FG_Location.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.FG_Location.Size = New System.Drawing.Size(673, 102)
        Me.FG_Location.StyleInfo = resources.GetString("FG_Location.StyleInfo")
        Me.FG_Location.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(673, 102)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "LINK_TO_IXBEVO"
        Me.TabPage1.Text = "Recipe OR (Bill OF Material)"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST
        '
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.ColumnInfo = resources.GetString("fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.ColumnInfo")
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.ExtendLastCol = True
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Location = New System.Drawing.Point(3, 3)
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Name = "fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST"
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Rows.Count = 10
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Rows.DefaultSize = 17
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.Size = New System.Drawing.Size(667, 96)
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.StyleInfo = resources.GetString("fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.StyleInfo")
        Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.TabIndex = 8
        '
        'Tab_Ingredients
        '
        Me.Tab_Ingredients.Controls.Add(Me.Panel5)
        Me.Tab_Ingredients.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Ingredients.Name = "Tab_Ingredients"
        Me.Tab_Ingredients.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Ingredients.Size = New System.Drawing.Size(673, 102)
        Me.Tab_Ingredients.TabIndex = 2
        Me.Tab_Ingredients.Text = "Ingredients"
        Me.Tab_Ingredients.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Txt_Ingredients)
        Me.Panel5.Location = New System.Drawing.Point(6, 6)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(661, 93)
        Me.Panel5.TabIndex = 0
        '
        'Txt_Ingredients
        '
        Me.Txt_Ingredients.Location = New System.Drawing.Point(3, 3)
        Me.Txt_Ingredients.Name = "Txt_Ingredients"
        Me.Txt_Ingredients.Size = New System.Drawing.Size(655, 87)
        Me.Txt_Ingredients.TabIndex = 0
        Me.Txt_Ingredients.Text = ""
        '
        'TAX_Country
        '
        Me.TAX_Country.Controls.Add(Me.Panel8)
        Me.TAX_Country.Location = New System.Drawing.Point(4, 22)
        Me.TAX_Country.Name = "TAX_Country"
        Me.TAX_Country.Size = New System.Drawing.Size(673, 102)
        Me.TAX_Country.TabIndex = 3
        Me.TAX_Country.Text = " TAX Structure "
        Me.TAX_Country.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Cmd_Import_Price)
        Me.Panel8.Controls.Add(Me.Cmd_Import_TAX)
        Me.Panel8.Controls.Add(Me.Cmd_Export_TAX)
        Me.Panel8.Controls.Add(Me.lbl_TAX_Message)
        Me.Panel8.Controls.Add(Me.Cbo_TAX_Price_Mode)
        Me.Panel8.Controls.Add(Me.db_TAX2)
        Me.Panel8.Controls.Add(Me.db_TAX1)
        Me.Panel8.Controls.Add(Me.lbl_Price_Mode)
        Me.Panel8.Controls.Add(Me.lbl_TAX2_NAME_value)
        Me.Panel8.Controls.Add(Me.Cmd_FI_TAX_NAME)
        Me.Panel8.Controls.Add(Me.Txt_TAX2_NAME)
        Me.Panel8.Controls.Add(Me.Txt_TAX1_NAME)
        Me.Panel8.Controls.Add(Me.lbl_TAX2_NAME)
        Me.Panel8.Controls.Add(Me.lbl_TAX1_NAME)
        Me.Panel8.Controls.Add(Me.Label39)
        Me.Panel8.Controls.Add(Me.lbl_TAX1_NAME_value)
        Me.Panel8.Location = New System.Drawing.Point(4, 4)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(649, 98)
        Me.Panel8.TabIndex = 0
        '
        'Cmd_Import_Price
        '
        Me.Cmd_Import_Price.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Import_Price.Location = New System.Drawing.Point(306, 51)
        Me.Cmd_Import_Price.Name = "Cmd_Import_Price"
        Me.Cmd_Import_Price.Size = New System.Drawing.Size(100, 36)
        Me.Cmd_Import_Price.TabIndex = 94
        Me.Cmd_Import_Price.Text = "Import Sale P"
        Me.Cmd_Import_Price.UseVisualStyleBackColor = True
        '
        'Cmd_Import_TAX
        '
        Me.Cmd_Import_TAX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Import_TAX.Location = New System.Drawing.Point(205, 52)
        Me.Cmd_Import_TAX.Name = "Cmd_Import_TAX"
        Me.Cmd_Import_TAX.Size = New System.Drawing.Size(95, 36)
        Me.Cmd_Import_TAX.TabIndex = 93
        Me.Cmd_Import_TAX.Text = "Import"
        Me.Cmd_Import_TAX.UseVisualStyleBackColor = True
        '
        'Cmd_Export_TAX
        '
        Me.Cmd_Export_TAX.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Export_TAX.Location = New System.Drawing.Point(205, 9)
        Me.Cmd_Export_TAX.Name = "Cmd_Export_TAX"
        Me.Cmd_Export_TAX.Size = New System.Drawing.Size(95, 36)
        Me.Cmd_Export_TAX.TabIndex = 92
        Me.Cmd_Export_TAX.Text = "Export"
        Me.Cmd_Export_TAX.UseVisualStyleBackColor = True
        '
        'lbl_TAX_Message
        '
        Me.lbl_TAX_Message.BackColor = System.Drawing.Color.Black
        Me.lbl_TAX_Message.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TAX_Message.ForeColor = System.Drawing.Color.Red
        Me.lbl_TAX_Message.Location = New System.Drawing.Point(208, 5)
        Me.lbl_TAX_Message.Name = "lbl_TAX_Message"
        Me.lbl_TAX_Message.Size = New System.Drawing.Size(264, 88)
        Me.lbl_TAX_Message.TabIndex = 91
        Me.lbl_TAX_Message.Text = "TAX Is not Applicable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To make Applicable" & _
    " GoTo Company Information" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lbl_TAX_Message.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_TAX_Message.Visible = False
        '
        'Cbo_TAX_Price_Mode
        '
        Me.Cbo_TAX_Price_Mode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_TAX_Price_Mode.FormattingEnabled = True
        Me.Cbo_TAX_Price_Mode.Location = New System.Drawing.Point(85, 66)
        Me.Cbo_TAX_Price_Mode.Name = "Cbo_TAX_Price_Mode"
        Me.Cbo_TAX_Price_Mode.Size = New System.Drawing.Size(96, 21)
        Me.Cbo_TAX_Price_Mode.TabIndex = 90
        '
        'db_TAX2
        '
        Me.db_TAX2.DecimalPlaces = 2
        Me.db_TAX2.Location = New System.Drawing.Point(85, 37)
        Me.db_TAX2.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.db_TAX2.Name = "db_TAX2"
        Me.db_TAX2.Size = New System.Drawing.Size(96, 20)
        Me.db_TAX2.TabIndex = 89
        Me.db_TAX2.Tag = "Item Rate"
        '
        'db_TAX1
        '
        Me.db_TAX1.DecimalPlaces = 2
        Me.db_TAX1.Location = New System.Drawing.Point(85, 8)
        Me.db_TAX1.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.db_TAX1.Name = "db_TAX1"
        Me.db_TAX1.Size = New System.Drawing.Size(96, 20)
        Me.db_TAX1.TabIndex = 88
        Me.db_TAX1.Tag = "Item Rate"
        '
        'lbl_Price_Mode
        '
        Me.lbl_Price_Mode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Price_Mode.Location = New System.Drawing.Point(2, 69)
        Me.lbl_Price_Mode.Name = "lbl_Price_Mode"
        Me.lbl_Price_Mode.Size = New System.Drawing.Size(84, 14)
        Me.lbl_Price_Mode.TabIndex = 87
        Me.lbl_Price_Mode.Text = "TAX On Price "
        Me.lbl_Price_Mode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TAX2_NAME_value
        '
        Me.lbl_TAX2_NAME_value.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TAX2_NAME_value.Location = New System.Drawing.Point(1, 40)
        Me.lbl_TAX2_NAME_value.Name = "lbl_TAX2_NAME_value"
        Me.lbl_TAX2_NAME_value.Size = New System.Drawing.Size(82, 14)
        Me.lbl_TAX2_NAME_value.TabIndex = 86
        Me.lbl_TAX2_NAME_value.Text = "CGST"
        Me.lbl_TAX2_NAME_value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cmd_FI_TAX_NAME
        '
        Me.Cmd_FI_TAX_NAME.Location = New System.Drawing.Point(522, 65)
        Me.Cmd_FI_TAX_NAME.Name = "Cmd_FI_TAX_NAME"
        Me.Cmd_FI_TAX_NAME.Size = New System.Drawing.Size(107, 23)
        Me.Cmd_FI_TAX_NAME.TabIndex = 85
        Me.Cmd_FI_TAX_NAME.Text = "Update"
        Me.Cmd_FI_TAX_NAME.UseVisualStyleBackColor = True
        '
        'Txt_TAX2_NAME
        '
        Me.Txt_TAX2_NAME.Location = New System.Drawing.Point(523, 41)
        Me.Txt_TAX2_NAME.Name = "Txt_TAX2_NAME"
        Me.Txt_TAX2_NAME.Size = New System.Drawing.Size(105, 20)
        Me.Txt_TAX2_NAME.TabIndex = 84
        Me.Txt_TAX2_NAME.Tag = "Item Unit"
        '
        'Txt_TAX1_NAME
        '
        Me.Txt_TAX1_NAME.Location = New System.Drawing.Point(523, 18)
        Me.Txt_TAX1_NAME.Name = "Txt_TAX1_NAME"
        Me.Txt_TAX1_NAME.Size = New System.Drawing.Size(105, 20)
        Me.Txt_TAX1_NAME.TabIndex = 83
        Me.Txt_TAX1_NAME.Tag = "Item Unit"
        '
        'lbl_TAX2_NAME
        '
        Me.lbl_TAX2_NAME.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TAX2_NAME.Location = New System.Drawing.Point(444, 44)
        Me.lbl_TAX2_NAME.Name = "lbl_TAX2_NAME"
        Me.lbl_TAX2_NAME.Size = New System.Drawing.Size(74, 14)
        Me.lbl_TAX2_NAME.TabIndex = 82
        Me.lbl_TAX2_NAME.Text = "TAX2"
        Me.lbl_TAX2_NAME.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TAX1_NAME
        '
        Me.lbl_TAX1_NAME.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TAX1_NAME.Location = New System.Drawing.Point(444, 22)
        Me.lbl_TAX1_NAME.Name = "lbl_TAX1_NAME"
        Me.lbl_TAX1_NAME.Size = New System.Drawing.Size(74, 14)
        Me.lbl_TAX1_NAME.TabIndex = 81
        Me.lbl_TAX1_NAME.Text = "TAX1"
        Me.lbl_TAX1_NAME.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(528, 3)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(74, 14)
        Me.Label39.TabIndex = 80
        Me.Label39.Text = "TAX Name"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TAX1_NAME_value
        '
        Me.lbl_TAX1_NAME_value.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TAX1_NAME_value.Location = New System.Drawing.Point(1, 11)
        Me.lbl_TAX1_NAME_value.Name = "lbl_TAX1_NAME_value"
        Me.lbl_TAX1_NAME_value.Size = New System.Drawing.Size(82, 14)
        Me.lbl_TAX1_NAME_value.TabIndex = 79
        Me.lbl_TAX1_NAME_value.Text = "GGST"
        Me.lbl_TAX1_NAME_value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MC_SC
        '
        Me.MC_SC.Controls.Add(Me.Panel9)
        Me.MC_SC.Location = New System.Drawing.Point(4, 22)
        Me.MC_SC.Name = "MC_SC"
        Me.MC_SC.Padding = New System.Windows.Forms.Padding(3)
        Me.MC_SC.Size = New System.Drawing.Size(673, 102)
        Me.MC_SC.TabIndex = 4
        Me.MC_SC.Text = "Municipality / Service Charges"
        Me.MC_SC.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Cmd_Import_MC_SC)
        Me.Panel9.Controls.Add(Me.Cmd_Export_MC_SC)
        Me.Panel9.Controls.Add(Me.db_SC_PER)
        Me.Panel9.Controls.Add(Me.db_MC_PER)
        Me.Panel9.Controls.Add(Me.Label38)
        Me.Panel9.Controls.Add(Me.Label40)
        Me.Panel9.Location = New System.Drawing.Point(6, 6)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(661, 96)
        Me.Panel9.TabIndex = 0
        '
        'Cmd_Import_MC_SC
        '
        Me.Cmd_Import_MC_SC.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Import_MC_SC.Location = New System.Drawing.Point(297, 51)
        Me.Cmd_Import_MC_SC.Name = "Cmd_Import_MC_SC"
        Me.Cmd_Import_MC_SC.Size = New System.Drawing.Size(95, 36)
        Me.Cmd_Import_MC_SC.TabIndex = 103
        Me.Cmd_Import_MC_SC.Text = "Import"
        Me.Cmd_Import_MC_SC.UseVisualStyleBackColor = True
        '
        'Cmd_Export_MC_SC
        '
        Me.Cmd_Export_MC_SC.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Export_MC_SC.Location = New System.Drawing.Point(297, 8)
        Me.Cmd_Export_MC_SC.Name = "Cmd_Export_MC_SC"
        Me.Cmd_Export_MC_SC.Size = New System.Drawing.Size(95, 36)
        Me.Cmd_Export_MC_SC.TabIndex = 102
        Me.Cmd_Export_MC_SC.Text = "Export"
        Me.Cmd_Export_MC_SC.UseVisualStyleBackColor = True
        '
        'db_SC_PER
        '
        Me.db_SC_PER.DecimalPlaces = 2
        Me.db_SC_PER.Location = New System.Drawing.Point(156, 47)
        Me.db_SC_PER.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.db_SC_PER.Name = "db_SC_PER"
        Me.db_SC_PER.Size = New System.Drawing.Size(96, 20)
        Me.db_SC_PER.TabIndex = 101
        Me.db_SC_PER.Tag = "Item Rate"
        '
        'db_MC_PER
        '
        Me.db_MC_PER.DecimalPlaces = 2
        Me.db_MC_PER.Location = New System.Drawing.Point(156, 18)
        Me.db_MC_PER.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.db_MC_PER.Name = "db_MC_PER"
        Me.db_MC_PER.Size = New System.Drawing.Size(96, 20)
        Me.db_MC_PER.TabIndex = 100
        Me.db_MC_PER.Tag = "Item Rate"
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(14, 50)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(66, 14)
        Me.Label38.TabIndex = 99
        Me.Label38.Text = "Ser. Ch."
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(9, 21)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(140, 14)
        Me.Label40.TabIndex = 98
        Me.Label40.Text = "Municipality Charges in (%)"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Frm_Itmmast
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.lbl_tran_type)
        Me.Controls.Add(Me.GrpBox_Form_Detial)
        Me.Controls.Add(Me.Pnl_hidden_objects)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.TS_Menu)
        Me.KeyPreview = True
        Me.Name = "Frm_Itmmast"
        Me.Text = "Item Master  Back Office "
        Me.TS_Menu.ResumeLayout(False)
        Me.TS_Menu.PerformLayout()
        Me.Pnl_hidden_objects.ResumeLayout(False)
        Me.Pnl_hidden_objects.PerformLayout()
        Me.GrpBox_Form_Detial.ResumeLayout(False)
        Me.GrpBox_Form_Detial.PerformLayout()
        CType(Me.db_MAX_STK_LEVEL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_MIN_STK_LEVEL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_Max_Allow_Discount_Per, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        CType(Me.db_Item_Cost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_ItemID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_Rate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.FG_Location, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_Ingredients.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.TAX_Country.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.db_TAX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_TAX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MC_SC.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        CType(Me.db_SC_PER, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_MC_PER, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
