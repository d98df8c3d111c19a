Partial Class Frm_FI_Itmmast
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FI_Itmmast))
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
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Item_desc_KOT_Import = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TXT_ITEM_DESC_KOT = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TXT_ITEM_DESC_SL = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Cbo_Veg_Non_Veg = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.db_MAX_STK_LEVEL = New System.Windows.Forms.NumericUpDown()
        Me.db_MIN_STK_LEVEL = New System.Windows.Forms.NumericUpDown()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Chk_Handle_Inventory = New System.Windows.Forms.CheckBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Db_Max_Allow_Discount_Per = New System.Windows.Forms.NumericUpDown()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Add_Category = New ThinkSoftLib001.ThinkSoftLib001()
        Me.db_Allow_KOT_Void_Time = New System.Windows.Forms.NumericUpDown()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Cmd_Update_Item_Name_By_Code = New System.Windows.Forms.Button()
        Me.Cmd_Update_Arabic_Name_By_Name = New System.Windows.Forms.Button()
        Me.Cmd_Update_Arabic_Name_By_Code = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Food_Dept_Link = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Cbo_Food_Dept = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Cbo_KOT_Display_At_Station_ID = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Cbo_Change_Name_Allow = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Cbo_IMEI_Req = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.db_Item_Cost = New System.Windows.Forms.NumericUpDown()
        Me.Cbo_Single_Inventory_Item = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Txt_BarCode = New System.Windows.Forms.TextBox()
        Me.lbl_BarCode = New System.Windows.Forms.Label()
        Me.Db_Order_By = New System.Windows.Forms.NumericUpDown()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Modify_Items = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Delete_Items = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Package = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Add_Modifier = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cbo_MB_Define_Combo2 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cbo_MB_Define_Combo = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cbo_Product_Mode = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lbl_Staff = New System.Windows.Forms.Label()
        Me.lbl_Drive_Through = New System.Windows.Forms.Label()
        Me.lbl_Corporate = New System.Windows.Forms.Label()
        Me.lbl_Delivery = New System.Windows.Forms.Label()
        Me.lbl_Counter = New System.Windows.Forms.Label()
        Me.lbl_Dine_In = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.DB_Staff_Price = New System.Windows.Forms.NumericUpDown()
        Me.DB_Delivery_Price = New System.Windows.Forms.NumericUpDown()
        Me.DB_Drive_Through_Price = New System.Windows.Forms.NumericUpDown()
        Me.DB_Corporate_Sale_Price = New System.Windows.Forms.NumericUpDown()
        Me.DB_Counter_Price = New System.Windows.Forms.NumericUpDown()
        Me.db_Dine_IN_Price = New System.Windows.Forms.NumericUpDown()
        Me.DB_ItemID = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Call_Item_Help = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Cbo_Service_Provider_Require = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Db_Make_Time = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_test = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Kitchen_Printer = New ThinkSoftLib001.ThinkSoftLib001()
        Me.CBO_Kitchen = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Cmd_MN_Recipe_Management = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MBExport_Recipe = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MBImport_Display_Recipe_Costing = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MBImport_Recipe = New ThinkSoftLib001.ThinkSoftLib001()
        Me.ThinkSoftLib0011 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Cbo_Item_Category = New System.Windows.Forms.ComboBox()
        Me.LBL_ACTION = New System.Windows.Forms.Label()
        Me.cbo_BAR_CODE_NON_BAR_CODE = New System.Windows.Forms.ComboBox()
        Me.Cbo_ACTIVE_INACTIVE = New System.Windows.Forms.ComboBox()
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
        Me.cbo_change_rate_allow = New System.Windows.Forms.ComboBox()
        Me.Db_Rate = New System.Windows.Forms.NumericUpDown()
        Me.CBO_GRP_MASTER = New System.Windows.Forms.ComboBox()
        Me.TXT_UNIT = New System.Windows.Forms.TextBox()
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
        Me.TS_Menu.SuspendLayout()
        Me.Pnl_hidden_objects.SuspendLayout()
        Me.GrpBox_Form_Detial.SuspendLayout()
        Me.Panel10.SuspendLayout()
        CType(Me.db_MAX_STK_LEVEL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_MIN_STK_LEVEL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_Max_Allow_Discount_Per, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_Allow_KOT_Void_Time, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.db_Item_Cost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_Order_By, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DB_Staff_Price, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_Delivery_Price, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_Drive_Through_Price, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_Corporate_Sale_Price, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_Counter_Price, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_Dine_IN_Price, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_ItemID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_Make_Time, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        CType(Me.Db_Rate, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.GrpBox_Form_Detial.Controls.Add(Me.Panel10)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label21)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_Veg_Non_Veg)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label20)
        Me.GrpBox_Form_Detial.Controls.Add(Me.db_MAX_STK_LEVEL)
        Me.GrpBox_Form_Detial.Controls.Add(Me.db_MIN_STK_LEVEL)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label44)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label43)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Chk_Handle_Inventory)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label42)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Db_Max_Allow_Discount_Per)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label41)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cmd_MB_Add_Category)
        Me.GrpBox_Form_Detial.Controls.Add(Me.db_Allow_KOT_Void_Time)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label37)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Panel7)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Panel6)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label36)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_Food_Dept)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label35)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_KOT_Display_At_Station_ID)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label34)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_Change_Name_Allow)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label33)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_IMEI_Req)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label32)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label31)
        Me.GrpBox_Form_Detial.Controls.Add(Me.db_Item_Cost)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_Single_Inventory_Item)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label30)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Txt_BarCode)
        Me.GrpBox_Form_Detial.Controls.Add(Me.lbl_BarCode)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Db_Order_By)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label28)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Panel4)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Panel3)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_Product_Mode)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label26)
        Me.GrpBox_Form_Detial.Controls.Add(Me.lbl_Staff)
        Me.GrpBox_Form_Detial.Controls.Add(Me.lbl_Drive_Through)
        Me.GrpBox_Form_Detial.Controls.Add(Me.lbl_Corporate)
        Me.GrpBox_Form_Detial.Controls.Add(Me.lbl_Delivery)
        Me.GrpBox_Form_Detial.Controls.Add(Me.lbl_Counter)
        Me.GrpBox_Form_Detial.Controls.Add(Me.lbl_Dine_In)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label19)
        Me.GrpBox_Form_Detial.Controls.Add(Me.DB_Staff_Price)
        Me.GrpBox_Form_Detial.Controls.Add(Me.DB_Delivery_Price)
        Me.GrpBox_Form_Detial.Controls.Add(Me.DB_Drive_Through_Price)
        Me.GrpBox_Form_Detial.Controls.Add(Me.DB_Corporate_Sale_Price)
        Me.GrpBox_Form_Detial.Controls.Add(Me.DB_Counter_Price)
        Me.GrpBox_Form_Detial.Controls.Add(Me.db_Dine_IN_Price)
        Me.GrpBox_Form_Detial.Controls.Add(Me.DB_ItemID)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label18)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cmd_MB_Call_Item_Help)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label17)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_Service_Provider_Require)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label16)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Db_Make_Time)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label15)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label14)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label13)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Panel2)
        Me.GrpBox_Form_Detial.Controls.Add(Me.CBO_Kitchen)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label12)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label11)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Panel1)
        Me.GrpBox_Form_Detial.Controls.Add(Me.ThinkSoftLib0011)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label10)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Label9)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_Item_Category)
        Me.GrpBox_Form_Detial.Controls.Add(Me.LBL_ACTION)
        Me.GrpBox_Form_Detial.Controls.Add(Me.cbo_BAR_CODE_NON_BAR_CODE)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Cbo_ACTIVE_INACTIVE)
        Me.GrpBox_Form_Detial.Controls.Add(Me.TabControl1)
        Me.GrpBox_Form_Detial.Controls.Add(Me.cbo_change_rate_allow)
        Me.GrpBox_Form_Detial.Controls.Add(Me.Db_Rate)
        Me.GrpBox_Form_Detial.Controls.Add(Me.CBO_GRP_MASTER)
        Me.GrpBox_Form_Detial.Controls.Add(Me.TXT_UNIT)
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
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Cmd_MB_Item_desc_KOT_Import)
        Me.Panel10.Controls.Add(Me.Label22)
        Me.Panel10.Controls.Add(Me.TXT_ITEM_DESC_KOT)
        Me.Panel10.Controls.Add(Me.Label27)
        Me.Panel10.Controls.Add(Me.TXT_ITEM_DESC_SL)
        Me.Panel10.Location = New System.Drawing.Point(445, 47)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(340, 21)
        Me.Panel10.TabIndex = 101
        '
        'Cmd_MB_Item_desc_KOT_Import
        '
        Me.Cmd_MB_Item_desc_KOT_Import.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Item_desc_KOT_Import.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Item_desc_KOT_Import.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Item_desc_KOT_Import.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Item_desc_KOT_Import.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Item_desc_KOT_Import.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Item_desc_KOT_Import.GlowingingSpeed = 50
        Me.Cmd_MB_Item_desc_KOT_Import.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Item_desc_KOT_Import.Location = New System.Drawing.Point(312, 0)
        Me.Cmd_MB_Item_desc_KOT_Import.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Item_desc_KOT_Import.Name = "Cmd_MB_Item_desc_KOT_Import"
        Me.Cmd_MB_Item_desc_KOT_Import.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Item_desc_KOT_Import.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Item_desc_KOT_Import.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_desc_KOT_Import.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_desc_KOT_Import.Radius = 12
        Me.Cmd_MB_Item_desc_KOT_Import.Size = New System.Drawing.Size(22, 17)
        Me.Cmd_MB_Item_desc_KOT_Import.TabIndex = 107
        Me.Cmd_MB_Item_desc_KOT_Import.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MB_Item_desc_KOT_Import.Text = ".."
        Me.Cmd_MB_Item_desc_KOT_Import.UseCompatibleTextRendering = True
        Me.Cmd_MB_Item_desc_KOT_Import.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(152, 4)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 13)
        Me.Label22.TabIndex = 106
        Me.Label22.Text = "KOT Name"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TXT_ITEM_DESC_KOT
        '
        Me.TXT_ITEM_DESC_KOT.Location = New System.Drawing.Point(214, 0)
        Me.TXT_ITEM_DESC_KOT.MaxLength = 100
        Me.TXT_ITEM_DESC_KOT.Name = "TXT_ITEM_DESC_KOT"
        Me.TXT_ITEM_DESC_KOT.Size = New System.Drawing.Size(101, 20)
        Me.TXT_ITEM_DESC_KOT.TabIndex = 105
        Me.TXT_ITEM_DESC_KOT.Tag = "Item Description KOT"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(-4, 4)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(59, 13)
        Me.Label27.TabIndex = 104
        Me.Label27.Text = "Sec. Lang."
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TXT_ITEM_DESC_SL
        '
        Me.TXT_ITEM_DESC_SL.Location = New System.Drawing.Point(55, 0)
        Me.TXT_ITEM_DESC_SL.MaxLength = 100
        Me.TXT_ITEM_DESC_SL.Name = "TXT_ITEM_DESC_SL"
        Me.TXT_ITEM_DESC_SL.Size = New System.Drawing.Size(103, 20)
        Me.TXT_ITEM_DESC_SL.TabIndex = 103
        Me.TXT_ITEM_DESC_SL.Tag = "Item Description SL"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(442, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(73, 13)
        Me.Label21.TabIndex = 100
        Me.Label21.Text = "Veg/Non-Veg"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_Veg_Non_Veg
        '
        Me.Cbo_Veg_Non_Veg.FormattingEnabled = True
        Me.Cbo_Veg_Non_Veg.Location = New System.Drawing.Point(515, 69)
        Me.Cbo_Veg_Non_Veg.Name = "Cbo_Veg_Non_Veg"
        Me.Cbo_Veg_Non_Veg.Size = New System.Drawing.Size(132, 21)
        Me.Cbo_Veg_Non_Veg.TabIndex = 99
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(308, 157)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(132, 19)
        Me.Label20.TabIndex = 98
        Me.Label20.Text = "Setups-->Menu Items-->Define Kitchen for an items"
        '
        'db_MAX_STK_LEVEL
        '
        Me.db_MAX_STK_LEVEL.BackColor = System.Drawing.Color.White
        Me.db_MAX_STK_LEVEL.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.db_MAX_STK_LEVEL.Location = New System.Drawing.Point(611, 25)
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
        Me.db_MIN_STK_LEVEL.Location = New System.Drawing.Point(611, 4)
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
        Me.Label44.Location = New System.Drawing.Point(562, 27)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(50, 14)
        Me.Label44.TabIndex = 95
        Me.Label44.Text = "Max.Stk"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(560, 6)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(48, 14)
        Me.Label43.TabIndex = 94
        Me.Label43.Text = "Min.Stk"
        '
        'Chk_Handle_Inventory
        '
        Me.Chk_Handle_Inventory.BackColor = System.Drawing.Color.Red
        Me.Chk_Handle_Inventory.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Handle_Inventory.ForeColor = System.Drawing.Color.Yellow
        Me.Chk_Handle_Inventory.Location = New System.Drawing.Point(336, 24)
        Me.Chk_Handle_Inventory.Name = "Chk_Handle_Inventory"
        Me.Chk_Handle_Inventory.Size = New System.Drawing.Size(164, 22)
        Me.Chk_Handle_Inventory.TabIndex = 93
        Me.Chk_Handle_Inventory.Text = "Handel Inventory (Single Item Ex.  Pepsi)"
        Me.Chk_Handle_Inventory.UseVisualStyleBackColor = False
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(648, 227)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(142, 14)
        Me.Label42.TabIndex = 92
        Me.Label42.Text = "-1 Lock,0 open,>0 allow"
        '
        'Db_Max_Allow_Discount_Per
        '
        Me.Db_Max_Allow_Discount_Per.Location = New System.Drawing.Point(569, 223)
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
        Me.Label41.Size = New System.Drawing.Size(121, 14)
        Me.Label41.TabIndex = 90
        Me.Label41.Text = "Max. Item Wise Disc."
        '
        'Cmd_MB_Add_Category
        '
        Me.Cmd_MB_Add_Category.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Add_Category.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Add_Category.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Add_Category.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Add_Category.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Add_Category.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Add_Category.GlowingingSpeed = 50
        Me.Cmd_MB_Add_Category.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Add_Category.Location = New System.Drawing.Point(445, 175)
        Me.Cmd_MB_Add_Category.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Add_Category.Name = "Cmd_MB_Add_Category"
        Me.Cmd_MB_Add_Category.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Add_Category.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Add_Category.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Add_Category.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Add_Category.Radius = 12
        Me.Cmd_MB_Add_Category.Size = New System.Drawing.Size(22, 20)
        Me.Cmd_MB_Add_Category.TabIndex = 89
        Me.Cmd_MB_Add_Category.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MB_Add_Category.Text = "..."
        Me.Cmd_MB_Add_Category.UseCompatibleTextRendering = True
        Me.Cmd_MB_Add_Category.UseVisualStyleBackColor = True
        '
        'db_Allow_KOT_Void_Time
        '
        Me.db_Allow_KOT_Void_Time.Location = New System.Drawing.Point(173, 308)
        Me.db_Allow_KOT_Void_Time.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.db_Allow_KOT_Void_Time.Name = "db_Allow_KOT_Void_Time"
        Me.db_Allow_KOT_Void_Time.Size = New System.Drawing.Size(75, 20)
        Me.db_Allow_KOT_Void_Time.TabIndex = 88
        Me.db_Allow_KOT_Void_Time.Tag = "Item Rate"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(10, 312)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(162, 14)
        Me.Label37.TabIndex = 87
        Me.Label37.Text = "Allow Time for KOT Void "
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Cmd_Update_Item_Name_By_Code)
        Me.Panel7.Controls.Add(Me.Cmd_Update_Arabic_Name_By_Name)
        Me.Panel7.Controls.Add(Me.Cmd_Update_Arabic_Name_By_Code)
        Me.Panel7.Location = New System.Drawing.Point(691, 290)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(92, 174)
        Me.Panel7.TabIndex = 86
        '
        'Cmd_Update_Item_Name_By_Code
        '
        Me.Cmd_Update_Item_Name_By_Code.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Update_Item_Name_By_Code.Location = New System.Drawing.Point(4, 18)
        Me.Cmd_Update_Item_Name_By_Code.Name = "Cmd_Update_Item_Name_By_Code"
        Me.Cmd_Update_Item_Name_By_Code.Size = New System.Drawing.Size(85, 52)
        Me.Cmd_Update_Item_Name_By_Code.TabIndex = 2
        Me.Cmd_Update_Item_Name_By_Code.Text = "Update Name By Code"
        Me.Cmd_Update_Item_Name_By_Code.UseVisualStyleBackColor = True
        '
        'Cmd_Update_Arabic_Name_By_Name
        '
        Me.Cmd_Update_Arabic_Name_By_Name.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Update_Arabic_Name_By_Name.Location = New System.Drawing.Point(4, 122)
        Me.Cmd_Update_Arabic_Name_By_Name.Name = "Cmd_Update_Arabic_Name_By_Name"
        Me.Cmd_Update_Arabic_Name_By_Name.Size = New System.Drawing.Size(85, 53)
        Me.Cmd_Update_Arabic_Name_By_Name.TabIndex = 1
        Me.Cmd_Update_Arabic_Name_By_Name.Text = "Update S.Language By Name"
        Me.Cmd_Update_Arabic_Name_By_Name.UseVisualStyleBackColor = True
        '
        'Cmd_Update_Arabic_Name_By_Code
        '
        Me.Cmd_Update_Arabic_Name_By_Code.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Update_Arabic_Name_By_Code.Location = New System.Drawing.Point(4, 70)
        Me.Cmd_Update_Arabic_Name_By_Code.Name = "Cmd_Update_Arabic_Name_By_Code"
        Me.Cmd_Update_Arabic_Name_By_Code.Size = New System.Drawing.Size(85, 52)
        Me.Cmd_Update_Arabic_Name_By_Code.TabIndex = 0
        Me.Cmd_Update_Arabic_Name_By_Code.Text = "Update S.Language By Code"
        Me.Cmd_Update_Arabic_Name_By_Code.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Cmd_MB_Food_Dept_Link)
        Me.Panel6.Location = New System.Drawing.Point(628, 108)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(23, 23)
        Me.Panel6.TabIndex = 85
        '
        'Cmd_MB_Food_Dept_Link
        '
        Me.Cmd_MB_Food_Dept_Link.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Food_Dept_Link.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Food_Dept_Link.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Food_Dept_Link.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Food_Dept_Link.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Food_Dept_Link.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Food_Dept_Link.GlowingingSpeed = 50
        Me.Cmd_MB_Food_Dept_Link.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Food_Dept_Link.Location = New System.Drawing.Point(0, -1)
        Me.Cmd_MB_Food_Dept_Link.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Food_Dept_Link.Name = "Cmd_MB_Food_Dept_Link"
        Me.Cmd_MB_Food_Dept_Link.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Food_Dept_Link.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Food_Dept_Link.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Food_Dept_Link.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Food_Dept_Link.Radius = 12
        Me.Cmd_MB_Food_Dept_Link.Size = New System.Drawing.Size(25, 24)
        Me.Cmd_MB_Food_Dept_Link.TabIndex = 47
        Me.Cmd_MB_Food_Dept_Link.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MB_Food_Dept_Link.Text = "..."
        Me.Cmd_MB_Food_Dept_Link.UseCompatibleTextRendering = True
        Me.Cmd_MB_Food_Dept_Link.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(444, 109)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(41, 29)
        Me.Label36.TabIndex = 84
        Me.Label36.Text = "Food Dept"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Cbo_Food_Dept
        '
        Me.Cbo_Food_Dept.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Food_Dept.FormattingEnabled = True
        Me.Cbo_Food_Dept.Location = New System.Drawing.Point(486, 110)
        Me.Cbo_Food_Dept.Name = "Cbo_Food_Dept"
        Me.Cbo_Food_Dept.Size = New System.Drawing.Size(141, 21)
        Me.Cbo_Food_Dept.TabIndex = 83
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(499, 137)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(142, 14)
        Me.Label35.TabIndex = 82
        Me.Label35.Text = "KOT Display At Station"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_KOT_Display_At_Station_ID
        '
        Me.Cbo_KOT_Display_At_Station_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_KOT_Display_At_Station_ID.FormattingEnabled = True
        Me.Cbo_KOT_Display_At_Station_ID.Location = New System.Drawing.Point(501, 153)
        Me.Cbo_KOT_Display_At_Station_ID.Name = "Cbo_KOT_Display_At_Station_ID"
        Me.Cbo_KOT_Display_At_Station_ID.Size = New System.Drawing.Size(150, 21)
        Me.Cbo_KOT_Display_At_Station_ID.TabIndex = 81
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(279, 284)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(408, 28)
        Me.Label34.TabIndex = 80
        Me.Label34.Text = "if Rate Change Allowed and Rate=0 then new form will come, Else you can chage fro" & _
    "m rate column in gird"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cbo_Change_Name_Allow
        '
        Me.Cbo_Change_Name_Allow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Change_Name_Allow.FormattingEnabled = True
        Me.Cbo_Change_Name_Allow.Location = New System.Drawing.Point(173, 285)
        Me.Cbo_Change_Name_Allow.Name = "Cbo_Change_Name_Allow"
        Me.Cbo_Change_Name_Allow.Size = New System.Drawing.Size(104, 21)
        Me.Cbo_Change_Name_Allow.TabIndex = 79
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(52, 289)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(118, 14)
        Me.Label33.TabIndex = 78
        Me.Label33.Text = "Allow Change Name"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'Cbo_Single_Inventory_Item
        '
        Me.Cbo_Single_Inventory_Item.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Single_Inventory_Item.FormattingEnabled = True
        Me.Cbo_Single_Inventory_Item.Location = New System.Drawing.Point(173, 262)
        Me.Cbo_Single_Inventory_Item.Name = "Cbo_Single_Inventory_Item"
        Me.Cbo_Single_Inventory_Item.Size = New System.Drawing.Size(105, 21)
        Me.Cbo_Single_Inventory_Item.TabIndex = 73
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(10, 262)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(161, 33)
        Me.Label30.TabIndex = 72
        Me.Label30.Text = "Single Inventory Item (no recipe )"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_BarCode
        '
        Me.Txt_BarCode.Location = New System.Drawing.Point(329, 242)
        Me.Txt_BarCode.MaxLength = 25
        Me.Txt_BarCode.Name = "Txt_BarCode"
        Me.Txt_BarCode.Size = New System.Drawing.Size(170, 20)
        Me.Txt_BarCode.TabIndex = 71
        Me.Txt_BarCode.Tag = "Item Code"
        '
        'lbl_BarCode
        '
        Me.lbl_BarCode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_BarCode.Location = New System.Drawing.Point(273, 246)
        Me.lbl_BarCode.Name = "lbl_BarCode"
        Me.lbl_BarCode.Size = New System.Drawing.Size(54, 14)
        Me.lbl_BarCode.TabIndex = 70
        Me.lbl_BarCode.Text = "BarCode"
        Me.lbl_BarCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Db_Order_By
        '
        Me.Db_Order_By.Location = New System.Drawing.Point(173, 241)
        Me.Db_Order_By.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.Db_Order_By.Name = "Db_Order_By"
        Me.Db_Order_By.Size = New System.Drawing.Size(75, 20)
        Me.Db_Order_By.TabIndex = 69
        Me.Db_Order_By.Tag = "Item Rate"
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(116, 245)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(55, 14)
        Me.Label28.TabIndex = 68
        Me.Label28.Text = "Order By"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Cmd_MB_Modify_Items)
        Me.Panel4.Controls.Add(Me.Cmd_MB_Delete_Items)
        Me.Panel4.Location = New System.Drawing.Point(507, 239)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(274, 45)
        Me.Panel4.TabIndex = 67
        '
        'Cmd_MB_Modify_Items
        '
        Me.Cmd_MB_Modify_Items.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Modify_Items.BaseColor = System.Drawing.Color.GreenYellow
        Me.Cmd_MB_Modify_Items.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.Cmd_MB_Modify_Items.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Modify_Items.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Modify_Items.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Modify_Items.GlowingingSpeed = 50
        Me.Cmd_MB_Modify_Items.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Modify_Items.Location = New System.Drawing.Point(137, 3)
        Me.Cmd_MB_Modify_Items.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Modify_Items.Name = "Cmd_MB_Modify_Items"
        Me.Cmd_MB_Modify_Items.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Modify_Items.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Modify_Items.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Modify_Items.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Modify_Items.Radius = 30
        Me.Cmd_MB_Modify_Items.Size = New System.Drawing.Size(130, 38)
        Me.Cmd_MB_Modify_Items.TabIndex = 35
        Me.Cmd_MB_Modify_Items.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MB_Modify_Items.Text = "Change Items"
        Me.Cmd_MB_Modify_Items.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Delete_Items
        '
        Me.Cmd_MB_Delete_Items.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Delete_Items.BaseColor = System.Drawing.Color.Red
        Me.Cmd_MB_Delete_Items.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delete_Items.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Delete_Items.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Delete_Items.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Delete_Items.GlowingingSpeed = 50
        Me.Cmd_MB_Delete_Items.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Delete_Items.Location = New System.Drawing.Point(6, 3)
        Me.Cmd_MB_Delete_Items.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Delete_Items.Name = "Cmd_MB_Delete_Items"
        Me.Cmd_MB_Delete_Items.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Delete_Items.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Delete_Items.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delete_Items.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delete_Items.Radius = 30
        Me.Cmd_MB_Delete_Items.Size = New System.Drawing.Size(130, 38)
        Me.Cmd_MB_Delete_Items.TabIndex = 34
        Me.Cmd_MB_Delete_Items.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MB_Delete_Items.Text = "Delete Items"
        Me.Cmd_MB_Delete_Items.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Cmd_MB_Package)
        Me.Panel3.Controls.Add(Me.Cmd_MB_Add_Modifier)
        Me.Panel3.Controls.Add(Me.Cbo_MB_Define_Combo2)
        Me.Panel3.Controls.Add(Me.Cbo_MB_Define_Combo)
        Me.Panel3.Location = New System.Drawing.Point(442, 192)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(336, 31)
        Me.Panel3.TabIndex = 64
        '
        'Cmd_MB_Package
        '
        Me.Cmd_MB_Package.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Package.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Package.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Package.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Package.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Package.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Package.GlowingingSpeed = 50
        Me.Cmd_MB_Package.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Package.Location = New System.Drawing.Point(256, 4)
        Me.Cmd_MB_Package.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Package.Name = "Cmd_MB_Package"
        Me.Cmd_MB_Package.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Package.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Package.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Package.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Package.Radius = 12
        Me.Cmd_MB_Package.Size = New System.Drawing.Size(74, 25)
        Me.Cmd_MB_Package.TabIndex = 42
        Me.Cmd_MB_Package.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MB_Package.Text = "D. Package"
        Me.Cmd_MB_Package.UseCompatibleTextRendering = True
        Me.Cmd_MB_Package.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Add_Modifier
        '
        Me.Cmd_MB_Add_Modifier.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Add_Modifier.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Add_Modifier.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Add_Modifier.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Add_Modifier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Add_Modifier.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Add_Modifier.GlowingingSpeed = 50
        Me.Cmd_MB_Add_Modifier.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Add_Modifier.Location = New System.Drawing.Point(194, 3)
        Me.Cmd_MB_Add_Modifier.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Add_Modifier.Name = "Cmd_MB_Add_Modifier"
        Me.Cmd_MB_Add_Modifier.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Add_Modifier.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Add_Modifier.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Add_Modifier.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Add_Modifier.Radius = 12
        Me.Cmd_MB_Add_Modifier.Size = New System.Drawing.Size(80, 25)
        Me.Cmd_MB_Add_Modifier.TabIndex = 41
        Me.Cmd_MB_Add_Modifier.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MB_Add_Modifier.Text = "Add Modifier"
        Me.Cmd_MB_Add_Modifier.UseCompatibleTextRendering = True
        Me.Cmd_MB_Add_Modifier.UseVisualStyleBackColor = True
        '
        'Cbo_MB_Define_Combo2
        '
        Me.Cbo_MB_Define_Combo2.BackColor = System.Drawing.Color.Transparent
        Me.Cbo_MB_Define_Combo2.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cbo_MB_Define_Combo2.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cbo_MB_Define_Combo2.FlatAppearance.BorderSize = 0
        Me.Cbo_MB_Define_Combo2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_MB_Define_Combo2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_MB_Define_Combo2.GlowingingSpeed = 50
        Me.Cbo_MB_Define_Combo2.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cbo_MB_Define_Combo2.Location = New System.Drawing.Point(93, 3)
        Me.Cbo_MB_Define_Combo2.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cbo_MB_Define_Combo2.Name = "Cbo_MB_Define_Combo2"
        Me.Cbo_MB_Define_Combo2.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cbo_MB_Define_Combo2.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cbo_MB_Define_Combo2.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cbo_MB_Define_Combo2.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cbo_MB_Define_Combo2.Radius = 12
        Me.Cbo_MB_Define_Combo2.Size = New System.Drawing.Size(99, 25)
        Me.Cbo_MB_Define_Combo2.TabIndex = 40
        Me.Cbo_MB_Define_Combo2.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cbo_MB_Define_Combo2.Text = "Define Combo 2"
        Me.Cbo_MB_Define_Combo2.UseCompatibleTextRendering = True
        Me.Cbo_MB_Define_Combo2.UseVisualStyleBackColor = True
        '
        'Cbo_MB_Define_Combo
        '
        Me.Cbo_MB_Define_Combo.BackColor = System.Drawing.Color.Transparent
        Me.Cbo_MB_Define_Combo.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cbo_MB_Define_Combo.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cbo_MB_Define_Combo.FlatAppearance.BorderSize = 0
        Me.Cbo_MB_Define_Combo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_MB_Define_Combo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_MB_Define_Combo.GlowingingSpeed = 50
        Me.Cbo_MB_Define_Combo.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cbo_MB_Define_Combo.Location = New System.Drawing.Point(3, 3)
        Me.Cbo_MB_Define_Combo.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cbo_MB_Define_Combo.Name = "Cbo_MB_Define_Combo"
        Me.Cbo_MB_Define_Combo.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cbo_MB_Define_Combo.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cbo_MB_Define_Combo.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cbo_MB_Define_Combo.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cbo_MB_Define_Combo.Radius = 12
        Me.Cbo_MB_Define_Combo.Size = New System.Drawing.Size(89, 25)
        Me.Cbo_MB_Define_Combo.TabIndex = 39
        Me.Cbo_MB_Define_Combo.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cbo_MB_Define_Combo.Text = "Define Combo"
        Me.Cbo_MB_Define_Combo.UseCompatibleTextRendering = True
        Me.Cbo_MB_Define_Combo.UseVisualStyleBackColor = True
        '
        'Cbo_Product_Mode
        '
        Me.Cbo_Product_Mode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Product_Mode.FormattingEnabled = True
        Me.Cbo_Product_Mode.Location = New System.Drawing.Point(329, 198)
        Me.Cbo_Product_Mode.Name = "Cbo_Product_Mode"
        Me.Cbo_Product_Mode.Size = New System.Drawing.Size(113, 21)
        Me.Cbo_Product_Mode.TabIndex = 63
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(277, 203)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(50, 14)
        Me.Label26.TabIndex = 62
        Me.Label26.Text = "Product"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Staff
        '
        Me.lbl_Staff.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Staff.Location = New System.Drawing.Point(343, 134)
        Me.lbl_Staff.Name = "lbl_Staff"
        Me.lbl_Staff.Size = New System.Drawing.Size(32, 19)
        Me.lbl_Staff.TabIndex = 61
        Me.lbl_Staff.Text = "Staff"
        '
        'lbl_Drive_Through
        '
        Me.lbl_Drive_Through.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Drive_Through.Location = New System.Drawing.Point(240, 134)
        Me.lbl_Drive_Through.Name = "lbl_Drive_Through"
        Me.lbl_Drive_Through.Size = New System.Drawing.Size(36, 19)
        Me.lbl_Drive_Through.TabIndex = 60
        Me.lbl_Drive_Through.Text = "Dr.Th"
        '
        'lbl_Corporate
        '
        Me.lbl_Corporate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Corporate.Location = New System.Drawing.Point(108, 134)
        Me.lbl_Corporate.Name = "lbl_Corporate"
        Me.lbl_Corporate.Size = New System.Drawing.Size(63, 21)
        Me.lbl_Corporate.TabIndex = 59
        Me.lbl_Corporate.Tag = ""
        Me.lbl_Corporate.Text = "Corporate"
        Me.lbl_Corporate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Delivery
        '
        Me.lbl_Delivery.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Delivery.Location = New System.Drawing.Point(346, 112)
        Me.lbl_Delivery.Name = "lbl_Delivery"
        Me.lbl_Delivery.Size = New System.Drawing.Size(27, 18)
        Me.lbl_Delivery.TabIndex = 58
        Me.lbl_Delivery.Tag = ""
        Me.lbl_Delivery.Text = "Del."
        '
        'lbl_Counter
        '
        Me.lbl_Counter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Counter.Location = New System.Drawing.Point(239, 112)
        Me.lbl_Counter.Name = "lbl_Counter"
        Me.lbl_Counter.Size = New System.Drawing.Size(39, 18)
        Me.lbl_Counter.TabIndex = 57
        Me.lbl_Counter.Tag = ""
        Me.lbl_Counter.Text = "Coun."
        '
        'lbl_Dine_In
        '
        Me.lbl_Dine_In.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Dine_In.Location = New System.Drawing.Point(105, 112)
        Me.lbl_Dine_In.Name = "lbl_Dine_In"
        Me.lbl_Dine_In.Size = New System.Drawing.Size(66, 19)
        Me.lbl_Dine_In.TabIndex = 56
        Me.lbl_Dine_In.Tag = ""
        Me.lbl_Dine_In.Text = "Dine IN"
        Me.lbl_Dine_In.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(16, 113)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(98, 14)
        Me.Label19.TabIndex = 55
        Me.Label19.Text = "Other Price ---->"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DB_Staff_Price
        '
        Me.DB_Staff_Price.Location = New System.Drawing.Point(376, 133)
        Me.DB_Staff_Price.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_Staff_Price.Name = "DB_Staff_Price"
        Me.DB_Staff_Price.Size = New System.Drawing.Size(66, 20)
        Me.DB_Staff_Price.TabIndex = 54
        Me.DB_Staff_Price.Tag = "Item Rate"
        '
        'DB_Delivery_Price
        '
        Me.DB_Delivery_Price.Location = New System.Drawing.Point(375, 112)
        Me.DB_Delivery_Price.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_Delivery_Price.Name = "DB_Delivery_Price"
        Me.DB_Delivery_Price.Size = New System.Drawing.Size(66, 20)
        Me.DB_Delivery_Price.TabIndex = 53
        Me.DB_Delivery_Price.Tag = "Item Rate"
        '
        'DB_Drive_Through_Price
        '
        Me.DB_Drive_Through_Price.Location = New System.Drawing.Point(276, 133)
        Me.DB_Drive_Through_Price.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_Drive_Through_Price.Name = "DB_Drive_Through_Price"
        Me.DB_Drive_Through_Price.Size = New System.Drawing.Size(66, 20)
        Me.DB_Drive_Through_Price.TabIndex = 52
        Me.DB_Drive_Through_Price.Tag = "Item Rate"
        '
        'DB_Corporate_Sale_Price
        '
        Me.DB_Corporate_Sale_Price.Location = New System.Drawing.Point(173, 133)
        Me.DB_Corporate_Sale_Price.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_Corporate_Sale_Price.Name = "DB_Corporate_Sale_Price"
        Me.DB_Corporate_Sale_Price.Size = New System.Drawing.Size(66, 20)
        Me.DB_Corporate_Sale_Price.TabIndex = 51
        Me.DB_Corporate_Sale_Price.Tag = "Item Rate"
        '
        'DB_Counter_Price
        '
        Me.DB_Counter_Price.Location = New System.Drawing.Point(277, 111)
        Me.DB_Counter_Price.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_Counter_Price.Name = "DB_Counter_Price"
        Me.DB_Counter_Price.Size = New System.Drawing.Size(66, 20)
        Me.DB_Counter_Price.TabIndex = 50
        Me.DB_Counter_Price.Tag = "Item Rate"
        '
        'db_Dine_IN_Price
        '
        Me.db_Dine_IN_Price.Location = New System.Drawing.Point(173, 111)
        Me.db_Dine_IN_Price.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.db_Dine_IN_Price.Name = "db_Dine_IN_Price"
        Me.db_Dine_IN_Price.Size = New System.Drawing.Size(66, 20)
        Me.db_Dine_IN_Price.TabIndex = 49
        Me.db_Dine_IN_Price.Tag = "Item Rate"
        '
        'DB_ItemID
        '
        Me.DB_ItemID.BackColor = System.Drawing.Color.White
        Me.DB_ItemID.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DB_ItemID.Location = New System.Drawing.Point(720, 4)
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
        Me.Label18.Location = New System.Drawing.Point(677, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 14)
        Me.Label18.TabIndex = 47
        Me.Label18.Text = "Item ID"
        '
        'Cmd_MB_Call_Item_Help
        '
        Me.Cmd_MB_Call_Item_Help.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Call_Item_Help.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Call_Item_Help.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Call_Item_Help.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Call_Item_Help.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Call_Item_Help.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Call_Item_Help.GlowingingSpeed = 50
        Me.Cmd_MB_Call_Item_Help.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Call_Item_Help.Location = New System.Drawing.Point(503, 14)
        Me.Cmd_MB_Call_Item_Help.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Call_Item_Help.Name = "Cmd_MB_Call_Item_Help"
        Me.Cmd_MB_Call_Item_Help.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Call_Item_Help.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Call_Item_Help.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Call_Item_Help.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Call_Item_Help.Radius = 12
        Me.Cmd_MB_Call_Item_Help.Size = New System.Drawing.Size(46, 29)
        Me.Cmd_MB_Call_Item_Help.TabIndex = 46
        Me.Cmd_MB_Call_Item_Help.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MB_Call_Item_Help.Text = "Help"
        Me.Cmd_MB_Call_Item_Help.UseCompatibleTextRendering = True
        Me.Cmd_MB_Call_Item_Help.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(37, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(135, 14)
        Me.Label17.TabIndex = 45
        Me.Label17.Text = "(Blank For Auto Create)"
        '
        'Cbo_Service_Provider_Require
        '
        Me.Cbo_Service_Provider_Require.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Service_Provider_Require.FormattingEnabled = True
        Me.Cbo_Service_Provider_Require.Location = New System.Drawing.Point(329, 220)
        Me.Cbo_Service_Provider_Require.Name = "Cbo_Service_Provider_Require"
        Me.Cbo_Service_Provider_Require.Size = New System.Drawing.Size(113, 21)
        Me.Cbo_Service_Provider_Require.TabIndex = 44
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(264, 225)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(63, 14)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "Ser.P Link"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Db_Make_Time
        '
        Me.Db_Make_Time.Location = New System.Drawing.Point(173, 220)
        Me.Db_Make_Time.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.Db_Make_Time.Name = "Db_Make_Time"
        Me.Db_Make_Time.Size = New System.Drawing.Size(75, 20)
        Me.Db_Make_Time.TabIndex = 42
        Me.Db_Make_Time.Tag = "Item Rate"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(9, 224)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(162, 14)
        Me.Label15.TabIndex = 41
        Me.Label15.Text = "Making / Service Time  (MIN)"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_test)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Kitchen_Printer)
        Me.Panel2.Location = New System.Drawing.Point(445, 146)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(54, 30)
        Me.Panel2.TabIndex = 38
        '
        'Cmd_test
        '
        Me.Cmd_test.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_test.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_test.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_test.FlatAppearance.BorderSize = 0
        Me.Cmd_test.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_test.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_test.GlowingingSpeed = 50
        Me.Cmd_test.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_test.Location = New System.Drawing.Point(50, 2)
        Me.Cmd_test.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_test.Name = "Cmd_test"
        Me.Cmd_test.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_test.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_test.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_test.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_test.Radius = 12
        Me.Cmd_test.Size = New System.Drawing.Size(16, 25)
        Me.Cmd_test.TabIndex = 40
        Me.Cmd_test.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_test.Text = "..."
        Me.Cmd_test.UseCompatibleTextRendering = True
        Me.Cmd_test.UseVisualStyleBackColor = True
        Me.Cmd_test.Visible = False
        '
        'Cmd_MB_Kitchen_Printer
        '
        Me.Cmd_MB_Kitchen_Printer.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Kitchen_Printer.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Kitchen_Printer.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Kitchen_Printer.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Kitchen_Printer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Kitchen_Printer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Kitchen_Printer.GlowingingSpeed = 50
        Me.Cmd_MB_Kitchen_Printer.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Kitchen_Printer.Location = New System.Drawing.Point(1, 3)
        Me.Cmd_MB_Kitchen_Printer.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Kitchen_Printer.Name = "Cmd_MB_Kitchen_Printer"
        Me.Cmd_MB_Kitchen_Printer.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Kitchen_Printer.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Kitchen_Printer.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Kitchen_Printer.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Kitchen_Printer.Radius = 12
        Me.Cmd_MB_Kitchen_Printer.Size = New System.Drawing.Size(43, 25)
        Me.Cmd_MB_Kitchen_Printer.TabIndex = 39
        Me.Cmd_MB_Kitchen_Printer.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MB_Kitchen_Printer.Text = "..."
        Me.Cmd_MB_Kitchen_Printer.UseCompatibleTextRendering = True
        Me.Cmd_MB_Kitchen_Printer.UseVisualStyleBackColor = True
        '
        'CBO_Kitchen
        '
        Me.CBO_Kitchen.FormattingEnabled = True
        Me.CBO_Kitchen.Location = New System.Drawing.Point(173, 154)
        Me.CBO_Kitchen.Name = "CBO_Kitchen"
        Me.CBO_Kitchen.Size = New System.Drawing.Size(132, 21)
        Me.CBO_Kitchen.TabIndex = 37
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(48, 156)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(123, 14)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "Kitchen Printer Name"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(499, 178)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(115, 14)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "Non-Barcode=Notes"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_MN_Recipe_Management)
        Me.Panel1.Controls.Add(Me.Cmd_MBExport_Recipe)
        Me.Panel1.Controls.Add(Me.Cmd_MBImport_Display_Recipe_Costing)
        Me.Panel1.Controls.Add(Me.Cmd_MBImport_Recipe)
        Me.Panel1.Location = New System.Drawing.Point(653, 69)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(126, 120)
        Me.Panel1.TabIndex = 33
        '
        'Cmd_MN_Recipe_Management
        '
        Me.Cmd_MN_Recipe_Management.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MN_Recipe_Management.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MN_Recipe_Management.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MN_Recipe_Management.FlatAppearance.BorderSize = 0
        Me.Cmd_MN_Recipe_Management.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MN_Recipe_Management.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MN_Recipe_Management.GlowingingSpeed = 50
        Me.Cmd_MN_Recipe_Management.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MN_Recipe_Management.Location = New System.Drawing.Point(6, 8)
        Me.Cmd_MN_Recipe_Management.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MN_Recipe_Management.Name = "Cmd_MN_Recipe_Management"
        Me.Cmd_MN_Recipe_Management.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MN_Recipe_Management.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MN_Recipe_Management.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MN_Recipe_Management.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MN_Recipe_Management.Radius = 30
        Me.Cmd_MN_Recipe_Management.Size = New System.Drawing.Size(116, 54)
        Me.Cmd_MN_Recipe_Management.TabIndex = 37
        Me.Cmd_MN_Recipe_Management.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MN_Recipe_Management.Text = "Recipe Management"
        Me.Cmd_MN_Recipe_Management.UseVisualStyleBackColor = False
        '
        'Cmd_MBExport_Recipe
        '
        Me.Cmd_MBExport_Recipe.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MBExport_Recipe.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MBExport_Recipe.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MBExport_Recipe.FlatAppearance.BorderSize = 0
        Me.Cmd_MBExport_Recipe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MBExport_Recipe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MBExport_Recipe.GlowingingSpeed = 50
        Me.Cmd_MBExport_Recipe.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MBExport_Recipe.Location = New System.Drawing.Point(63, -16)
        Me.Cmd_MBExport_Recipe.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MBExport_Recipe.Name = "Cmd_MBExport_Recipe"
        Me.Cmd_MBExport_Recipe.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MBExport_Recipe.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MBExport_Recipe.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MBExport_Recipe.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MBExport_Recipe.Radius = 30
        Me.Cmd_MBExport_Recipe.Size = New System.Drawing.Size(38, 40)
        Me.Cmd_MBExport_Recipe.TabIndex = 36
        Me.Cmd_MBExport_Recipe.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MBExport_Recipe.Text = "Export Recipe"
        Me.Cmd_MBExport_Recipe.UseVisualStyleBackColor = True
        Me.Cmd_MBExport_Recipe.Visible = False
        '
        'Cmd_MBImport_Display_Recipe_Costing
        '
        Me.Cmd_MBImport_Display_Recipe_Costing.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MBImport_Display_Recipe_Costing.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MBImport_Display_Recipe_Costing.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MBImport_Display_Recipe_Costing.FlatAppearance.BorderSize = 0
        Me.Cmd_MBImport_Display_Recipe_Costing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MBImport_Display_Recipe_Costing.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MBImport_Display_Recipe_Costing.GlowingingSpeed = 50
        Me.Cmd_MBImport_Display_Recipe_Costing.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MBImport_Display_Recipe_Costing.Location = New System.Drawing.Point(6, 63)
        Me.Cmd_MBImport_Display_Recipe_Costing.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MBImport_Display_Recipe_Costing.Name = "Cmd_MBImport_Display_Recipe_Costing"
        Me.Cmd_MBImport_Display_Recipe_Costing.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MBImport_Display_Recipe_Costing.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MBImport_Display_Recipe_Costing.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MBImport_Display_Recipe_Costing.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MBImport_Display_Recipe_Costing.Radius = 30
        Me.Cmd_MBImport_Display_Recipe_Costing.Size = New System.Drawing.Size(116, 54)
        Me.Cmd_MBImport_Display_Recipe_Costing.TabIndex = 35
        Me.Cmd_MBImport_Display_Recipe_Costing.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MBImport_Display_Recipe_Costing.Text = "Recipe Costing"
        Me.Cmd_MBImport_Display_Recipe_Costing.UseVisualStyleBackColor = False
        Me.Cmd_MBImport_Display_Recipe_Costing.Visible = False
        '
        'Cmd_MBImport_Recipe
        '
        Me.Cmd_MBImport_Recipe.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MBImport_Recipe.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MBImport_Recipe.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MBImport_Recipe.FlatAppearance.BorderSize = 0
        Me.Cmd_MBImport_Recipe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MBImport_Recipe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MBImport_Recipe.GlowingingSpeed = 50
        Me.Cmd_MBImport_Recipe.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MBImport_Recipe.Location = New System.Drawing.Point(5, -8)
        Me.Cmd_MBImport_Recipe.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MBImport_Recipe.Name = "Cmd_MBImport_Recipe"
        Me.Cmd_MBImport_Recipe.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MBImport_Recipe.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MBImport_Recipe.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MBImport_Recipe.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MBImport_Recipe.Radius = 30
        Me.Cmd_MBImport_Recipe.Size = New System.Drawing.Size(43, 38)
        Me.Cmd_MBImport_Recipe.TabIndex = 34
        Me.Cmd_MBImport_Recipe.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.Cmd_MBImport_Recipe.Text = "Import Recipe"
        Me.Cmd_MBImport_Recipe.UseVisualStyleBackColor = True
        Me.Cmd_MBImport_Recipe.Visible = False
        '
        'ThinkSoftLib0011
        '
        Me.ThinkSoftLib0011.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0011.BaseColor = System.Drawing.Color.YellowGreen
        Me.ThinkSoftLib0011.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.ThinkSoftLib0011.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0011.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0011.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0011.GlowingingSpeed = 50
        Me.ThinkSoftLib0011.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0011.Location = New System.Drawing.Point(683, 18)
        Me.ThinkSoftLib0011.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0011.Name = "ThinkSoftLib0011"
        Me.ThinkSoftLib0011.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0011.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0011.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.Radius = 17
        Me.ThinkSoftLib0011.Size = New System.Drawing.Size(71, 31)
        Me.ThinkSoftLib0011.TabIndex = 32
        Me.ThinkSoftLib0011.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.OK
        Me.ThinkSoftLib0011.Text = "ABC"
        Me.ThinkSoftLib0011.UseCompatibleTextRendering = True
        Me.ThinkSoftLib0011.UseVisualStyleBackColor = True
        Me.ThinkSoftLib0011.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(442, 91)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(191, 13)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "If In-Active Make All Location In-Active"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(270, 181)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 14)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Category"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_Item_Category
        '
        Me.Cbo_Item_Category.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Item_Category.FormattingEnabled = True
        Me.Cbo_Item_Category.Location = New System.Drawing.Point(329, 176)
        Me.Cbo_Item_Category.Name = "Cbo_Item_Category"
        Me.Cbo_Item_Category.Size = New System.Drawing.Size(113, 21)
        Me.Cbo_Item_Category.TabIndex = 21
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
        Me.Cbo_ACTIVE_INACTIVE.Location = New System.Drawing.Point(376, 90)
        Me.Cbo_ACTIVE_INACTIVE.Name = "Cbo_ACTIVE_INACTIVE"
        Me.Cbo_ACTIVE_INACTIVE.Size = New System.Drawing.Size(66, 21)
        Me.Cbo_ACTIVE_INACTIVE.TabIndex = 18
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.Tab_Ingredients)
        Me.TabControl1.Controls.Add(Me.TAX_Country)
        Me.TabControl1.Controls.Add(Me.MC_SC)
        Me.TabControl1.Location = New System.Drawing.Point(10, 337)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(681, 128)
        Me.TabControl1.TabIndex = 17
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
        Me.lbl_TAX_Message.Text = "TAX Is not Applicable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To make Applicable GoTo Company Inf" & _
    "ormation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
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
        Me.Db_Rate.Location = New System.Drawing.Point(173, 90)
        Me.Db_Rate.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.Db_Rate.Name = "Db_Rate"
        Me.Db_Rate.Size = New System.Drawing.Size(93, 20)
        Me.Db_Rate.TabIndex = 15
        Me.Db_Rate.Tag = "Item Rate"
        '
        'CBO_GRP_MASTER
        '
        Me.CBO_GRP_MASTER.FormattingEnabled = True
        Me.CBO_GRP_MASTER.Location = New System.Drawing.Point(173, 68)
        Me.CBO_GRP_MASTER.Name = "CBO_GRP_MASTER"
        Me.CBO_GRP_MASTER.Size = New System.Drawing.Size(269, 21)
        Me.CBO_GRP_MASTER.TabIndex = 14
        '
        'TXT_UNIT
        '
        Me.TXT_UNIT.Location = New System.Drawing.Point(291, 90)
        Me.TXT_UNIT.Name = "TXT_UNIT"
        Me.TXT_UNIT.Size = New System.Drawing.Size(47, 20)
        Me.TXT_UNIT.TabIndex = 10
        Me.TXT_UNIT.Tag = "Item Unit"
        '
        'TXT_ITEM_DESC
        '
        Me.TXT_ITEM_DESC.Location = New System.Drawing.Point(173, 47)
        Me.TXT_ITEM_DESC.MaxLength = 200
        Me.TXT_ITEM_DESC.Name = "TXT_ITEM_DESC"
        Me.TXT_ITEM_DESC.Size = New System.Drawing.Size(269, 20)
        Me.TXT_ITEM_DESC.TabIndex = 9
        Me.TXT_ITEM_DESC.Tag = "Item Description"
        '
        'TXT_ID
        '
        Me.TXT_ID.Location = New System.Drawing.Point(173, 26)
        Me.TXT_ID.MaxLength = 25
        Me.TXT_ID.Name = "TXT_ID"
        Me.TXT_ID.Size = New System.Drawing.Size(161, 20)
        Me.TXT_ID.TabIndex = 8
        Me.TXT_ID.Tag = "Item Code"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(102, 75)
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
        Me.Label5.Location = New System.Drawing.Point(337, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 14)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Status"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(99, 96)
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
        Me.Label3.Location = New System.Drawing.Point(265, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Unit"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Item Description / N ame"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(104, 31)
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
        'Frm_FI_Itmmast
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
        Me.Name = "Frm_FI_Itmmast"
        Me.Text = "Item Menu Master "
        Me.TS_Menu.ResumeLayout(False)
        Me.TS_Menu.PerformLayout()
        Me.Pnl_hidden_objects.ResumeLayout(False)
        Me.Pnl_hidden_objects.PerformLayout()
        Me.GrpBox_Form_Detial.ResumeLayout(False)
        Me.GrpBox_Form_Detial.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        CType(Me.db_MAX_STK_LEVEL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_MIN_STK_LEVEL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_Max_Allow_Discount_Per, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_Allow_KOT_Void_Time, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.db_Item_Cost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_Order_By, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.DB_Staff_Price, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_Delivery_Price, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_Drive_Through_Price, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_Corporate_Sale_Price, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_Counter_Price, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_Dine_IN_Price, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_ItemID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_Make_Time, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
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
        CType(Me.Db_Rate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
