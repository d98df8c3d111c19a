Partial Class Frm_FI_POS_Configuration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FI_POS_Configuration))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Cbo_Generate_Sale_Invoice = New System.Windows.Forms.ComboBox()
        Me.Cbo_Item_Consumption = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Cbo_Sale_Template_Code = New System.Windows.Forms.ComboBox()
        Me.Cbo_curr_code = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Db_Conv_Fac = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Cbo_COST_CODE = New System.Windows.Forms.ComboBox()
        Me.Cbo_Branch_code = New System.Windows.Forms.ComboBox()
        Me.Cbo_Party_Cd = New System.Windows.Forms.ComboBox()
        Me.Cbo_Ixbevo_Loc_Code = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_Pos_Loc_Code = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Cbo_Credit_to_STAFF = New System.Windows.Forms.ComboBox()
        Me.Cbo_Credit_to_DRIVERTH = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Cbo_Credit_to_DELIVERY = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Cbo_Credit_to_COUNTER = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Cbo_Credit_to_DINEIN = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Cbo_Credit_to_CORPORATE = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Cbo_Credit_to = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Cbo_FI_Sale_Template_Code = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY07 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY06 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY05 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY04 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY03 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY02 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY01 = New System.Windows.Forms.ComboBox()
        Me.lbl_PAY07 = New System.Windows.Forms.Label()
        Me.lbl_PAY06 = New System.Windows.Forms.Label()
        Me.lbl_PAY05 = New System.Windows.Forms.Label()
        Me.lbl_PAY04 = New System.Windows.Forms.Label()
        Me.lbl_PAY03 = New System.Windows.Forms.Label()
        Me.lbl_PAY02 = New System.Windows.Forms.Label()
        Me.lbl_PAY01 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Txt_Item_Cd = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CBO_PAY15 = New System.Windows.Forms.ComboBox()
        Me.lbl_PAY15 = New System.Windows.Forms.Label()
        Me.CBO_PAY14 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY13 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY12 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY11 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY10 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY09 = New System.Windows.Forms.ComboBox()
        Me.CBO_PAY08 = New System.Windows.Forms.ComboBox()
        Me.lbl_PAY14 = New System.Windows.Forms.Label()
        Me.lbl_PAY13 = New System.Windows.Forms.Label()
        Me.lbl_PAY12 = New System.Windows.Forms.Label()
        Me.lbl_PAY11 = New System.Windows.Forms.Label()
        Me.lbl_PAY10 = New System.Windows.Forms.Label()
        Me.lbl_PAY09 = New System.Windows.Forms.Label()
        Me.lbl_PAY08 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cbo_Debit_to_PURCAHSE = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Cbo_Purchase_Template_Code = New System.Windows.Forms.ComboBox()
        Me.Cbo_curr_code_PURCHASE = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Db_Conv_Fac_PURCHASE = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Cbo_COST_CODE_PURCHASE = New System.Windows.Forms.ComboBox()
        Me.Cbo_Branch_code_PURCHASE = New System.Windows.Forms.ComboBox()
        Me.Cbo_Party_Cd_PURCHASE = New System.Windows.Forms.ComboBox()
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Cbo_Credit_to_PURCAHSE_RETURN = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Cbo_Purchase_Return_Template_Code = New System.Windows.Forms.ComboBox()
        Me.Cbo_curr_code_PURCHASE_RETURN = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Db_Conv_Fac_PURCHASE_RETURN = New System.Windows.Forms.NumericUpDown()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Cbo_COST_CODE_PURCHASE_RETURN = New System.Windows.Forms.ComboBox()
        Me.Cbo_Branch_code_PURCHASE_RETURN = New System.Windows.Forms.ComboBox()
        Me.Cbo_Party_Cd_PURCHASE_RETURN = New System.Windows.Forms.ComboBox()
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE_RETURN = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.MB_Cmd_Process = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.MB_Cmd_Delete = New ThinkSoftLib001.ThinkSoftLib001()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Cmd_Location_Department_Wise_Inventory_location = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Db_Conv_Fac, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Db_Conv_Fac_PURCHASE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.Db_Conv_Fac_PURCHASE_RETURN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.fg1)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 285)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(777, 147)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "0,0,0,0,0,85,Columns:"
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(3, 16)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(771, 128)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(4, -5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(777, 300)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(3, 9)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(771, 285)
        Me.TabControl1.TabIndex = 49
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.Cmd_Location_Department_Wise_Inventory_location)
        Me.TabPage1.Controls.Add(Me.Cbo_Generate_Sale_Invoice)
        Me.TabPage1.Controls.Add(Me.Cbo_Item_Consumption)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Cbo_Sale_Template_Code)
        Me.TabPage1.Controls.Add(Me.Cbo_curr_code)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Db_Conv_Fac)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Cbo_COST_CODE)
        Me.TabPage1.Controls.Add(Me.Cbo_Branch_code)
        Me.TabPage1.Controls.Add(Me.Cbo_Party_Cd)
        Me.TabPage1.Controls.Add(Me.Cbo_Ixbevo_Loc_Code)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Txt_Pos_Loc_Code)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(763, 259)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "DO Configuration"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Cbo_Generate_Sale_Invoice
        '
        Me.Cbo_Generate_Sale_Invoice.FormattingEnabled = True
        Me.Cbo_Generate_Sale_Invoice.Location = New System.Drawing.Point(669, 38)
        Me.Cbo_Generate_Sale_Invoice.Name = "Cbo_Generate_Sale_Invoice"
        Me.Cbo_Generate_Sale_Invoice.Size = New System.Drawing.Size(88, 21)
        Me.Cbo_Generate_Sale_Invoice.TabIndex = 68
        '
        'Cbo_Item_Consumption
        '
        Me.Cbo_Item_Consumption.FormattingEnabled = True
        Me.Cbo_Item_Consumption.Location = New System.Drawing.Point(669, 15)
        Me.Cbo_Item_Consumption.Name = "Cbo_Item_Consumption"
        Me.Cbo_Item_Consumption.Size = New System.Drawing.Size(88, 21)
        Me.Cbo_Item_Consumption.TabIndex = 67
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(479, 39)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(152, 16)
        Me.Label20.TabIndex = 66
        Me.Label20.Text = "Process For Sale Invoice"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(479, 17)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(188, 16)
        Me.Label19.TabIndex = 65
        Me.Label19.Text = "Process For Item Consumption"
        '
        'Cbo_Sale_Template_Code
        '
        Me.Cbo_Sale_Template_Code.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Sale_Template_Code.FormattingEnabled = True
        Me.Cbo_Sale_Template_Code.Location = New System.Drawing.Point(130, 42)
        Me.Cbo_Sale_Template_Code.Name = "Cbo_Sale_Template_Code"
        Me.Cbo_Sale_Template_Code.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Sale_Template_Code.TabIndex = 55
        '
        'Cbo_curr_code
        '
        Me.Cbo_curr_code.FormattingEnabled = True
        Me.Cbo_curr_code.Location = New System.Drawing.Point(130, 155)
        Me.Cbo_curr_code.Name = "Cbo_curr_code"
        Me.Cbo_curr_code.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_curr_code.TabIndex = 64
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 160)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 63
        Me.Label9.Text = "Currency"
        '
        'Db_Conv_Fac
        '
        Me.Db_Conv_Fac.Location = New System.Drawing.Point(130, 179)
        Me.Db_Conv_Fac.Name = "Db_Conv_Fac"
        Me.Db_Conv_Fac.Size = New System.Drawing.Size(345, 20)
        Me.Db_Conv_Fac.TabIndex = 62
        Me.Db_Conv_Fac.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 180)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 16)
        Me.Label8.TabIndex = 61
        Me.Label8.Text = "Conversion Factor"
        '
        'Cbo_COST_CODE
        '
        Me.Cbo_COST_CODE.FormattingEnabled = True
        Me.Cbo_COST_CODE.Location = New System.Drawing.Point(130, 132)
        Me.Cbo_COST_CODE.Name = "Cbo_COST_CODE"
        Me.Cbo_COST_CODE.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_COST_CODE.TabIndex = 60
        '
        'Cbo_Branch_code
        '
        Me.Cbo_Branch_code.FormattingEnabled = True
        Me.Cbo_Branch_code.Location = New System.Drawing.Point(130, 109)
        Me.Cbo_Branch_code.Name = "Cbo_Branch_code"
        Me.Cbo_Branch_code.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Branch_code.TabIndex = 59
        '
        'Cbo_Party_Cd
        '
        Me.Cbo_Party_Cd.FormattingEnabled = True
        Me.Cbo_Party_Cd.Location = New System.Drawing.Point(130, 86)
        Me.Cbo_Party_Cd.Name = "Cbo_Party_Cd"
        Me.Cbo_Party_Cd.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Party_Cd.TabIndex = 57
        '
        'Cbo_Ixbevo_Loc_Code
        '
        Me.Cbo_Ixbevo_Loc_Code.FormattingEnabled = True
        Me.Cbo_Ixbevo_Loc_Code.Location = New System.Drawing.Point(130, 64)
        Me.Cbo_Ixbevo_Loc_Code.Name = "Cbo_Ixbevo_Loc_Code"
        Me.Cbo_Ixbevo_Loc_Code.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Ixbevo_Loc_Code.TabIndex = 56
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 136)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 16)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "Cost Centre"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 115)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 16)
        Me.Label6.TabIndex = 53
        Me.Label6.Text = "Branch"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 16)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "Customer Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Inventory Location"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 16)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "DO Template"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "POS Location"
        '
        'Txt_Pos_Loc_Code
        '
        Me.Txt_Pos_Loc_Code.Location = New System.Drawing.Point(130, 21)
        Me.Txt_Pos_Loc_Code.Name = "Txt_Pos_Loc_Code"
        Me.Txt_Pos_Loc_Code.Size = New System.Drawing.Size(345, 20)
        Me.Txt_Pos_Loc_Code.TabIndex = 13
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.Cbo_Credit_to_STAFF)
        Me.TabPage2.Controls.Add(Me.Cbo_Credit_to_DRIVERTH)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Cbo_Credit_to_DELIVERY)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.Cbo_Credit_to_COUNTER)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Cbo_Credit_to_DINEIN)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Cbo_Credit_to_CORPORATE)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Cbo_Credit_to)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.Cbo_FI_Sale_Template_Code)
        Me.TabPage2.Controls.Add(Me.CBO_PAY07)
        Me.TabPage2.Controls.Add(Me.CBO_PAY06)
        Me.TabPage2.Controls.Add(Me.CBO_PAY05)
        Me.TabPage2.Controls.Add(Me.CBO_PAY04)
        Me.TabPage2.Controls.Add(Me.CBO_PAY03)
        Me.TabPage2.Controls.Add(Me.CBO_PAY02)
        Me.TabPage2.Controls.Add(Me.CBO_PAY01)
        Me.TabPage2.Controls.Add(Me.lbl_PAY07)
        Me.TabPage2.Controls.Add(Me.lbl_PAY06)
        Me.TabPage2.Controls.Add(Me.lbl_PAY05)
        Me.TabPage2.Controls.Add(Me.lbl_PAY04)
        Me.TabPage2.Controls.Add(Me.lbl_PAY03)
        Me.TabPage2.Controls.Add(Me.lbl_PAY02)
        Me.TabPage2.Controls.Add(Me.lbl_PAY01)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Txt_Item_Cd)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(763, 259)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Sale Configuration 01"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Cbo_Credit_to_STAFF
        '
        Me.Cbo_Credit_to_STAFF.FormattingEnabled = True
        Me.Cbo_Credit_to_STAFF.Location = New System.Drawing.Point(526, 215)
        Me.Cbo_Credit_to_STAFF.Name = "Cbo_Credit_to_STAFF"
        Me.Cbo_Credit_to_STAFF.Size = New System.Drawing.Size(229, 21)
        Me.Cbo_Credit_to_STAFF.TabIndex = 80
        '
        'Cbo_Credit_to_DRIVERTH
        '
        Me.Cbo_Credit_to_DRIVERTH.FormattingEnabled = True
        Me.Cbo_Credit_to_DRIVERTH.Location = New System.Drawing.Point(526, 176)
        Me.Cbo_Credit_to_DRIVERTH.Name = "Cbo_Credit_to_DRIVERTH"
        Me.Cbo_Credit_to_DRIVERTH.Size = New System.Drawing.Size(229, 21)
        Me.Cbo_Credit_to_DRIVERTH.TabIndex = 79
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(526, 160)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(169, 14)
        Me.Label25.TabIndex = 78
        Me.Label25.Text = "Credit TO FOR DRIVER THROUGH"
        '
        'Cbo_Credit_to_DELIVERY
        '
        Me.Cbo_Credit_to_DELIVERY.FormattingEnabled = True
        Me.Cbo_Credit_to_DELIVERY.Location = New System.Drawing.Point(527, 96)
        Me.Cbo_Credit_to_DELIVERY.Name = "Cbo_Credit_to_DELIVERY"
        Me.Cbo_Credit_to_DELIVERY.Size = New System.Drawing.Size(229, 21)
        Me.Cbo_Credit_to_DELIVERY.TabIndex = 77
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(527, 80)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(129, 14)
        Me.Label24.TabIndex = 76
        Me.Label24.Text = "Credit TO FOR DELIVERY"
        '
        'Cbo_Credit_to_COUNTER
        '
        Me.Cbo_Credit_to_COUNTER.FormattingEnabled = True
        Me.Cbo_Credit_to_COUNTER.Location = New System.Drawing.Point(526, 56)
        Me.Cbo_Credit_to_COUNTER.Name = "Cbo_Credit_to_COUNTER"
        Me.Cbo_Credit_to_COUNTER.Size = New System.Drawing.Size(229, 21)
        Me.Cbo_Credit_to_COUNTER.TabIndex = 75
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(526, 41)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(189, 14)
        Me.Label23.TabIndex = 74
        Me.Label23.Text = "Credit TO FOR COUNTER/TAKEAWAY"
        '
        'Cbo_Credit_to_DINEIN
        '
        Me.Cbo_Credit_to_DINEIN.FormattingEnabled = True
        Me.Cbo_Credit_to_DINEIN.Location = New System.Drawing.Point(527, 18)
        Me.Cbo_Credit_to_DINEIN.Name = "Cbo_Credit_to_DINEIN"
        Me.Cbo_Credit_to_DINEIN.Size = New System.Drawing.Size(229, 21)
        Me.Cbo_Credit_to_DINEIN.TabIndex = 73
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(528, 3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(110, 14)
        Me.Label22.TabIndex = 72
        Me.Label22.Text = "Credit TO FOR DINEIN"
        '
        'Cbo_Credit_to_CORPORATE
        '
        Me.Cbo_Credit_to_CORPORATE.FormattingEnabled = True
        Me.Cbo_Credit_to_CORPORATE.Location = New System.Drawing.Point(526, 135)
        Me.Cbo_Credit_to_CORPORATE.Name = "Cbo_Credit_to_CORPORATE"
        Me.Cbo_Credit_to_CORPORATE.Size = New System.Drawing.Size(229, 21)
        Me.Cbo_Credit_to_CORPORATE.TabIndex = 71
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(526, 120)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(127, 14)
        Me.Label21.TabIndex = 70
        Me.Label21.Text = "Credit TO FOR Corporate"
        '
        'Cbo_Credit_to
        '
        Me.Cbo_Credit_to.FormattingEnabled = True
        Me.Cbo_Credit_to.Location = New System.Drawing.Point(354, 232)
        Me.Cbo_Credit_to.Name = "Cbo_Credit_to"
        Me.Cbo_Credit_to.Size = New System.Drawing.Size(156, 21)
        Me.Cbo_Credit_to.TabIndex = 69
        Me.Cbo_Credit_to.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(526, 198)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 14)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "Credit TO FOR STAFF"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(6, 39)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(97, 16)
        Me.Label18.TabIndex = 67
        Me.Label18.Text = "Sales Template"
        '
        'Cbo_FI_Sale_Template_Code
        '
        Me.Cbo_FI_Sale_Template_Code.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_FI_Sale_Template_Code.FormattingEnabled = True
        Me.Cbo_FI_Sale_Template_Code.Location = New System.Drawing.Point(152, 36)
        Me.Cbo_FI_Sale_Template_Code.Name = "Cbo_FI_Sale_Template_Code"
        Me.Cbo_FI_Sale_Template_Code.Size = New System.Drawing.Size(370, 21)
        Me.Cbo_FI_Sale_Template_Code.TabIndex = 66
        '
        'CBO_PAY07
        '
        Me.CBO_PAY07.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY07.FormattingEnabled = True
        Me.CBO_PAY07.Location = New System.Drawing.Point(152, 190)
        Me.CBO_PAY07.Name = "CBO_PAY07"
        Me.CBO_PAY07.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY07.TabIndex = 65
        '
        'CBO_PAY06
        '
        Me.CBO_PAY06.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY06.FormattingEnabled = True
        Me.CBO_PAY06.Location = New System.Drawing.Point(152, 168)
        Me.CBO_PAY06.Name = "CBO_PAY06"
        Me.CBO_PAY06.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY06.TabIndex = 64
        '
        'CBO_PAY05
        '
        Me.CBO_PAY05.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY05.FormattingEnabled = True
        Me.CBO_PAY05.Location = New System.Drawing.Point(152, 146)
        Me.CBO_PAY05.Name = "CBO_PAY05"
        Me.CBO_PAY05.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY05.TabIndex = 63
        '
        'CBO_PAY04
        '
        Me.CBO_PAY04.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY04.FormattingEnabled = True
        Me.CBO_PAY04.Location = New System.Drawing.Point(152, 124)
        Me.CBO_PAY04.Name = "CBO_PAY04"
        Me.CBO_PAY04.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY04.TabIndex = 62
        '
        'CBO_PAY03
        '
        Me.CBO_PAY03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY03.FormattingEnabled = True
        Me.CBO_PAY03.Location = New System.Drawing.Point(152, 102)
        Me.CBO_PAY03.Name = "CBO_PAY03"
        Me.CBO_PAY03.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY03.TabIndex = 61
        '
        'CBO_PAY02
        '
        Me.CBO_PAY02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY02.FormattingEnabled = True
        Me.CBO_PAY02.Location = New System.Drawing.Point(152, 80)
        Me.CBO_PAY02.Name = "CBO_PAY02"
        Me.CBO_PAY02.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY02.TabIndex = 60
        '
        'CBO_PAY01
        '
        Me.CBO_PAY01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY01.FormattingEnabled = True
        Me.CBO_PAY01.Location = New System.Drawing.Point(152, 58)
        Me.CBO_PAY01.Name = "CBO_PAY01"
        Me.CBO_PAY01.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY01.TabIndex = 59
        '
        'lbl_PAY07
        '
        Me.lbl_PAY07.AutoSize = True
        Me.lbl_PAY07.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY07.Location = New System.Drawing.Point(6, 191)
        Me.lbl_PAY07.Name = "lbl_PAY07"
        Me.lbl_PAY07.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY07.TabIndex = 58
        Me.lbl_PAY07.Text = "Payment Type 07 Link"
        '
        'lbl_PAY06
        '
        Me.lbl_PAY06.AutoSize = True
        Me.lbl_PAY06.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY06.Location = New System.Drawing.Point(6, 169)
        Me.lbl_PAY06.Name = "lbl_PAY06"
        Me.lbl_PAY06.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY06.TabIndex = 57
        Me.lbl_PAY06.Text = "Payment Type 06 Link"
        '
        'lbl_PAY05
        '
        Me.lbl_PAY05.AutoSize = True
        Me.lbl_PAY05.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY05.Location = New System.Drawing.Point(6, 146)
        Me.lbl_PAY05.Name = "lbl_PAY05"
        Me.lbl_PAY05.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY05.TabIndex = 56
        Me.lbl_PAY05.Text = "Payment Type 05 Link"
        '
        'lbl_PAY04
        '
        Me.lbl_PAY04.AutoSize = True
        Me.lbl_PAY04.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY04.Location = New System.Drawing.Point(6, 126)
        Me.lbl_PAY04.Name = "lbl_PAY04"
        Me.lbl_PAY04.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY04.TabIndex = 55
        Me.lbl_PAY04.Text = "Payment Type 04 Link"
        '
        'lbl_PAY03
        '
        Me.lbl_PAY03.AutoSize = True
        Me.lbl_PAY03.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY03.Location = New System.Drawing.Point(6, 106)
        Me.lbl_PAY03.Name = "lbl_PAY03"
        Me.lbl_PAY03.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY03.TabIndex = 54
        Me.lbl_PAY03.Text = "Payment Type 03 Link"
        '
        'lbl_PAY02
        '
        Me.lbl_PAY02.AutoSize = True
        Me.lbl_PAY02.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY02.Location = New System.Drawing.Point(6, 83)
        Me.lbl_PAY02.Name = "lbl_PAY02"
        Me.lbl_PAY02.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY02.TabIndex = 53
        Me.lbl_PAY02.Text = "Payment Type 02 Link"
        '
        'lbl_PAY01
        '
        Me.lbl_PAY01.AutoSize = True
        Me.lbl_PAY01.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY01.Location = New System.Drawing.Point(6, 60)
        Me.lbl_PAY01.Name = "lbl_PAY01"
        Me.lbl_PAY01.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY01.TabIndex = 52
        Me.lbl_PAY01.Text = "Payment Type 01 Link"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(113, 16)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "Service Item Code"
        '
        'Txt_Item_Cd
        '
        Me.Txt_Item_Cd.Location = New System.Drawing.Point(152, 15)
        Me.Txt_Item_Cd.Name = "Txt_Item_Cd"
        Me.Txt_Item_Cd.Size = New System.Drawing.Size(370, 20)
        Me.Txt_Item_Cd.TabIndex = 50
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(763, 259)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Sale Configuration 02"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.CBO_PAY15)
        Me.Panel1.Controls.Add(Me.lbl_PAY15)
        Me.Panel1.Controls.Add(Me.CBO_PAY14)
        Me.Panel1.Controls.Add(Me.CBO_PAY13)
        Me.Panel1.Controls.Add(Me.CBO_PAY12)
        Me.Panel1.Controls.Add(Me.CBO_PAY11)
        Me.Panel1.Controls.Add(Me.CBO_PAY10)
        Me.Panel1.Controls.Add(Me.CBO_PAY09)
        Me.Panel1.Controls.Add(Me.CBO_PAY08)
        Me.Panel1.Controls.Add(Me.lbl_PAY14)
        Me.Panel1.Controls.Add(Me.lbl_PAY13)
        Me.Panel1.Controls.Add(Me.lbl_PAY12)
        Me.Panel1.Controls.Add(Me.lbl_PAY11)
        Me.Panel1.Controls.Add(Me.lbl_PAY10)
        Me.Panel1.Controls.Add(Me.lbl_PAY09)
        Me.Panel1.Controls.Add(Me.lbl_PAY08)
        Me.Panel1.Location = New System.Drawing.Point(5, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(755, 250)
        Me.Panel1.TabIndex = 0
        '
        'CBO_PAY15
        '
        Me.CBO_PAY15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY15.FormattingEnabled = True
        Me.CBO_PAY15.Location = New System.Drawing.Point(149, 167)
        Me.CBO_PAY15.Name = "CBO_PAY15"
        Me.CBO_PAY15.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY15.TabIndex = 81
        '
        'lbl_PAY15
        '
        Me.lbl_PAY15.AutoSize = True
        Me.lbl_PAY15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY15.Location = New System.Drawing.Point(3, 168)
        Me.lbl_PAY15.Name = "lbl_PAY15"
        Me.lbl_PAY15.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY15.TabIndex = 80
        Me.lbl_PAY15.Text = "Payment Type 15 Link"
        '
        'CBO_PAY14
        '
        Me.CBO_PAY14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY14.FormattingEnabled = True
        Me.CBO_PAY14.Location = New System.Drawing.Point(149, 144)
        Me.CBO_PAY14.Name = "CBO_PAY14"
        Me.CBO_PAY14.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY14.TabIndex = 79
        '
        'CBO_PAY13
        '
        Me.CBO_PAY13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY13.FormattingEnabled = True
        Me.CBO_PAY13.Location = New System.Drawing.Point(149, 122)
        Me.CBO_PAY13.Name = "CBO_PAY13"
        Me.CBO_PAY13.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY13.TabIndex = 78
        '
        'CBO_PAY12
        '
        Me.CBO_PAY12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY12.FormattingEnabled = True
        Me.CBO_PAY12.Location = New System.Drawing.Point(149, 100)
        Me.CBO_PAY12.Name = "CBO_PAY12"
        Me.CBO_PAY12.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY12.TabIndex = 77
        '
        'CBO_PAY11
        '
        Me.CBO_PAY11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY11.FormattingEnabled = True
        Me.CBO_PAY11.Location = New System.Drawing.Point(149, 78)
        Me.CBO_PAY11.Name = "CBO_PAY11"
        Me.CBO_PAY11.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY11.TabIndex = 76
        '
        'CBO_PAY10
        '
        Me.CBO_PAY10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY10.FormattingEnabled = True
        Me.CBO_PAY10.Location = New System.Drawing.Point(149, 56)
        Me.CBO_PAY10.Name = "CBO_PAY10"
        Me.CBO_PAY10.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY10.TabIndex = 75
        '
        'CBO_PAY09
        '
        Me.CBO_PAY09.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY09.FormattingEnabled = True
        Me.CBO_PAY09.Location = New System.Drawing.Point(149, 34)
        Me.CBO_PAY09.Name = "CBO_PAY09"
        Me.CBO_PAY09.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY09.TabIndex = 74
        '
        'CBO_PAY08
        '
        Me.CBO_PAY08.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PAY08.FormattingEnabled = True
        Me.CBO_PAY08.Location = New System.Drawing.Point(149, 12)
        Me.CBO_PAY08.Name = "CBO_PAY08"
        Me.CBO_PAY08.Size = New System.Drawing.Size(370, 21)
        Me.CBO_PAY08.TabIndex = 73
        '
        'lbl_PAY14
        '
        Me.lbl_PAY14.AutoSize = True
        Me.lbl_PAY14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY14.Location = New System.Drawing.Point(3, 145)
        Me.lbl_PAY14.Name = "lbl_PAY14"
        Me.lbl_PAY14.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY14.TabIndex = 72
        Me.lbl_PAY14.Text = "Payment Type 14 Link"
        '
        'lbl_PAY13
        '
        Me.lbl_PAY13.AutoSize = True
        Me.lbl_PAY13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY13.Location = New System.Drawing.Point(3, 123)
        Me.lbl_PAY13.Name = "lbl_PAY13"
        Me.lbl_PAY13.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY13.TabIndex = 71
        Me.lbl_PAY13.Text = "Payment Type 13 Link"
        '
        'lbl_PAY12
        '
        Me.lbl_PAY12.AutoSize = True
        Me.lbl_PAY12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY12.Location = New System.Drawing.Point(3, 100)
        Me.lbl_PAY12.Name = "lbl_PAY12"
        Me.lbl_PAY12.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY12.TabIndex = 70
        Me.lbl_PAY12.Text = "Payment Type 12 Link"
        '
        'lbl_PAY11
        '
        Me.lbl_PAY11.AutoSize = True
        Me.lbl_PAY11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY11.Location = New System.Drawing.Point(3, 80)
        Me.lbl_PAY11.Name = "lbl_PAY11"
        Me.lbl_PAY11.Size = New System.Drawing.Size(136, 16)
        Me.lbl_PAY11.TabIndex = 69
        Me.lbl_PAY11.Text = "Payment Type 11 Link"
        '
        'lbl_PAY10
        '
        Me.lbl_PAY10.AutoSize = True
        Me.lbl_PAY10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY10.Location = New System.Drawing.Point(3, 60)
        Me.lbl_PAY10.Name = "lbl_PAY10"
        Me.lbl_PAY10.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY10.TabIndex = 68
        Me.lbl_PAY10.Text = "Payment Type 10 Link"
        '
        'lbl_PAY09
        '
        Me.lbl_PAY09.AutoSize = True
        Me.lbl_PAY09.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY09.Location = New System.Drawing.Point(3, 37)
        Me.lbl_PAY09.Name = "lbl_PAY09"
        Me.lbl_PAY09.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY09.TabIndex = 67
        Me.lbl_PAY09.Text = "Payment Type 09 Link"
        '
        'lbl_PAY08
        '
        Me.lbl_PAY08.AutoSize = True
        Me.lbl_PAY08.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PAY08.Location = New System.Drawing.Point(3, 14)
        Me.lbl_PAY08.Name = "lbl_PAY08"
        Me.lbl_PAY08.Size = New System.Drawing.Size(137, 16)
        Me.lbl_PAY08.TabIndex = 66
        Me.lbl_PAY08.Text = "Payment Type 08 Link"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(763, 259)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Purchase Configuration"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Cbo_Debit_to_PURCAHSE)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.Cbo_Purchase_Template_Code)
        Me.Panel2.Controls.Add(Me.Cbo_curr_code_PURCHASE)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.Db_Conv_Fac_PURCHASE)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.Cbo_COST_CODE_PURCHASE)
        Me.Panel2.Controls.Add(Me.Cbo_Branch_code_PURCHASE)
        Me.Panel2.Controls.Add(Me.Cbo_Party_Cd_PURCHASE)
        Me.Panel2.Controls.Add(Me.Cbo_Ixbevo_Loc_Code_PURCHASE)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.Label35)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Controls.Add(Me.Label37)
        Me.Panel2.Location = New System.Drawing.Point(9, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(741, 250)
        Me.Panel2.TabIndex = 0
        '
        'Cbo_Debit_to_PURCAHSE
        '
        Me.Cbo_Debit_to_PURCAHSE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Debit_to_PURCAHSE.FormattingEnabled = True
        Me.Cbo_Debit_to_PURCAHSE.Location = New System.Drawing.Point(139, 41)
        Me.Cbo_Debit_to_PURCAHSE.Name = "Cbo_Debit_to_PURCAHSE"
        Me.Cbo_Debit_to_PURCAHSE.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Debit_to_PURCAHSE.TabIndex = 86
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(4, 44)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(55, 16)
        Me.Label29.TabIndex = 85
        Me.Label29.Text = "Debit To"
        '
        'Cbo_Purchase_Template_Code
        '
        Me.Cbo_Purchase_Template_Code.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Purchase_Template_Code.FormattingEnabled = True
        Me.Cbo_Purchase_Template_Code.Location = New System.Drawing.Point(139, 19)
        Me.Cbo_Purchase_Template_Code.Name = "Cbo_Purchase_Template_Code"
        Me.Cbo_Purchase_Template_Code.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Purchase_Template_Code.TabIndex = 76
        '
        'Cbo_curr_code_PURCHASE
        '
        Me.Cbo_curr_code_PURCHASE.FormattingEnabled = True
        Me.Cbo_curr_code_PURCHASE.Location = New System.Drawing.Point(139, 155)
        Me.Cbo_curr_code_PURCHASE.Name = "Cbo_curr_code_PURCHASE"
        Me.Cbo_curr_code_PURCHASE.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_curr_code_PURCHASE.TabIndex = 84
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(4, 160)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(60, 16)
        Me.Label31.TabIndex = 83
        Me.Label31.Text = "Currency"
        '
        'Db_Conv_Fac_PURCHASE
        '
        Me.Db_Conv_Fac_PURCHASE.Location = New System.Drawing.Point(139, 179)
        Me.Db_Conv_Fac_PURCHASE.Name = "Db_Conv_Fac_PURCHASE"
        Me.Db_Conv_Fac_PURCHASE.Size = New System.Drawing.Size(345, 20)
        Me.Db_Conv_Fac_PURCHASE.TabIndex = 82
        Me.Db_Conv_Fac_PURCHASE.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(4, 180)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(112, 16)
        Me.Label32.TabIndex = 81
        Me.Label32.Text = "Conversion Factor"
        '
        'Cbo_COST_CODE_PURCHASE
        '
        Me.Cbo_COST_CODE_PURCHASE.FormattingEnabled = True
        Me.Cbo_COST_CODE_PURCHASE.Location = New System.Drawing.Point(139, 132)
        Me.Cbo_COST_CODE_PURCHASE.Name = "Cbo_COST_CODE_PURCHASE"
        Me.Cbo_COST_CODE_PURCHASE.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_COST_CODE_PURCHASE.TabIndex = 80
        '
        'Cbo_Branch_code_PURCHASE
        '
        Me.Cbo_Branch_code_PURCHASE.FormattingEnabled = True
        Me.Cbo_Branch_code_PURCHASE.Location = New System.Drawing.Point(139, 109)
        Me.Cbo_Branch_code_PURCHASE.Name = "Cbo_Branch_code_PURCHASE"
        Me.Cbo_Branch_code_PURCHASE.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Branch_code_PURCHASE.TabIndex = 79
        '
        'Cbo_Party_Cd_PURCHASE
        '
        Me.Cbo_Party_Cd_PURCHASE.FormattingEnabled = True
        Me.Cbo_Party_Cd_PURCHASE.Location = New System.Drawing.Point(139, 86)
        Me.Cbo_Party_Cd_PURCHASE.Name = "Cbo_Party_Cd_PURCHASE"
        Me.Cbo_Party_Cd_PURCHASE.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Party_Cd_PURCHASE.TabIndex = 78
        '
        'Cbo_Ixbevo_Loc_Code_PURCHASE
        '
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE.FormattingEnabled = True
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE.Location = New System.Drawing.Point(139, 64)
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE.Name = "Cbo_Ixbevo_Loc_Code_PURCHASE"
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE.TabIndex = 77
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(4, 136)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(77, 16)
        Me.Label33.TabIndex = 75
        Me.Label33.Text = "Cost Centre"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(4, 115)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(49, 16)
        Me.Label34.TabIndex = 74
        Me.Label34.Text = "Branch"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(4, 89)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(93, 16)
        Me.Label35.TabIndex = 73
        Me.Label35.Text = "Supplier Name"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(4, 67)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(112, 16)
        Me.Label36.TabIndex = 72
        Me.Label36.Text = "Inventory Location"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(4, 22)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(119, 16)
        Me.Label37.TabIndex = 71
        Me.Label37.Text = "Purchase Template"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Panel3)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(763, 259)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Purchase Return Configuration"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.Cbo_Credit_to_PURCAHSE_RETURN)
        Me.Panel3.Controls.Add(Me.Label30)
        Me.Panel3.Controls.Add(Me.Cbo_Purchase_Return_Template_Code)
        Me.Panel3.Controls.Add(Me.Cbo_curr_code_PURCHASE_RETURN)
        Me.Panel3.Controls.Add(Me.Label38)
        Me.Panel3.Controls.Add(Me.Db_Conv_Fac_PURCHASE_RETURN)
        Me.Panel3.Controls.Add(Me.Label39)
        Me.Panel3.Controls.Add(Me.Cbo_COST_CODE_PURCHASE_RETURN)
        Me.Panel3.Controls.Add(Me.Cbo_Branch_code_PURCHASE_RETURN)
        Me.Panel3.Controls.Add(Me.Cbo_Party_Cd_PURCHASE_RETURN)
        Me.Panel3.Controls.Add(Me.Cbo_Ixbevo_Loc_Code_PURCHASE_RETURN)
        Me.Panel3.Controls.Add(Me.Label40)
        Me.Panel3.Controls.Add(Me.Label41)
        Me.Panel3.Controls.Add(Me.Label42)
        Me.Panel3.Controls.Add(Me.Label43)
        Me.Panel3.Controls.Add(Me.Label44)
        Me.Panel3.Location = New System.Drawing.Point(5, 5)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(741, 250)
        Me.Panel3.TabIndex = 1
        '
        'Cbo_Credit_to_PURCAHSE_RETURN
        '
        Me.Cbo_Credit_to_PURCAHSE_RETURN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Credit_to_PURCAHSE_RETURN.FormattingEnabled = True
        Me.Cbo_Credit_to_PURCAHSE_RETURN.Location = New System.Drawing.Point(172, 41)
        Me.Cbo_Credit_to_PURCAHSE_RETURN.Name = "Cbo_Credit_to_PURCAHSE_RETURN"
        Me.Cbo_Credit_to_PURCAHSE_RETURN.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Credit_to_PURCAHSE_RETURN.TabIndex = 86
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(4, 44)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(59, 16)
        Me.Label30.TabIndex = 85
        Me.Label30.Text = "Credit To"
        '
        'Cbo_Purchase_Return_Template_Code
        '
        Me.Cbo_Purchase_Return_Template_Code.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Purchase_Return_Template_Code.FormattingEnabled = True
        Me.Cbo_Purchase_Return_Template_Code.Location = New System.Drawing.Point(172, 19)
        Me.Cbo_Purchase_Return_Template_Code.Name = "Cbo_Purchase_Return_Template_Code"
        Me.Cbo_Purchase_Return_Template_Code.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Purchase_Return_Template_Code.TabIndex = 76
        '
        'Cbo_curr_code_PURCHASE_RETURN
        '
        Me.Cbo_curr_code_PURCHASE_RETURN.FormattingEnabled = True
        Me.Cbo_curr_code_PURCHASE_RETURN.Location = New System.Drawing.Point(172, 155)
        Me.Cbo_curr_code_PURCHASE_RETURN.Name = "Cbo_curr_code_PURCHASE_RETURN"
        Me.Cbo_curr_code_PURCHASE_RETURN.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_curr_code_PURCHASE_RETURN.TabIndex = 84
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(4, 160)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(60, 16)
        Me.Label38.TabIndex = 83
        Me.Label38.Text = "Currency"
        '
        'Db_Conv_Fac_PURCHASE_RETURN
        '
        Me.Db_Conv_Fac_PURCHASE_RETURN.Location = New System.Drawing.Point(172, 179)
        Me.Db_Conv_Fac_PURCHASE_RETURN.Name = "Db_Conv_Fac_PURCHASE_RETURN"
        Me.Db_Conv_Fac_PURCHASE_RETURN.Size = New System.Drawing.Size(345, 20)
        Me.Db_Conv_Fac_PURCHASE_RETURN.TabIndex = 82
        Me.Db_Conv_Fac_PURCHASE_RETURN.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(4, 180)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(112, 16)
        Me.Label39.TabIndex = 81
        Me.Label39.Text = "Conversion Factor"
        '
        'Cbo_COST_CODE_PURCHASE_RETURN
        '
        Me.Cbo_COST_CODE_PURCHASE_RETURN.FormattingEnabled = True
        Me.Cbo_COST_CODE_PURCHASE_RETURN.Location = New System.Drawing.Point(172, 132)
        Me.Cbo_COST_CODE_PURCHASE_RETURN.Name = "Cbo_COST_CODE_PURCHASE_RETURN"
        Me.Cbo_COST_CODE_PURCHASE_RETURN.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_COST_CODE_PURCHASE_RETURN.TabIndex = 80
        '
        'Cbo_Branch_code_PURCHASE_RETURN
        '
        Me.Cbo_Branch_code_PURCHASE_RETURN.FormattingEnabled = True
        Me.Cbo_Branch_code_PURCHASE_RETURN.Location = New System.Drawing.Point(172, 109)
        Me.Cbo_Branch_code_PURCHASE_RETURN.Name = "Cbo_Branch_code_PURCHASE_RETURN"
        Me.Cbo_Branch_code_PURCHASE_RETURN.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Branch_code_PURCHASE_RETURN.TabIndex = 79
        '
        'Cbo_Party_Cd_PURCHASE_RETURN
        '
        Me.Cbo_Party_Cd_PURCHASE_RETURN.FormattingEnabled = True
        Me.Cbo_Party_Cd_PURCHASE_RETURN.Location = New System.Drawing.Point(172, 86)
        Me.Cbo_Party_Cd_PURCHASE_RETURN.Name = "Cbo_Party_Cd_PURCHASE_RETURN"
        Me.Cbo_Party_Cd_PURCHASE_RETURN.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Party_Cd_PURCHASE_RETURN.TabIndex = 78
        '
        'Cbo_Ixbevo_Loc_Code_PURCHASE_RETURN
        '
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE_RETURN.FormattingEnabled = True
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE_RETURN.Location = New System.Drawing.Point(172, 64)
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE_RETURN.Name = "Cbo_Ixbevo_Loc_Code_PURCHASE_RETURN"
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE_RETURN.Size = New System.Drawing.Size(345, 21)
        Me.Cbo_Ixbevo_Loc_Code_PURCHASE_RETURN.TabIndex = 77
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(4, 136)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(77, 16)
        Me.Label40.TabIndex = 75
        Me.Label40.Text = "Cost Centre"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(4, 115)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(49, 16)
        Me.Label41.TabIndex = 74
        Me.Label41.Text = "Branch"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(4, 89)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(93, 16)
        Me.Label42.TabIndex = 73
        Me.Label42.Text = "Supplier Name"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(4, 67)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(112, 16)
        Me.Label43.TabIndex = 72
        Me.Label43.Text = "Inventory Location"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(4, 22)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(161, 16)
        Me.Label44.TabIndex = 71
        Me.Label44.Text = "Purchase Return Template"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.MB_Cmd_Process)
        Me.GroupBox3.Controls.Add(Me.Cmd_MB_Exit)
        Me.GroupBox3.Controls.Add(Me.MB_Cmd_Delete)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 429)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(773, 50)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'MB_Cmd_Process
        '
        Me.MB_Cmd_Process.BackColor = System.Drawing.Color.Transparent
        Me.MB_Cmd_Process.BaseColor = System.Drawing.Color.Lime
        Me.MB_Cmd_Process.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Process.FlatAppearance.BorderSize = 0
        Me.MB_Cmd_Process.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Cmd_Process.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MB_Cmd_Process.GlowingingSpeed = 50
        Me.MB_Cmd_Process.ImageSize = New System.Drawing.Size(24, 24)
        Me.MB_Cmd_Process.Location = New System.Drawing.Point(330, 6)
        Me.MB_Cmd_Process.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.MB_Cmd_Process.Name = "MB_Cmd_Process"
        Me.MB_Cmd_Process.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.MB_Cmd_Process.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.MB_Cmd_Process.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Process.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Process.Radius = 30
        Me.MB_Cmd_Process.Size = New System.Drawing.Size(113, 38)
        Me.MB_Cmd_Process.TabIndex = 33
        Me.MB_Cmd_Process.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Save
        Me.MB_Cmd_Process.Text = "Save"
        Me.MB_Cmd_Process.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Green
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(13, 9)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(113, 38)
        Me.Cmd_MB_Exit.TabIndex = 32
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Save
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'MB_Cmd_Delete
        '
        Me.MB_Cmd_Delete.BackColor = System.Drawing.Color.Transparent
        Me.MB_Cmd_Delete.BaseColor = System.Drawing.Color.Red
        Me.MB_Cmd_Delete.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Delete.FlatAppearance.BorderSize = 0
        Me.MB_Cmd_Delete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Cmd_Delete.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MB_Cmd_Delete.GlowingingSpeed = 50
        Me.MB_Cmd_Delete.ImageSize = New System.Drawing.Size(24, 24)
        Me.MB_Cmd_Delete.Location = New System.Drawing.Point(653, 9)
        Me.MB_Cmd_Delete.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.MB_Cmd_Delete.Name = "MB_Cmd_Delete"
        Me.MB_Cmd_Delete.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.MB_Cmd_Delete.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.MB_Cmd_Delete.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Delete.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Delete.Radius = 30
        Me.MB_Cmd_Delete.Size = New System.Drawing.Size(113, 38)
        Me.MB_Cmd_Delete.TabIndex = 31
        Me.MB_Cmd_Delete.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Save
        Me.MB_Cmd_Delete.Text = "Delete"
        Me.MB_Cmd_Delete.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(669, 38)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(88, 21)
        Me.ComboBox1.TabIndex = 68
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(669, 15)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(88, 21)
        Me.ComboBox2.TabIndex = 67
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(479, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 16)
        Me.Label11.TabIndex = 66
        Me.Label11.Text = "Process For Sale Invoice"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(479, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(188, 16)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Process For Item Consumption"
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(130, 42)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(345, 21)
        Me.ComboBox3.TabIndex = 55
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(130, 155)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(345, 21)
        Me.ComboBox4.TabIndex = 64
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(7, 160)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 16)
        Me.Label13.TabIndex = 63
        Me.Label13.Text = "Currency"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(130, 179)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(345, 20)
        Me.NumericUpDown1.TabIndex = 62
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 180)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 16)
        Me.Label14.TabIndex = 61
        Me.Label14.Text = "Conversion Factor"
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(130, 132)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(345, 21)
        Me.ComboBox5.TabIndex = 60
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(130, 109)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(345, 21)
        Me.ComboBox6.TabIndex = 59
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(130, 86)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(345, 21)
        Me.ComboBox7.TabIndex = 57
        '
        'ComboBox8
        '
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(130, 64)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(345, 21)
        Me.ComboBox8.TabIndex = 56
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 136)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 16)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "Cost Centre"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 115)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 16)
        Me.Label16.TabIndex = 53
        Me.Label16.Text = "Branch"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(7, 89)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(102, 16)
        Me.Label17.TabIndex = 51
        Me.Label17.Text = "Customer Name"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(7, 67)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(112, 16)
        Me.Label26.TabIndex = 50
        Me.Label26.Text = "Inventory Location"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(7, 45)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(84, 16)
        Me.Label27.TabIndex = 49
        Me.Label27.Text = "DO Template"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(6, 22)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(89, 16)
        Me.Label28.TabIndex = 14
        Me.Label28.Text = "POS Location"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(130, 21)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(345, 20)
        Me.TextBox1.TabIndex = 13
        '
        'Cmd_Location_Department_Wise_Inventory_location
        '
        Me.Cmd_Location_Department_Wise_Inventory_location.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cmd_Location_Department_Wise_Inventory_location.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Location_Department_Wise_Inventory_location.Location = New System.Drawing.Point(480, 64)
        Me.Cmd_Location_Department_Wise_Inventory_location.Name = "Cmd_Location_Department_Wise_Inventory_location"
        Me.Cmd_Location_Department_Wise_Inventory_location.Size = New System.Drawing.Size(276, 26)
        Me.Cmd_Location_Department_Wise_Inventory_location.TabIndex = 69
        Me.Cmd_Location_Department_Wise_Inventory_location.Text = "Handle Location+Department Location"
        Me.Cmd_Location_Department_Wise_Inventory_location.UseVisualStyleBackColor = True
        '
        'Frm_FI_POS_Configuration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 496)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "Frm_FI_POS_Configuration"
        Me.Text = "Restaurant POS Configuration For Consumption"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.Db_Conv_Fac, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Db_Conv_Fac_PURCHASE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.Db_Conv_Fac_PURCHASE_RETURN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
