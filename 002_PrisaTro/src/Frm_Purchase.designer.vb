Partial Class Frm_Purchase
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Purchase))
        Me.TS_Menu = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.Grp_Header = New System.Windows.Forms.GroupBox()
        Me.Cmd_Minus = New System.Windows.Forms.Button()
        Me.Cmd_Plus = New System.Windows.Forms.Button()
        Me.Cbo_Help_ON = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LBL_Template_Type = New System.Windows.Forms.Label()
        Me.DbCurrConvFac = New System.Windows.Forms.NumericUpDown()
        Me.Pnl_Detail = New System.Windows.Forms.Panel()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tbl_Detail01 = New System.Windows.Forms.TabPage()
        Me.TotalValDisplay = New System.Windows.Forms.NumericUpDown()
        Me.DbBasic_Currency_Amount = New System.Windows.Forms.NumericUpDown()
        Me.DB_Total_VAT_Amount_TEMP = New System.Windows.Forms.NumericUpDown()
        Me.DB_SP_TOTAL_AMOUNT_WITH_VAT = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DB_Total_VAT_Amount2 = New System.Windows.Forms.NumericUpDown()
        Me.DB_Total_VAT_Amount = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DB_Total_Amount_Without_VAT = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Cbo_VAT_Option = New System.Windows.Forms.ComboBox()
        Me.TxtLPONo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FpDiscountAmt = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FpDbDiscount = New System.Windows.Forms.NumericUpDown()
        Me.fpTxtRemark = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cbo_Price_Inclusive_TAX = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtGiRefDate = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtPartyRefNo = New System.Windows.Forms.TextBox()
        Me.Cmd_Create_Modify_Supplier = New System.Windows.Forms.Button()
        Me.Cbo_Party = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtGiRefno = New System.Windows.Forms.TextBox()
        Me.LBL_ACTION = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Pnl_Detail_Buttons = New System.Windows.Forms.Panel()
        Me.Cmd_Delete_Row = New System.Windows.Forms.Button()
        Me.Cmd_Item_Help_Touch = New System.Windows.Forms.Button()
        Me.TS_Menu.SuspendLayout()
        Me.Grp_Header.SuspendLayout()
        CType(Me.DbCurrConvFac, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Detail.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tbl_Detail01.SuspendLayout()
        CType(Me.TotalValDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DbBasic_Currency_Amount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_Total_VAT_Amount_TEMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_SP_TOTAL_AMOUNT_WITH_VAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_Total_VAT_Amount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_Total_VAT_Amount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_Total_Amount_Without_VAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpDiscountAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpDbDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Detail_Buttons.SuspendLayout()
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
        Me.TS_Menu.TabIndex = 2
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
        'Grp_Header
        '
        Me.Grp_Header.Controls.Add(Me.Cmd_Item_Help_Touch)
        Me.Grp_Header.Controls.Add(Me.Cmd_Minus)
        Me.Grp_Header.Controls.Add(Me.Cmd_Plus)
        Me.Grp_Header.Controls.Add(Me.Cbo_Help_ON)
        Me.Grp_Header.Controls.Add(Me.Label14)
        Me.Grp_Header.Controls.Add(Me.LBL_Template_Type)
        Me.Grp_Header.Controls.Add(Me.DbCurrConvFac)
        Me.Grp_Header.Controls.Add(Me.Pnl_Detail)
        Me.Grp_Header.Controls.Add(Me.Cbo_Price_Inclusive_TAX)
        Me.Grp_Header.Controls.Add(Me.Label5)
        Me.Grp_Header.Controls.Add(Me.txtGiRefDate)
        Me.Grp_Header.Controls.Add(Me.Label4)
        Me.Grp_Header.Controls.Add(Me.TxtPartyRefNo)
        Me.Grp_Header.Controls.Add(Me.Cmd_Create_Modify_Supplier)
        Me.Grp_Header.Controls.Add(Me.Cbo_Party)
        Me.Grp_Header.Controls.Add(Me.Label3)
        Me.Grp_Header.Controls.Add(Me.Label2)
        Me.Grp_Header.Controls.Add(Me.TabControl1)
        Me.Grp_Header.Controls.Add(Me.Label1)
        Me.Grp_Header.Controls.Add(Me.txtGiRefno)
        Me.Grp_Header.Controls.Add(Me.LBL_ACTION)
        Me.Grp_Header.Location = New System.Drawing.Point(1, 27)
        Me.Grp_Header.Name = "Grp_Header"
        Me.Grp_Header.Size = New System.Drawing.Size(787, 449)
        Me.Grp_Header.TabIndex = 3
        Me.Grp_Header.TabStop = False
        Me.Grp_Header.Text = "Purchase Detail"
        '
        'Cmd_Minus
        '
        Me.Cmd_Minus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Minus.Location = New System.Drawing.Point(250, 35)
        Me.Cmd_Minus.Name = "Cmd_Minus"
        Me.Cmd_Minus.Size = New System.Drawing.Size(18, 23)
        Me.Cmd_Minus.TabIndex = 45
        Me.Cmd_Minus.Text = "-"
        Me.Cmd_Minus.UseVisualStyleBackColor = True
        '
        'Cmd_Plus
        '
        Me.Cmd_Plus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Plus.Location = New System.Drawing.Point(231, 35)
        Me.Cmd_Plus.Name = "Cmd_Plus"
        Me.Cmd_Plus.Size = New System.Drawing.Size(18, 23)
        Me.Cmd_Plus.TabIndex = 44
        Me.Cmd_Plus.Text = "+"
        Me.Cmd_Plus.UseVisualStyleBackColor = True
        '
        'Cbo_Help_ON
        '
        Me.Cbo_Help_ON.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Help_ON.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Help_ON.FormattingEnabled = True
        Me.Cbo_Help_ON.Location = New System.Drawing.Point(295, 101)
        Me.Cbo_Help_ON.Name = "Cbo_Help_ON"
        Me.Cbo_Help_ON.Size = New System.Drawing.Size(147, 23)
        Me.Cbo_Help_ON.TabIndex = 43
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(226, 103)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 18)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Help On"
        '
        'LBL_Template_Type
        '
        Me.LBL_Template_Type.BackColor = System.Drawing.Color.Black
        Me.LBL_Template_Type.ForeColor = System.Drawing.Color.Khaki
        Me.LBL_Template_Type.Location = New System.Drawing.Point(6, 13)
        Me.LBL_Template_Type.Name = "LBL_Template_Type"
        Me.LBL_Template_Type.Size = New System.Drawing.Size(269, 17)
        Me.LBL_Template_Type.TabIndex = 41
        Me.LBL_Template_Type.Text = "TemplateType"
        Me.LBL_Template_Type.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DbCurrConvFac
        '
        Me.DbCurrConvFac.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbCurrConvFac.Location = New System.Drawing.Point(591, 73)
        Me.DbCurrConvFac.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.DbCurrConvFac.Name = "DbCurrConvFac"
        Me.DbCurrConvFac.Size = New System.Drawing.Size(106, 22)
        Me.DbCurrConvFac.TabIndex = 40
        Me.DbCurrConvFac.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DbCurrConvFac.Visible = False
        '
        'Pnl_Detail
        '
        Me.Pnl_Detail.Controls.Add(Me.TabControl2)
        Me.Pnl_Detail.Location = New System.Drawing.Point(18, 314)
        Me.Pnl_Detail.Name = "Pnl_Detail"
        Me.Pnl_Detail.Size = New System.Drawing.Size(760, 137)
        Me.Pnl_Detail.TabIndex = 34
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tbl_Detail01)
        Me.TabControl2.Location = New System.Drawing.Point(3, 2)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(754, 135)
        Me.TabControl2.TabIndex = 0
        Me.TabControl2.TabStop = False
        '
        'tbl_Detail01
        '
        Me.tbl_Detail01.Controls.Add(Me.TotalValDisplay)
        Me.tbl_Detail01.Controls.Add(Me.DbBasic_Currency_Amount)
        Me.tbl_Detail01.Controls.Add(Me.DB_Total_VAT_Amount_TEMP)
        Me.tbl_Detail01.Controls.Add(Me.DB_SP_TOTAL_AMOUNT_WITH_VAT)
        Me.tbl_Detail01.Controls.Add(Me.Label13)
        Me.tbl_Detail01.Controls.Add(Me.DB_Total_VAT_Amount2)
        Me.tbl_Detail01.Controls.Add(Me.DB_Total_VAT_Amount)
        Me.tbl_Detail01.Controls.Add(Me.Label12)
        Me.tbl_Detail01.Controls.Add(Me.DB_Total_Amount_Without_VAT)
        Me.tbl_Detail01.Controls.Add(Me.Label11)
        Me.tbl_Detail01.Controls.Add(Me.Label10)
        Me.tbl_Detail01.Controls.Add(Me.Cbo_VAT_Option)
        Me.tbl_Detail01.Controls.Add(Me.TxtLPONo)
        Me.tbl_Detail01.Controls.Add(Me.Label9)
        Me.tbl_Detail01.Controls.Add(Me.Label8)
        Me.tbl_Detail01.Controls.Add(Me.FpDiscountAmt)
        Me.tbl_Detail01.Controls.Add(Me.Label7)
        Me.tbl_Detail01.Controls.Add(Me.FpDbDiscount)
        Me.tbl_Detail01.Controls.Add(Me.fpTxtRemark)
        Me.tbl_Detail01.Controls.Add(Me.Label6)
        Me.tbl_Detail01.Location = New System.Drawing.Point(4, 22)
        Me.tbl_Detail01.Name = "tbl_Detail01"
        Me.tbl_Detail01.Padding = New System.Windows.Forms.Padding(3)
        Me.tbl_Detail01.Size = New System.Drawing.Size(746, 109)
        Me.tbl_Detail01.TabIndex = 0
        Me.tbl_Detail01.Text = "Detail"
        Me.tbl_Detail01.UseVisualStyleBackColor = True
        '
        'TotalValDisplay
        '
        Me.TotalValDisplay.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalValDisplay.Location = New System.Drawing.Point(624, 79)
        Me.TotalValDisplay.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.TotalValDisplay.Name = "TotalValDisplay"
        Me.TotalValDisplay.Size = New System.Drawing.Size(106, 22)
        Me.TotalValDisplay.TabIndex = 45
        Me.TotalValDisplay.Visible = False
        '
        'DbBasic_Currency_Amount
        '
        Me.DbBasic_Currency_Amount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbBasic_Currency_Amount.Location = New System.Drawing.Point(624, 62)
        Me.DbBasic_Currency_Amount.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.DbBasic_Currency_Amount.Name = "DbBasic_Currency_Amount"
        Me.DbBasic_Currency_Amount.Size = New System.Drawing.Size(106, 22)
        Me.DbBasic_Currency_Amount.TabIndex = 44
        Me.DbBasic_Currency_Amount.Visible = False
        '
        'DB_Total_VAT_Amount_TEMP
        '
        Me.DB_Total_VAT_Amount_TEMP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Total_VAT_Amount_TEMP.Location = New System.Drawing.Point(592, 34)
        Me.DB_Total_VAT_Amount_TEMP.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.DB_Total_VAT_Amount_TEMP.Name = "DB_Total_VAT_Amount_TEMP"
        Me.DB_Total_VAT_Amount_TEMP.Size = New System.Drawing.Size(106, 22)
        Me.DB_Total_VAT_Amount_TEMP.TabIndex = 43
        Me.DB_Total_VAT_Amount_TEMP.Visible = False
        '
        'DB_SP_TOTAL_AMOUNT_WITH_VAT
        '
        Me.DB_SP_TOTAL_AMOUNT_WITH_VAT.BackColor = System.Drawing.SystemColors.ControlText
        Me.DB_SP_TOTAL_AMOUNT_WITH_VAT.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_SP_TOTAL_AMOUNT_WITH_VAT.ForeColor = System.Drawing.Color.Yellow
        Me.DB_SP_TOTAL_AMOUNT_WITH_VAT.Location = New System.Drawing.Point(371, 80)
        Me.DB_SP_TOTAL_AMOUNT_WITH_VAT.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.DB_SP_TOTAL_AMOUNT_WITH_VAT.Name = "DB_SP_TOTAL_AMOUNT_WITH_VAT"
        Me.DB_SP_TOTAL_AMOUNT_WITH_VAT.ReadOnly = True
        Me.DB_SP_TOTAL_AMOUNT_WITH_VAT.Size = New System.Drawing.Size(106, 26)
        Me.DB_SP_TOTAL_AMOUNT_WITH_VAT.TabIndex = 42
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(229, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(133, 18)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "Amount W/T VAT"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DB_Total_VAT_Amount2
        '
        Me.DB_Total_VAT_Amount2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Total_VAT_Amount2.Location = New System.Drawing.Point(480, 56)
        Me.DB_Total_VAT_Amount2.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.DB_Total_VAT_Amount2.Name = "DB_Total_VAT_Amount2"
        Me.DB_Total_VAT_Amount2.Size = New System.Drawing.Size(106, 22)
        Me.DB_Total_VAT_Amount2.TabIndex = 40
        '
        'DB_Total_VAT_Amount
        '
        Me.DB_Total_VAT_Amount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Total_VAT_Amount.Location = New System.Drawing.Point(371, 56)
        Me.DB_Total_VAT_Amount.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.DB_Total_VAT_Amount.Name = "DB_Total_VAT_Amount"
        Me.DB_Total_VAT_Amount.ReadOnly = True
        Me.DB_Total_VAT_Amount.Size = New System.Drawing.Size(106, 22)
        Me.DB_Total_VAT_Amount.TabIndex = 39
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(227, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(135, 18)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "VAT Amt"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DB_Total_Amount_Without_VAT
        '
        Me.DB_Total_Amount_Without_VAT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Total_Amount_Without_VAT.Location = New System.Drawing.Point(371, 32)
        Me.DB_Total_Amount_Without_VAT.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.DB_Total_Amount_Without_VAT.Name = "DB_Total_Amount_Without_VAT"
        Me.DB_Total_Amount_Without_VAT.ReadOnly = True
        Me.DB_Total_Amount_Without_VAT.Size = New System.Drawing.Size(106, 22)
        Me.DB_Total_Amount_Without_VAT.TabIndex = 37
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(239, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(123, 18)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Amount W/O VAT"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(248, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(114, 18)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "VAT Option"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_VAT_Option
        '
        Me.Cbo_VAT_Option.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_VAT_Option.FormattingEnabled = True
        Me.Cbo_VAT_Option.Location = New System.Drawing.Point(371, 2)
        Me.Cbo_VAT_Option.Name = "Cbo_VAT_Option"
        Me.Cbo_VAT_Option.Size = New System.Drawing.Size(147, 27)
        Me.Cbo_VAT_Option.TabIndex = 34
        '
        'TxtLPONo
        '
        Me.TxtLPONo.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLPONo.Location = New System.Drawing.Point(593, 4)
        Me.TxtLPONo.MaxLength = 25
        Me.TxtLPONo.Name = "TxtLPONo"
        Me.TxtLPONo.Size = New System.Drawing.Size(150, 25)
        Me.TxtLPONo.TabIndex = 31
        Me.TxtLPONo.Tag = "Item Code"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(525, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 18)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "LPO no"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(1, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 18)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Disc Amt"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FpDiscountAmt
        '
        Me.FpDiscountAmt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FpDiscountAmt.Location = New System.Drawing.Point(76, 64)
        Me.FpDiscountAmt.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.FpDiscountAmt.Name = "FpDiscountAmt"
        Me.FpDiscountAmt.Size = New System.Drawing.Size(106, 22)
        Me.FpDiscountAmt.TabIndex = 28
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 18)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Disc(%)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FpDbDiscount
        '
        Me.FpDbDiscount.DecimalPlaces = 2
        Me.FpDbDiscount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FpDbDiscount.Location = New System.Drawing.Point(76, 36)
        Me.FpDbDiscount.Name = "FpDbDiscount"
        Me.FpDbDiscount.Size = New System.Drawing.Size(106, 22)
        Me.FpDbDiscount.TabIndex = 26
        '
        'fpTxtRemark
        '
        Me.fpTxtRemark.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpTxtRemark.Location = New System.Drawing.Point(76, 4)
        Me.fpTxtRemark.MaxLength = 25
        Me.fpTxtRemark.Name = "fpTxtRemark"
        Me.fpTxtRemark.Size = New System.Drawing.Size(161, 25)
        Me.fpTxtRemark.TabIndex = 25
        Me.fpTxtRemark.Tag = "Item Code"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 18)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Remark"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_Price_Inclusive_TAX
        '
        Me.Cbo_Price_Inclusive_TAX.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Price_Inclusive_TAX.FormattingEnabled = True
        Me.Cbo_Price_Inclusive_TAX.Location = New System.Drawing.Point(438, 66)
        Me.Cbo_Price_Inclusive_TAX.Name = "Cbo_Price_Inclusive_TAX"
        Me.Cbo_Price_Inclusive_TAX.Size = New System.Drawing.Size(147, 27)
        Me.Cbo_Price_Inclusive_TAX.TabIndex = 33
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(273, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(146, 18)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Price Inclusive TAX"
        '
        'txtGiRefDate
        '
        Me.txtGiRefDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGiRefDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.txtGiRefDate.Location = New System.Drawing.Point(325, 35)
        Me.txtGiRefDate.Name = "txtGiRefDate"
        Me.txtGiRefDate.Size = New System.Drawing.Size(91, 22)
        Me.txtGiRefDate.TabIndex = 31
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 18)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Party Ref."
        '
        'TxtPartyRefNo
        '
        Me.TxtPartyRefNo.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPartyRefNo.Location = New System.Drawing.Point(93, 66)
        Me.TxtPartyRefNo.MaxLength = 25
        Me.TxtPartyRefNo.Name = "TxtPartyRefNo"
        Me.TxtPartyRefNo.Size = New System.Drawing.Size(177, 25)
        Me.TxtPartyRefNo.TabIndex = 29
        Me.TxtPartyRefNo.Tag = "Item Code"
        '
        'Cmd_Create_Modify_Supplier
        '
        Me.Cmd_Create_Modify_Supplier.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Create_Modify_Supplier.Location = New System.Drawing.Point(744, 32)
        Me.Cmd_Create_Modify_Supplier.Name = "Cmd_Create_Modify_Supplier"
        Me.Cmd_Create_Modify_Supplier.Size = New System.Drawing.Size(36, 29)
        Me.Cmd_Create_Modify_Supplier.TabIndex = 28
        Me.Cmd_Create_Modify_Supplier.Text = ".."
        Me.Cmd_Create_Modify_Supplier.UseVisualStyleBackColor = True
        '
        'Cbo_Party
        '
        Me.Cbo_Party.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Party.FormattingEnabled = True
        Me.Cbo_Party.Location = New System.Drawing.Point(487, 33)
        Me.Cbo_Party.Name = "Cbo_Party"
        Me.Cbo_Party.Size = New System.Drawing.Size(255, 27)
        Me.Cbo_Party.TabIndex = 27
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(419, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 18)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Supplier"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(271, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 18)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Date :"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(15, 101)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(772, 210)
        Me.TabControl1.TabIndex = 24
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Fg1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(764, 184)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Item Detail"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Fg1
        '
        Me.Fg1.ColumnInfo = resources.GetString("Fg1.ColumnInfo")
        Me.Fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Fg1.ExtendLastCol = True
        Me.Fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.Fg1.Location = New System.Drawing.Point(3, 3)
        Me.Fg1.Name = "Fg1"
        Me.Fg1.Rows.Count = 10
        Me.Fg1.Rows.DefaultSize = 17
        Me.Fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.Fg1.Size = New System.Drawing.Size(758, 178)
        Me.Fg1.StyleInfo = resources.GetString("Fg1.StyleInfo")
        Me.Fg1.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 18)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Ref. No."
        '
        'txtGiRefno
        '
        Me.txtGiRefno.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGiRefno.Location = New System.Drawing.Point(93, 36)
        Me.txtGiRefno.MaxLength = 25
        Me.txtGiRefno.Name = "txtGiRefno"
        Me.txtGiRefno.Size = New System.Drawing.Size(137, 25)
        Me.txtGiRefno.TabIndex = 22
        Me.txtGiRefno.Tag = "Item Code"
        '
        'LBL_ACTION
        '
        Me.LBL_ACTION.BackColor = System.Drawing.Color.Black
        Me.LBL_ACTION.ForeColor = System.Drawing.Color.Khaki
        Me.LBL_ACTION.Location = New System.Drawing.Point(298, 12)
        Me.LBL_ACTION.Name = "LBL_ACTION"
        Me.LBL_ACTION.Size = New System.Drawing.Size(269, 17)
        Me.LBL_ACTION.TabIndex = 21
        Me.LBL_ACTION.Text = "ACTION"
        Me.LBL_ACTION.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(6, 482)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(450, 34)
        Me.FlowLayoutPanel1.TabIndex = 8
        '
        'Pnl_Detail_Buttons
        '
        Me.Pnl_Detail_Buttons.Controls.Add(Me.Cmd_Delete_Row)
        Me.Pnl_Detail_Buttons.Location = New System.Drawing.Point(478, 482)
        Me.Pnl_Detail_Buttons.Name = "Pnl_Detail_Buttons"
        Me.Pnl_Detail_Buttons.Size = New System.Drawing.Size(298, 41)
        Me.Pnl_Detail_Buttons.TabIndex = 9
        '
        'Cmd_Delete_Row
        '
        Me.Cmd_Delete_Row.Location = New System.Drawing.Point(174, 4)
        Me.Cmd_Delete_Row.Name = "Cmd_Delete_Row"
        Me.Cmd_Delete_Row.Size = New System.Drawing.Size(104, 30)
        Me.Cmd_Delete_Row.TabIndex = 0
        Me.Cmd_Delete_Row.Text = "Delete Row"
        Me.Cmd_Delete_Row.UseVisualStyleBackColor = True
        '
        'Cmd_Item_Help_Touch
        '
        Me.Cmd_Item_Help_Touch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Item_Help_Touch.Location = New System.Drawing.Point(91, 94)
        Me.Cmd_Item_Help_Touch.Name = "Cmd_Item_Help_Touch"
        Me.Cmd_Item_Help_Touch.Size = New System.Drawing.Size(79, 26)
        Me.Cmd_Item_Help_Touch.TabIndex = 46
        Me.Cmd_Item_Help_Touch.Text = "Item Help"
        Me.Cmd_Item_Help_Touch.UseVisualStyleBackColor = False
        '
        'Frm_Purchase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.Pnl_Detail_Buttons)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Grp_Header)
        Me.Controls.Add(Me.TS_Menu)
        Me.Name = "Frm_Purchase"
        Me.Text = "Purchase"
        Me.TS_Menu.ResumeLayout(False)
        Me.TS_Menu.PerformLayout()
        Me.Grp_Header.ResumeLayout(False)
        Me.Grp_Header.PerformLayout()
        CType(Me.DbCurrConvFac, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Detail.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.tbl_Detail01.ResumeLayout(False)
        Me.tbl_Detail01.PerformLayout()
        CType(Me.TotalValDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DbBasic_Currency_Amount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_Total_VAT_Amount_TEMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_SP_TOTAL_AMOUNT_WITH_VAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_Total_VAT_Amount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_Total_VAT_Amount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_Total_Amount_Without_VAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpDiscountAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpDbDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Detail_Buttons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
