Partial Class Frm_Sale_Transactions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Sale_Transactions))
        Me.Pnl_Footer = New System.Windows.Forms.Panel
        Me.Cmd_MB_KOT_Note = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Cash = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_IMEI = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Void_Bill = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_Split_Bill = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Change_Qty_RETURN = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Change_Qty = New ThinkSoftLib001.ThinkSoftLib001
        Me.Pic_MINUS = New System.Windows.Forms.PictureBox
        Me.Pic_PLUS = New System.Windows.Forms.PictureBox
        Me.Cmd_MB_Call_Receipt_Selection = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Bill_Notes = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MN_Service_Provider = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Combine = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Settle = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Select_Mode = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Cancel = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_Save = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Notes = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_Item_NEXT = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_Item_PREVIOUS = New ThinkSoftLib001.ThinkSoftLib001
        Me.Pnl_Main_Group = New System.Windows.Forms.Panel
        Me.Cmd_MB_Main_Group = New ThinkSoftLib001.ThinkSoftLib001
        Me.Pnl_Bill_Details = New System.Windows.Forms.Panel
        Me.Cmd_Mb_Take_Package = New System.Windows.Forms.Button
        Me.Lbl_Weight_From_Weighing_Scale = New System.Windows.Forms.Label
        Me.Cmd_Print_Last_Settled_Bill = New System.Windows.Forms.Button
        Me.Cmd_KOT_Print_2 = New System.Windows.Forms.Button
        Me.Cmd_MB_Back = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_KOT_Print = New ThinkSoftLib001.ThinkSoftLib001
        Me.Txt_Disc_Remark_H = New System.Windows.Forms.TextBox
        Me.Cmd_Stock = New System.Windows.Forms.Button
        Me.Lbl_Cust_Name = New System.Windows.Forms.Label
        Me.lbl_Additional_Cust_Add = New System.Windows.Forms.Label
        Me.TXT_TRN = New System.Windows.Forms.TextBox
        Me.Cmd_TRN = New System.Windows.Forms.Button
        Me.Cmd_Key_PAD_ON_OFF = New System.Windows.Forms.Button
        Me.lbl_TAX_Value = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Cmd_MB_Picture_View = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Mode = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_Bill_Hisotry = New System.Windows.Forms.Button
        Me.Cmd_LookUp_Inventory_Stock_List = New System.Windows.Forms.Button
        Me.Cmd_LookUp_FI_Itmmast = New System.Windows.Forms.Button
        Me.Txt_Item_CD = New System.Windows.Forms.TextBox
        Me.lbl_Bill_Note = New System.Windows.Forms.Label
        Me.ThinkSoftLib0011 = New ThinkSoftLib001.ThinkSoftLib001
        Me.lbl_CustomerID = New System.Windows.Forms.Label
        Me.Cmd_MB_Select_Table = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_PAX = New ThinkSoftLib001.ThinkSoftLib001
        Me.lbl_Net_Value = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lbl_Discount_Value = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Cmd_MB_Define_Discount = New ThinkSoftLib001.ThinkSoftLib001
        Me.lbl_Gross_Value = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lbl_tables = New System.Windows.Forms.Label
        Me.lbl_tables_caption = New System.Windows.Forms.Label
        Me.Cmd_MB_Delete_Row = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Bill_Print = New ThinkSoftLib001.ThinkSoftLib001
        Me.lbl_user_name = New System.Windows.Forms.Label
        Me.lbl_Station_ID = New System.Windows.Forms.Label
        Me.lbl_pax = New System.Windows.Forms.Label
        Me.lbl_Bill_Date = New System.Windows.Forms.Label
        Me.lbl_bill_no = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lbl_pax_caption = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Pnl_Menu_Items = New System.Windows.Forms.Panel
        Me.Pnl_Hidden_Objects = New System.Windows.Forms.Panel
        Me.Cmd_MB_Qty = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Return_Qty = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_Item_Sample = New ThinkSoftLib001.ThinkSoftLib001
        Me.Pnl_Group_UP_Down = New System.Windows.Forms.Panel
        Me.Cmd_Group_NEXT = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_Group_PREVIOUS = New ThinkSoftLib001.ThinkSoftLib001
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Pnl_Buttons = New System.Windows.Forms.Panel
        Me.MB_Button_Template = New ThinkSoftLib001.ThinkSoftLib001
        Me.Timer_Weighing_Scale = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_For_TxtItemCD_Focus = New System.Windows.Forms.Timer(Me.components)
        Me.Pnl_KOT_Remark = New System.Windows.Forms.Panel
        Me.Cmd_MB_KOT_Remark_KeyBoard = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_KOT_Remark = New ThinkSoftLib001.ThinkSoftLib001
        Me.Txt_KOT_Remark = New System.Windows.Forms.RichTextBox
        Me.Pnl_Footer.SuspendLayout()
        CType(Me.Pic_MINUS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_PLUS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Main_Group.SuspendLayout()
        Me.Pnl_Bill_Details.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Menu_Items.SuspendLayout()
        Me.Pnl_Hidden_Objects.SuspendLayout()
        Me.Pnl_Group_UP_Down.SuspendLayout()
        Me.Pnl_Buttons.SuspendLayout()
        Me.Pnl_KOT_Remark.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Footer
        '
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_KOT_Note)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_Cash)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_IMEI)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_Void_Bill)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_Split_Bill)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_Change_Qty_RETURN)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_Change_Qty)
        Me.Pnl_Footer.Controls.Add(Me.Pic_MINUS)
        Me.Pnl_Footer.Controls.Add(Me.Pic_PLUS)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_Call_Receipt_Selection)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_Bill_Notes)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MN_Service_Provider)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_Combine)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_Settle)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_Select_Mode)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_Cancel)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_Save)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_MB_Notes)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_Item_NEXT)
        Me.Pnl_Footer.Controls.Add(Me.Cmd_Item_PREVIOUS)
        Me.Pnl_Footer.Location = New System.Drawing.Point(157, 463)
        Me.Pnl_Footer.Name = "Pnl_Footer"
        Me.Pnl_Footer.Size = New System.Drawing.Size(632, 81)
        Me.Pnl_Footer.TabIndex = 0
        '
        'Cmd_MB_KOT_Note
        '
        Me.Cmd_MB_KOT_Note.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_KOT_Note.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_MB_KOT_Note.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_MB_KOT_Note.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_KOT_Note.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_KOT_Note.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_KOT_Note.GlowingingSpeed = 5000
        Me.Cmd_MB_KOT_Note.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_KOT_Note.Location = New System.Drawing.Point(257, 37)
        Me.Cmd_MB_KOT_Note.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_KOT_Note.Name = "Cmd_MB_KOT_Note"
        Me.Cmd_MB_KOT_Note.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_KOT_Note.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_KOT_Note.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_KOT_Note.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_KOT_Note.Size = New System.Drawing.Size(36, 34)
        Me.Cmd_MB_KOT_Note.TabIndex = 29
        Me.Cmd_MB_KOT_Note.Tag = "10017"
        Me.Cmd_MB_KOT_Note.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_KOT_Note.Text = "KOT Note"
        Me.Cmd_MB_KOT_Note.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Cash
        '
        Me.Cmd_MB_Cash.BackColor = System.Drawing.Color.Black
        Me.Cmd_MB_Cash.BaseColor = System.Drawing.Color.Black
        Me.Cmd_MB_Cash.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cash.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Cash.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Cash.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Cash.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Cash.GlowingingSpeed = 5000
        Me.Cmd_MB_Cash.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Cash.Location = New System.Drawing.Point(512, 3)
        Me.Cmd_MB_Cash.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Cash.Name = "Cmd_MB_Cash"
        Me.Cmd_MB_Cash.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Cash.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Cash.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cash.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cash.Size = New System.Drawing.Size(43, 69)
        Me.Cmd_MB_Cash.TabIndex = 28
        Me.Cmd_MB_Cash.Tag = "10022"
        Me.Cmd_MB_Cash.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Cash.Text = "CASH"
        Me.Cmd_MB_Cash.UseVisualStyleBackColor = False
        '
        'Cmd_MB_IMEI
        '
        Me.Cmd_MB_IMEI.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_IMEI.BaseColor = System.Drawing.Color.DarkBlue
        Me.Cmd_MB_IMEI.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Cmd_MB_IMEI.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_IMEI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_IMEI.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_IMEI.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_IMEI.GlowingingSpeed = 5000
        Me.Cmd_MB_IMEI.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_IMEI.Location = New System.Drawing.Point(74, 2)
        Me.Cmd_MB_IMEI.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_IMEI.Name = "Cmd_MB_IMEI"
        Me.Cmd_MB_IMEI.OnColor = System.Drawing.Color.DarkBlue
        Me.Cmd_MB_IMEI.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Cmd_MB_IMEI.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_IMEI.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_IMEI.Size = New System.Drawing.Size(72, 34)
        Me.Cmd_MB_IMEI.TabIndex = 27
        Me.Cmd_MB_IMEI.Tag = "10014"
        Me.Cmd_MB_IMEI.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_IMEI.Text = "IMEI No."
        Me.Cmd_MB_IMEI.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Void_Bill
        '
        Me.Cmd_MB_Void_Bill.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Void_Bill.BaseColor = System.Drawing.Color.Magenta
        Me.Cmd_MB_Void_Bill.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Void_Bill.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Void_Bill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Void_Bill.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Void_Bill.GlowingingSpeed = 5000
        Me.Cmd_MB_Void_Bill.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Void_Bill.Location = New System.Drawing.Point(367, 37)
        Me.Cmd_MB_Void_Bill.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Void_Bill.Name = "Cmd_MB_Void_Bill"
        Me.Cmd_MB_Void_Bill.OnColor = System.Drawing.Color.Fuchsia
        Me.Cmd_MB_Void_Bill.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Void_Bill.PressColor = System.Drawing.Color.Magenta
        Me.Cmd_MB_Void_Bill.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Void_Bill.Size = New System.Drawing.Size(72, 34)
        Me.Cmd_MB_Void_Bill.TabIndex = 26
        Me.Cmd_MB_Void_Bill.Tag = "10021"
        Me.Cmd_MB_Void_Bill.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Void_Bill.Text = "Void Bill"
        Me.Cmd_MB_Void_Bill.UseVisualStyleBackColor = True
        '
        'Cmd_Split_Bill
        '
        Me.Cmd_Split_Bill.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Split_Bill.BaseColor = System.Drawing.Color.MediumPurple
        Me.Cmd_Split_Bill.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.Cmd_Split_Bill.FlatAppearance.BorderSize = 0
        Me.Cmd_Split_Bill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Split_Bill.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Split_Bill.GlowingingSpeed = 5000
        Me.Cmd_Split_Bill.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Split_Bill.Location = New System.Drawing.Point(147, 2)
        Me.Cmd_Split_Bill.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Split_Bill.Name = "Cmd_Split_Bill"
        Me.Cmd_Split_Bill.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Split_Bill.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Split_Bill.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Split_Bill.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Split_Bill.Size = New System.Drawing.Size(73, 34)
        Me.Cmd_Split_Bill.TabIndex = 25
        Me.Cmd_Split_Bill.Tag = "10015"
        Me.Cmd_Split_Bill.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_Split_Bill.Text = "Split"
        Me.Cmd_Split_Bill.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Change_Qty_RETURN
        '
        Me.Cmd_MB_Change_Qty_RETURN.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Change_Qty_RETURN.BaseColor = System.Drawing.Color.LightBlue
        Me.Cmd_MB_Change_Qty_RETURN.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Cmd_MB_Change_Qty_RETURN.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Change_Qty_RETURN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Change_Qty_RETURN.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Change_Qty_RETURN.ForeColor = System.Drawing.Color.Red
        Me.Cmd_MB_Change_Qty_RETURN.GlowingingSpeed = 5000
        Me.Cmd_MB_Change_Qty_RETURN.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Change_Qty_RETURN.Location = New System.Drawing.Point(442, 2)
        Me.Cmd_MB_Change_Qty_RETURN.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Change_Qty_RETURN.Name = "Cmd_MB_Change_Qty_RETURN"
        Me.Cmd_MB_Change_Qty_RETURN.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Change_Qty_RETURN.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Change_Qty_RETURN.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Change_Qty_RETURN.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Change_Qty_RETURN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_MB_Change_Qty_RETURN.Size = New System.Drawing.Size(33, 35)
        Me.Cmd_MB_Change_Qty_RETURN.TabIndex = 24
        Me.Cmd_MB_Change_Qty_RETURN.Tag = "Change Qty"
        Me.Cmd_MB_Change_Qty_RETURN.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Change_Qty_RETURN.Text = "Q"
        Me.Cmd_MB_Change_Qty_RETURN.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Change_Qty
        '
        Me.Cmd_MB_Change_Qty.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Change_Qty.BaseColor = System.Drawing.Color.LightBlue
        Me.Cmd_MB_Change_Qty.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Cmd_MB_Change_Qty.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Change_Qty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Change_Qty.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Change_Qty.ForeColor = System.Drawing.Color.Black
        Me.Cmd_MB_Change_Qty.GlowingingSpeed = 5000
        Me.Cmd_MB_Change_Qty.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Change_Qty.Location = New System.Drawing.Point(475, 2)
        Me.Cmd_MB_Change_Qty.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Change_Qty.Name = "Cmd_MB_Change_Qty"
        Me.Cmd_MB_Change_Qty.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Change_Qty.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Change_Qty.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Change_Qty.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Change_Qty.Size = New System.Drawing.Size(34, 35)
        Me.Cmd_MB_Change_Qty.TabIndex = 23
        Me.Cmd_MB_Change_Qty.Tag = "Change Qty"
        Me.Cmd_MB_Change_Qty.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Change_Qty.Text = "Q"
        Me.Cmd_MB_Change_Qty.UseVisualStyleBackColor = True
        '
        'Pic_MINUS
        '
        Me.Pic_MINUS.Image = CType(resources.GetObject("Pic_MINUS.Image"), System.Drawing.Image)
        Me.Pic_MINUS.Location = New System.Drawing.Point(405, 2)
        Me.Pic_MINUS.Name = "Pic_MINUS"
        Me.Pic_MINUS.Size = New System.Drawing.Size(35, 34)
        Me.Pic_MINUS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_MINUS.TabIndex = 22
        Me.Pic_MINUS.TabStop = False
        '
        'Pic_PLUS
        '
        Me.Pic_PLUS.Image = CType(resources.GetObject("Pic_PLUS.Image"), System.Drawing.Image)
        Me.Pic_PLUS.Location = New System.Drawing.Point(368, 2)
        Me.Pic_PLUS.Name = "Pic_PLUS"
        Me.Pic_PLUS.Size = New System.Drawing.Size(35, 34)
        Me.Pic_PLUS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_PLUS.TabIndex = 21
        Me.Pic_PLUS.TabStop = False
        '
        'Cmd_MB_Call_Receipt_Selection
        '
        Me.Cmd_MB_Call_Receipt_Selection.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Call_Receipt_Selection.BaseColor = System.Drawing.Color.Aquamarine
        Me.Cmd_MB_Call_Receipt_Selection.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Cmd_MB_Call_Receipt_Selection.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Call_Receipt_Selection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Call_Receipt_Selection.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Call_Receipt_Selection.GlowingingSpeed = 5000
        Me.Cmd_MB_Call_Receipt_Selection.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Call_Receipt_Selection.Location = New System.Drawing.Point(294, 37)
        Me.Cmd_MB_Call_Receipt_Selection.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Call_Receipt_Selection.Name = "Cmd_MB_Call_Receipt_Selection"
        Me.Cmd_MB_Call_Receipt_Selection.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Call_Receipt_Selection.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Call_Receipt_Selection.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Call_Receipt_Selection.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Call_Receipt_Selection.Size = New System.Drawing.Size(71, 32)
        Me.Cmd_MB_Call_Receipt_Selection.TabIndex = 20
        Me.Cmd_MB_Call_Receipt_Selection.Tag = "10020"
        Me.Cmd_MB_Call_Receipt_Selection.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Call_Receipt_Selection.Text = "Receipt"
        Me.Cmd_MB_Call_Receipt_Selection.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Bill_Notes
        '
        Me.Cmd_MB_Bill_Notes.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Bill_Notes.BaseColor = System.Drawing.Color.OliveDrab
        Me.Cmd_MB_Bill_Notes.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_MB_Bill_Notes.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Bill_Notes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Bill_Notes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Bill_Notes.GlowingingSpeed = 5000
        Me.Cmd_MB_Bill_Notes.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Bill_Notes.Location = New System.Drawing.Point(222, 37)
        Me.Cmd_MB_Bill_Notes.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Bill_Notes.Name = "Cmd_MB_Bill_Notes"
        Me.Cmd_MB_Bill_Notes.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Bill_Notes.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Bill_Notes.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Notes.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Notes.Size = New System.Drawing.Size(35, 34)
        Me.Cmd_MB_Bill_Notes.TabIndex = 19
        Me.Cmd_MB_Bill_Notes.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Bill_Notes.Text = "Bill Note"
        Me.Cmd_MB_Bill_Notes.UseVisualStyleBackColor = True
        '
        'Cmd_MN_Service_Provider
        '
        Me.Cmd_MN_Service_Provider.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MN_Service_Provider.BaseColor = System.Drawing.Color.DarkSeaGreen
        Me.Cmd_MN_Service_Provider.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Cmd_MN_Service_Provider.FlatAppearance.BorderSize = 0
        Me.Cmd_MN_Service_Provider.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MN_Service_Provider.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MN_Service_Provider.GlowingingSpeed = 5000
        Me.Cmd_MN_Service_Provider.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MN_Service_Provider.Location = New System.Drawing.Point(74, 37)
        Me.Cmd_MN_Service_Provider.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MN_Service_Provider.Name = "Cmd_MN_Service_Provider"
        Me.Cmd_MN_Service_Provider.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MN_Service_Provider.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MN_Service_Provider.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MN_Service_Provider.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MN_Service_Provider.Size = New System.Drawing.Size(72, 34)
        Me.Cmd_MN_Service_Provider.TabIndex = 18
        Me.Cmd_MN_Service_Provider.Tag = "10013"
        Me.Cmd_MN_Service_Provider.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MN_Service_Provider.Text = "Service P"
        Me.Cmd_MN_Service_Provider.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Combine
        '
        Me.Cmd_MB_Combine.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Combine.BaseColor = System.Drawing.Color.SpringGreen
        Me.Cmd_MB_Combine.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.Cmd_MB_Combine.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Combine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Combine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Combine.GlowingingSpeed = 5000
        Me.Cmd_MB_Combine.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Combine.Location = New System.Drawing.Point(147, 37)
        Me.Cmd_MB_Combine.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Combine.Name = "Cmd_MB_Combine"
        Me.Cmd_MB_Combine.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Combine.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Combine.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Combine.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Combine.Size = New System.Drawing.Size(72, 34)
        Me.Cmd_MB_Combine.TabIndex = 17
        Me.Cmd_MB_Combine.Tag = "10016"
        Me.Cmd_MB_Combine.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Combine.Text = "Combine"
        Me.Cmd_MB_Combine.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Settle
        '
        Me.Cmd_MB_Settle.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Settle.BaseColor = System.Drawing.Color.Yellow
        Me.Cmd_MB_Settle.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Settle.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Settle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Settle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Settle.GlowingingSpeed = 5000
        Me.Cmd_MB_Settle.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Settle.Location = New System.Drawing.Point(557, 37)
        Me.Cmd_MB_Settle.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Settle.Name = "Cmd_MB_Settle"
        Me.Cmd_MB_Settle.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Settle.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Settle.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Settle.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Settle.Size = New System.Drawing.Size(73, 34)
        Me.Cmd_MB_Settle.TabIndex = 16
        Me.Cmd_MB_Settle.Tag = "10024"
        Me.Cmd_MB_Settle.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Settle.Text = "Settle"
        Me.Cmd_MB_Settle.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Select_Mode
        '
        Me.Cmd_MB_Select_Mode.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Select_Mode.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_MB_Select_Mode.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_MB_Select_Mode.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Select_Mode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Select_Mode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Select_Mode.GlowingingSpeed = 5000
        Me.Cmd_MB_Select_Mode.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Select_Mode.Location = New System.Drawing.Point(441, 38)
        Me.Cmd_MB_Select_Mode.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Select_Mode.Name = "Cmd_MB_Select_Mode"
        Me.Cmd_MB_Select_Mode.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Select_Mode.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Select_Mode.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select_Mode.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select_Mode.Size = New System.Drawing.Size(69, 34)
        Me.Cmd_MB_Select_Mode.TabIndex = 15
        Me.Cmd_MB_Select_Mode.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Select_Mode.Text = "Mode"
        Me.Cmd_MB_Select_Mode.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Cancel
        '
        Me.Cmd_MB_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Cancel.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_Cancel.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cancel.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Cancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Cancel.GlowingingSpeed = 5000
        Me.Cmd_MB_Cancel.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Cancel.Location = New System.Drawing.Point(1, 37)
        Me.Cmd_MB_Cancel.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Cancel.Name = "Cmd_MB_Cancel"
        Me.Cmd_MB_Cancel.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Cancel.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Cancel.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cancel.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cancel.Size = New System.Drawing.Size(72, 34)
        Me.Cmd_MB_Cancel.TabIndex = 13
        Me.Cmd_MB_Cancel.Tag = "10012"
        Me.Cmd_MB_Cancel.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Cancel.Text = "Exit {Esc}"
        Me.Cmd_MB_Cancel.UseVisualStyleBackColor = True
        '
        'Cmd_Save
        '
        Me.Cmd_Save.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Save.BaseColor = System.Drawing.Color.LawnGreen
        Me.Cmd_Save.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Save.FlatAppearance.BorderSize = 0
        Me.Cmd_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.GlowingingSpeed = 5000
        Me.Cmd_Save.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Save.Location = New System.Drawing.Point(557, 2)
        Me.Cmd_Save.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Save.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Save.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Save.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Save.Size = New System.Drawing.Size(73, 34)
        Me.Cmd_Save.TabIndex = 12
        Me.Cmd_Save.Tag = "10023"
        Me.Cmd_Save.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_Save.Text = "Save(F10)"
        Me.Cmd_Save.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Notes
        '
        Me.Cmd_MB_Notes.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Notes.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_MB_Notes.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_MB_Notes.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Notes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Notes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Notes.GlowingingSpeed = 5000
        Me.Cmd_MB_Notes.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Notes.Location = New System.Drawing.Point(221, 2)
        Me.Cmd_MB_Notes.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Notes.Name = "Cmd_MB_Notes"
        Me.Cmd_MB_Notes.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Notes.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Notes.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Notes.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Notes.Size = New System.Drawing.Size(73, 34)
        Me.Cmd_MB_Notes.TabIndex = 7
        Me.Cmd_MB_Notes.Tag = "10017"
        Me.Cmd_MB_Notes.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Notes.Text = "Item Note"
        Me.Cmd_MB_Notes.UseVisualStyleBackColor = True
        '
        'Cmd_Item_NEXT
        '
        Me.Cmd_Item_NEXT.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Item_NEXT.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_Item_NEXT.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_Item_NEXT.FlatAppearance.BorderSize = 0
        Me.Cmd_Item_NEXT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Item_NEXT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Item_NEXT.GlowingingSpeed = 5000
        Me.Cmd_Item_NEXT.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Item_NEXT.Location = New System.Drawing.Point(294, 2)
        Me.Cmd_Item_NEXT.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Item_NEXT.Name = "Cmd_Item_NEXT"
        Me.Cmd_Item_NEXT.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Item_NEXT.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Item_NEXT.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Item_NEXT.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Item_NEXT.Size = New System.Drawing.Size(72, 34)
        Me.Cmd_Item_NEXT.TabIndex = 6
        Me.Cmd_Item_NEXT.Tag = "10018"
        Me.Cmd_Item_NEXT.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_Item_NEXT.Text = "Next"
        Me.Cmd_Item_NEXT.UseVisualStyleBackColor = True
        '
        'Cmd_Item_PREVIOUS
        '
        Me.Cmd_Item_PREVIOUS.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Item_PREVIOUS.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_Item_PREVIOUS.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_Item_PREVIOUS.FlatAppearance.BorderSize = 0
        Me.Cmd_Item_PREVIOUS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Item_PREVIOUS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Item_PREVIOUS.GlowingingSpeed = 5000
        Me.Cmd_Item_PREVIOUS.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Item_PREVIOUS.Location = New System.Drawing.Point(1, 2)
        Me.Cmd_Item_PREVIOUS.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Item_PREVIOUS.Name = "Cmd_Item_PREVIOUS"
        Me.Cmd_Item_PREVIOUS.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Item_PREVIOUS.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Item_PREVIOUS.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Item_PREVIOUS.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Item_PREVIOUS.Size = New System.Drawing.Size(71, 34)
        Me.Cmd_Item_PREVIOUS.TabIndex = 5
        Me.Cmd_Item_PREVIOUS.Tag = "10019"
        Me.Cmd_Item_PREVIOUS.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_Item_PREVIOUS.Text = "Previous"
        Me.Cmd_Item_PREVIOUS.UseVisualStyleBackColor = True
        '
        'Pnl_Main_Group
        '
        Me.Pnl_Main_Group.Controls.Add(Me.Cmd_MB_Main_Group)
        Me.Pnl_Main_Group.Location = New System.Drawing.Point(2, 3)
        Me.Pnl_Main_Group.Name = "Pnl_Main_Group"
        Me.Pnl_Main_Group.Size = New System.Drawing.Size(153, 450)
        Me.Pnl_Main_Group.TabIndex = 1
        '
        'Cmd_MB_Main_Group
        '
        Me.Cmd_MB_Main_Group.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Main_Group.BaseColor = System.Drawing.Color.Gold
        Me.Cmd_MB_Main_Group.BaseStrokeColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Main_Group.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Main_Group.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Main_Group.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Main_Group.GlowingingSpeed = 5000
        Me.Cmd_MB_Main_Group.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Main_Group.Location = New System.Drawing.Point(1, 3)
        Me.Cmd_MB_Main_Group.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Main_Group.Name = "Cmd_MB_Main_Group"
        Me.Cmd_MB_Main_Group.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Main_Group.OnStrokeColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Main_Group.PressColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Main_Group.PressStrokeColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Main_Group.Size = New System.Drawing.Size(73, 54)
        Me.Cmd_MB_Main_Group.TabIndex = 0
        Me.Cmd_MB_Main_Group.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Main_Group.Text = "1234567890123456789012"
        Me.Cmd_MB_Main_Group.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cmd_MB_Main_Group.UseVisualStyleBackColor = True
        '
        'Pnl_Bill_Details
        '
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_Mb_Take_Package)
        Me.Pnl_Bill_Details.Controls.Add(Me.Lbl_Weight_From_Weighing_Scale)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_Print_Last_Settled_Bill)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_KOT_Print_2)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_MB_Back)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_KOT_Print)
        Me.Pnl_Bill_Details.Controls.Add(Me.Txt_Disc_Remark_H)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_Stock)
        Me.Pnl_Bill_Details.Controls.Add(Me.Lbl_Cust_Name)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Additional_Cust_Add)
        Me.Pnl_Bill_Details.Controls.Add(Me.TXT_TRN)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_TRN)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_Key_PAD_ON_OFF)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_TAX_Value)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label6)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_MB_Picture_View)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_MB_Mode)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_Bill_Hisotry)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_LookUp_Inventory_Stock_List)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_LookUp_FI_Itmmast)
        Me.Pnl_Bill_Details.Controls.Add(Me.Txt_Item_CD)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Bill_Note)
        Me.Pnl_Bill_Details.Controls.Add(Me.ThinkSoftLib0011)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_CustomerID)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_MB_Select_Table)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_MB_PAX)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Net_Value)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label11)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Discount_Value)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label9)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_MB_Define_Discount)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Gross_Value)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label7)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_tables)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_tables_caption)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_MB_Delete_Row)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_MB_Bill_Print)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_user_name)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Station_ID)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_pax)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Bill_Date)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_bill_no)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label5)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label4)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_pax_caption)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label2)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label1)
        Me.Pnl_Bill_Details.Controls.Add(Me.fg1)
        Me.Pnl_Bill_Details.Location = New System.Drawing.Point(537, 3)
        Me.Pnl_Bill_Details.Name = "Pnl_Bill_Details"
        Me.Pnl_Bill_Details.Size = New System.Drawing.Size(253, 460)
        Me.Pnl_Bill_Details.TabIndex = 2
        '
        'Cmd_Mb_Take_Package
        '
        Me.Cmd_Mb_Take_Package.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Take_Package.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Take_Package.Location = New System.Drawing.Point(216, 329)
        Me.Cmd_Mb_Take_Package.Name = "Cmd_Mb_Take_Package"
        Me.Cmd_Mb_Take_Package.Size = New System.Drawing.Size(31, 21)
        Me.Cmd_Mb_Take_Package.TabIndex = 54
        Me.Cmd_Mb_Take_Package.Text = "PKG"
        Me.Cmd_Mb_Take_Package.UseVisualStyleBackColor = True
        '
        'Lbl_Weight_From_Weighing_Scale
        '
        Me.Lbl_Weight_From_Weighing_Scale.BackColor = System.Drawing.Color.Black
        Me.Lbl_Weight_From_Weighing_Scale.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Weight_From_Weighing_Scale.ForeColor = System.Drawing.Color.Yellow
        Me.Lbl_Weight_From_Weighing_Scale.Location = New System.Drawing.Point(172, 2)
        Me.Lbl_Weight_From_Weighing_Scale.Name = "Lbl_Weight_From_Weighing_Scale"
        Me.Lbl_Weight_From_Weighing_Scale.Size = New System.Drawing.Size(74, 23)
        Me.Lbl_Weight_From_Weighing_Scale.TabIndex = 53
        Me.Lbl_Weight_From_Weighing_Scale.Text = "0.000"
        Me.Lbl_Weight_From_Weighing_Scale.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cmd_Print_Last_Settled_Bill
        '
        Me.Cmd_Print_Last_Settled_Bill.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Print_Last_Settled_Bill.Location = New System.Drawing.Point(197, 403)
        Me.Cmd_Print_Last_Settled_Bill.Name = "Cmd_Print_Last_Settled_Bill"
        Me.Cmd_Print_Last_Settled_Bill.Size = New System.Drawing.Size(55, 26)
        Me.Cmd_Print_Last_Settled_Bill.TabIndex = 52
        Me.Cmd_Print_Last_Settled_Bill.Text = "Print Last Settled Bill"
        Me.Cmd_Print_Last_Settled_Bill.UseVisualStyleBackColor = True
        '
        'Cmd_KOT_Print_2
        '
        Me.Cmd_KOT_Print_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_KOT_Print_2.Location = New System.Drawing.Point(144, 403)
        Me.Cmd_KOT_Print_2.Name = "Cmd_KOT_Print_2"
        Me.Cmd_KOT_Print_2.Size = New System.Drawing.Size(53, 26)
        Me.Cmd_KOT_Print_2.TabIndex = 51
        Me.Cmd_KOT_Print_2.Text = "KOT Print"
        Me.Cmd_KOT_Print_2.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Back
        '
        Me.Cmd_MB_Back.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Back.BaseColor = System.Drawing.Color.Yellow
        Me.Cmd_MB_Back.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Back.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Back.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Back.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Back.GlowingingSpeed = 5000
        Me.Cmd_MB_Back.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Back.Location = New System.Drawing.Point(2, 1)
        Me.Cmd_MB_Back.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Back.Name = "Cmd_MB_Back"
        Me.Cmd_MB_Back.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Back.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Back.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Back.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Back.Size = New System.Drawing.Size(95, 28)
        Me.Cmd_MB_Back.TabIndex = 50
        Me.Cmd_MB_Back.Tag = "10025"
        Me.Cmd_MB_Back.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Back.Text = "Back (Group)"
        Me.Cmd_MB_Back.UseVisualStyleBackColor = True
        '
        'Cmd_KOT_Print
        '
        Me.Cmd_KOT_Print.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_KOT_Print.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_KOT_Print.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_KOT_Print.FlatAppearance.BorderSize = 0
        Me.Cmd_KOT_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_KOT_Print.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_KOT_Print.GlowingingSpeed = 5000
        Me.Cmd_KOT_Print.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_KOT_Print.Location = New System.Drawing.Point(25, 276)
        Me.Cmd_KOT_Print.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_KOT_Print.Name = "Cmd_KOT_Print"
        Me.Cmd_KOT_Print.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_KOT_Print.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_KOT_Print.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_KOT_Print.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_KOT_Print.Size = New System.Drawing.Size(47, 26)
        Me.Cmd_KOT_Print.TabIndex = 20
        Me.Cmd_KOT_Print.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_KOT_Print.Text = "KOT Print"
        Me.Cmd_KOT_Print.UseVisualStyleBackColor = True
        Me.Cmd_KOT_Print.Visible = False
        '
        'Txt_Disc_Remark_H
        '
        Me.Txt_Disc_Remark_H.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Disc_Remark_H.Location = New System.Drawing.Point(14, 100)
        Me.Txt_Disc_Remark_H.Name = "Txt_Disc_Remark_H"
        Me.Txt_Disc_Remark_H.Size = New System.Drawing.Size(136, 25)
        Me.Txt_Disc_Remark_H.TabIndex = 49
        Me.Txt_Disc_Remark_H.Visible = False
        '
        'Cmd_Stock
        '
        Me.Cmd_Stock.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Stock.Location = New System.Drawing.Point(208, 1)
        Me.Cmd_Stock.Name = "Cmd_Stock"
        Me.Cmd_Stock.Size = New System.Drawing.Size(42, 27)
        Me.Cmd_Stock.TabIndex = 48
        Me.Cmd_Stock.Tag = "ON"
        Me.Cmd_Stock.Text = "Stock"
        Me.Cmd_Stock.UseVisualStyleBackColor = True
        '
        'Lbl_Cust_Name
        '
        Me.Lbl_Cust_Name.AutoEllipsis = True
        Me.Lbl_Cust_Name.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Cust_Name.Location = New System.Drawing.Point(182, 59)
        Me.Lbl_Cust_Name.Name = "Lbl_Cust_Name"
        Me.Lbl_Cust_Name.Size = New System.Drawing.Size(64, 14)
        Me.Lbl_Cust_Name.TabIndex = 47
        Me.Lbl_Cust_Name.Text = "cust"
        Me.Lbl_Cust_Name.Visible = False
        '
        'lbl_Additional_Cust_Add
        '
        Me.lbl_Additional_Cust_Add.AutoSize = True
        Me.lbl_Additional_Cust_Add.Location = New System.Drawing.Point(112, 140)
        Me.lbl_Additional_Cust_Add.Name = "lbl_Additional_Cust_Add"
        Me.lbl_Additional_Cust_Add.Size = New System.Drawing.Size(121, 13)
        Me.lbl_Additional_Cust_Add.TabIndex = 46
        Me.lbl_Additional_Cust_Add.Text = "lbl_Additional_Cust_Add"
        Me.lbl_Additional_Cust_Add.Visible = False
        '
        'TXT_TRN
        '
        Me.TXT_TRN.Location = New System.Drawing.Point(64, 290)
        Me.TXT_TRN.Name = "TXT_TRN"
        Me.TXT_TRN.Size = New System.Drawing.Size(104, 20)
        Me.TXT_TRN.TabIndex = 45
        Me.TXT_TRN.Visible = False
        '
        'Cmd_TRN
        '
        Me.Cmd_TRN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_TRN.Location = New System.Drawing.Point(181, 330)
        Me.Cmd_TRN.Name = "Cmd_TRN"
        Me.Cmd_TRN.Size = New System.Drawing.Size(31, 21)
        Me.Cmd_TRN.TabIndex = 44
        Me.Cmd_TRN.Text = "TRN"
        Me.Cmd_TRN.UseVisualStyleBackColor = True
        '
        'Cmd_Key_PAD_ON_OFF
        '
        Me.Cmd_Key_PAD_ON_OFF.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Key_PAD_ON_OFF.Location = New System.Drawing.Point(173, 1)
        Me.Cmd_Key_PAD_ON_OFF.Name = "Cmd_Key_PAD_ON_OFF"
        Me.Cmd_Key_PAD_ON_OFF.Size = New System.Drawing.Size(34, 27)
        Me.Cmd_Key_PAD_ON_OFF.TabIndex = 43
        Me.Cmd_Key_PAD_ON_OFF.Tag = "ON"
        Me.Cmd_Key_PAD_ON_OFF.Text = "K. P."
        Me.Cmd_Key_PAD_ON_OFF.UseVisualStyleBackColor = True
        '
        'lbl_TAX_Value
        '
        Me.lbl_TAX_Value.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TAX_Value.Location = New System.Drawing.Point(93, 363)
        Me.lbl_TAX_Value.Name = "lbl_TAX_Value"
        Me.lbl_TAX_Value.Size = New System.Drawing.Size(87, 18)
        Me.lbl_TAX_Value.TabIndex = 42
        Me.lbl_TAX_Value.Text = "XXXXXXXXX"
        Me.lbl_TAX_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 365)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 16)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "TAX Amt(+)"
        '
        'Cmd_MB_Picture_View
        '
        Me.Cmd_MB_Picture_View.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Picture_View.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Cmd_MB_Picture_View.BaseColor = System.Drawing.Color.Red
        Me.Cmd_MB_Picture_View.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Picture_View.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Picture_View.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cmd_MB_Picture_View.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Picture_View.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Cmd_MB_Picture_View.GlowingingSpeed = 5000
        Me.Cmd_MB_Picture_View.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Picture_View.Location = New System.Drawing.Point(219, 29)
        Me.Cmd_MB_Picture_View.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Picture_View.Name = "Cmd_MB_Picture_View"
        Me.Cmd_MB_Picture_View.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Picture_View.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Picture_View.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Picture_View.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Picture_View.Size = New System.Drawing.Size(31, 44)
        Me.Cmd_MB_Picture_View.TabIndex = 40
        Me.Cmd_MB_Picture_View.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Picture_View.Text = "Pic. Off"
        Me.Cmd_MB_Picture_View.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cmd_MB_Picture_View.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Mode
        '
        Me.Cmd_MB_Mode.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Mode.BaseColor = System.Drawing.Color.Sienna
        Me.Cmd_MB_Mode.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.Cmd_MB_Mode.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Mode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Mode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Mode.GlowingingSpeed = 5000
        Me.Cmd_MB_Mode.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Mode.Location = New System.Drawing.Point(215, 352)
        Me.Cmd_MB_Mode.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Mode.Name = "Cmd_MB_Mode"
        Me.Cmd_MB_Mode.OnColor = System.Drawing.Color.Sienna
        Me.Cmd_MB_Mode.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.Cmd_MB_Mode.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Mode.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Mode.Size = New System.Drawing.Size(34, 50)
        Me.Cmd_MB_Mode.TabIndex = 39
        Me.Cmd_MB_Mode.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Mode.Text = "SEL"
        Me.Cmd_MB_Mode.UseVisualStyleBackColor = True
        '
        'Cmd_Bill_Hisotry
        '
        Me.Cmd_Bill_Hisotry.BackColor = System.Drawing.Color.Black
        Me.Cmd_Bill_Hisotry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Bill_Hisotry.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Bill_Hisotry.ForeColor = System.Drawing.Color.White
        Me.Cmd_Bill_Hisotry.Location = New System.Drawing.Point(180, 351)
        Me.Cmd_Bill_Hisotry.Name = "Cmd_Bill_Hisotry"
        Me.Cmd_Bill_Hisotry.Size = New System.Drawing.Size(34, 51)
        Me.Cmd_Bill_Hisotry.TabIndex = 38
        Me.Cmd_Bill_Hisotry.Text = "History"
        Me.Cmd_Bill_Hisotry.UseVisualStyleBackColor = False
        '
        'Cmd_LookUp_Inventory_Stock_List
        '
        Me.Cmd_LookUp_Inventory_Stock_List.Image = My.Resources.Resources.Search21
        Me.Cmd_LookUp_Inventory_Stock_List.Location = New System.Drawing.Point(198, 28)
        Me.Cmd_LookUp_Inventory_Stock_List.Name = "Cmd_LookUp_Inventory_Stock_List"
        Me.Cmd_LookUp_Inventory_Stock_List.Size = New System.Drawing.Size(26, 27)
        Me.Cmd_LookUp_Inventory_Stock_List.TabIndex = 37
        Me.Cmd_LookUp_Inventory_Stock_List.UseVisualStyleBackColor = True
        Me.Cmd_LookUp_Inventory_Stock_List.Visible = False
        '
        'Cmd_LookUp_FI_Itmmast
        '
        Me.Cmd_LookUp_FI_Itmmast.Image = My.Resources.Resources.Search21
        Me.Cmd_LookUp_FI_Itmmast.Location = New System.Drawing.Point(139, 1)
        Me.Cmd_LookUp_FI_Itmmast.Name = "Cmd_LookUp_FI_Itmmast"
        Me.Cmd_LookUp_FI_Itmmast.Size = New System.Drawing.Size(32, 27)
        Me.Cmd_LookUp_FI_Itmmast.TabIndex = 36
        Me.Cmd_LookUp_FI_Itmmast.UseVisualStyleBackColor = True
        '
        'Txt_Item_CD
        '
        Me.Txt_Item_CD.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Item_CD.Location = New System.Drawing.Point(2, 2)
        Me.Txt_Item_CD.Name = "Txt_Item_CD"
        Me.Txt_Item_CD.Size = New System.Drawing.Size(136, 25)
        Me.Txt_Item_CD.TabIndex = 0
        '
        'lbl_Bill_Note
        '
        Me.lbl_Bill_Note.AutoSize = True
        Me.lbl_Bill_Note.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Bill_Note.Location = New System.Drawing.Point(92, 198)
        Me.lbl_Bill_Note.Name = "lbl_Bill_Note"
        Me.lbl_Bill_Note.Size = New System.Drawing.Size(51, 14)
        Me.lbl_Bill_Note.TabIndex = 35
        Me.lbl_Bill_Note.Text = "bill note"
        Me.lbl_Bill_Note.Visible = False
        '
        'ThinkSoftLib0011
        '
        Me.ThinkSoftLib0011.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0011.BaseColor = System.Drawing.Color.Silver
        Me.ThinkSoftLib0011.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0011.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0011.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0011.GlowingingSpeed = 5000
        Me.ThinkSoftLib0011.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0011.Location = New System.Drawing.Point(77, 197)
        Me.ThinkSoftLib0011.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0011.Name = "ThinkSoftLib0011"
        Me.ThinkSoftLib0011.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0011.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0011.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.Radius = 20
        Me.ThinkSoftLib0011.Size = New System.Drawing.Size(94, 47)
        Me.ThinkSoftLib0011.TabIndex = 34
        Me.ThinkSoftLib0011.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.ThinkSoftLib0011.Text = "123456789012345"
        Me.ThinkSoftLib0011.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ThinkSoftLib0011.UseVisualStyleBackColor = True
        Me.ThinkSoftLib0011.Visible = False
        '
        'lbl_CustomerID
        '
        Me.lbl_CustomerID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CustomerID.Location = New System.Drawing.Point(88, 248)
        Me.lbl_CustomerID.Name = "lbl_CustomerID"
        Me.lbl_CustomerID.Size = New System.Drawing.Size(59, 14)
        Me.lbl_CustomerID.TabIndex = 33
        Me.lbl_CustomerID.Text = "0"
        Me.lbl_CustomerID.Visible = False
        '
        'Cmd_MB_Select_Table
        '
        Me.Cmd_MB_Select_Table.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Select_Table.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_MB_Select_Table.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_MB_Select_Table.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Select_Table.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Select_Table.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Select_Table.GlowingingSpeed = 5000
        Me.Cmd_MB_Select_Table.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Select_Table.Location = New System.Drawing.Point(94, 431)
        Me.Cmd_MB_Select_Table.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Select_Table.Name = "Cmd_MB_Select_Table"
        Me.Cmd_MB_Select_Table.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Select_Table.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Select_Table.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select_Table.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select_Table.Size = New System.Drawing.Size(51, 26)
        Me.Cmd_MB_Select_Table.TabIndex = 32
        Me.Cmd_MB_Select_Table.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Select_Table.Text = "Table"
        Me.Cmd_MB_Select_Table.UseVisualStyleBackColor = True
        '
        'Cmd_MB_PAX
        '
        Me.Cmd_MB_PAX.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_PAX.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_MB_PAX.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_MB_PAX.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_PAX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_PAX.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_PAX.GlowingingSpeed = 5000
        Me.Cmd_MB_PAX.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_PAX.Location = New System.Drawing.Point(94, 403)
        Me.Cmd_MB_PAX.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_PAX.Name = "Cmd_MB_PAX"
        Me.Cmd_MB_PAX.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_PAX.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_PAX.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_PAX.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_PAX.Size = New System.Drawing.Size(50, 26)
        Me.Cmd_MB_PAX.TabIndex = 31
        Me.Cmd_MB_PAX.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_PAX.Text = "PAX"
        Me.Cmd_MB_PAX.UseVisualStyleBackColor = True
        '
        'lbl_Net_Value
        '
        Me.lbl_Net_Value.BackColor = System.Drawing.Color.YellowGreen
        Me.lbl_Net_Value.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Net_Value.Location = New System.Drawing.Point(94, 383)
        Me.lbl_Net_Value.Name = "lbl_Net_Value"
        Me.lbl_Net_Value.Size = New System.Drawing.Size(87, 18)
        Me.lbl_Net_Value.TabIndex = 30
        Me.lbl_Net_Value.Text = "XXXXXXXXX"
        Me.lbl_Net_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(0, 383)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 18)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Net Value"
        '
        'lbl_Discount_Value
        '
        Me.lbl_Discount_Value.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Discount_Value.Location = New System.Drawing.Point(94, 347)
        Me.lbl_Discount_Value.Name = "lbl_Discount_Value"
        Me.lbl_Discount_Value.Size = New System.Drawing.Size(87, 18)
        Me.lbl_Discount_Value.TabIndex = 28
        Me.lbl_Discount_Value.Text = "XXXXXXXXX"
        Me.lbl_Discount_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(0, 346)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 18)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Discount(-)"
        '
        'Cmd_MB_Define_Discount
        '
        Me.Cmd_MB_Define_Discount.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Define_Discount.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_MB_Define_Discount.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_MB_Define_Discount.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Define_Discount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Define_Discount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Define_Discount.GlowingingSpeed = 5000
        Me.Cmd_MB_Define_Discount.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Define_Discount.Location = New System.Drawing.Point(2, 431)
        Me.Cmd_MB_Define_Discount.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Define_Discount.Name = "Cmd_MB_Define_Discount"
        Me.Cmd_MB_Define_Discount.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Define_Discount.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Define_Discount.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Define_Discount.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Define_Discount.Size = New System.Drawing.Size(91, 26)
        Me.Cmd_MB_Define_Discount.TabIndex = 26
        Me.Cmd_MB_Define_Discount.Tag = "10026"
        Me.Cmd_MB_Define_Discount.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Define_Discount.Text = "Discount"
        Me.Cmd_MB_Define_Discount.UseVisualStyleBackColor = True
        '
        'lbl_Gross_Value
        '
        Me.lbl_Gross_Value.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Gross_Value.Location = New System.Drawing.Point(94, 330)
        Me.lbl_Gross_Value.Name = "lbl_Gross_Value"
        Me.lbl_Gross_Value.Size = New System.Drawing.Size(87, 18)
        Me.lbl_Gross_Value.TabIndex = 25
        Me.lbl_Gross_Value.Text = "XXXXXXXXX"
        Me.lbl_Gross_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(0, 329)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 18)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Gross Value"
        '
        'lbl_tables
        '
        Me.lbl_tables.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tables.Location = New System.Drawing.Point(165, 59)
        Me.lbl_tables.Name = "lbl_tables"
        Me.lbl_tables.Size = New System.Drawing.Size(79, 14)
        Me.lbl_tables.TabIndex = 23
        Me.lbl_tables.Text = "XXX"
        '
        'lbl_tables_caption
        '
        Me.lbl_tables_caption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tables_caption.Location = New System.Drawing.Point(125, 60)
        Me.lbl_tables_caption.Name = "lbl_tables_caption"
        Me.lbl_tables_caption.Size = New System.Drawing.Size(43, 14)
        Me.lbl_tables_caption.TabIndex = 22
        Me.lbl_tables_caption.Text = "Table"
        '
        'Cmd_MB_Delete_Row
        '
        Me.Cmd_MB_Delete_Row.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Delete_Row.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_MB_Delete_Row.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_MB_Delete_Row.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Delete_Row.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Delete_Row.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Delete_Row.GlowingingSpeed = 5000
        Me.Cmd_MB_Delete_Row.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Delete_Row.Location = New System.Drawing.Point(2, 403)
        Me.Cmd_MB_Delete_Row.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Delete_Row.Name = "Cmd_MB_Delete_Row"
        Me.Cmd_MB_Delete_Row.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Delete_Row.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Delete_Row.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delete_Row.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delete_Row.Size = New System.Drawing.Size(91, 26)
        Me.Cmd_MB_Delete_Row.TabIndex = 21
        Me.Cmd_MB_Delete_Row.Tag = "10025"
        Me.Cmd_MB_Delete_Row.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Delete_Row.Text = "Delete Row"
        Me.Cmd_MB_Delete_Row.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Bill_Print
        '
        Me.Cmd_MB_Bill_Print.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Bill_Print.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_MB_Bill_Print.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_MB_Bill_Print.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Bill_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Bill_Print.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Bill_Print.GlowingingSpeed = 5000
        Me.Cmd_MB_Bill_Print.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Bill_Print.Location = New System.Drawing.Point(147, 431)
        Me.Cmd_MB_Bill_Print.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Bill_Print.Name = "Cmd_MB_Bill_Print"
        Me.Cmd_MB_Bill_Print.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Bill_Print.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Bill_Print.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Print.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Print.Size = New System.Drawing.Size(103, 26)
        Me.Cmd_MB_Bill_Print.TabIndex = 19
        Me.Cmd_MB_Bill_Print.Tag = "10027"
        Me.Cmd_MB_Bill_Print.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Bill_Print.Text = "BILL Print(F11)"
        Me.Cmd_MB_Bill_Print.UseVisualStyleBackColor = True
        '
        'lbl_user_name
        '
        Me.lbl_user_name.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_user_name.Location = New System.Drawing.Point(165, 32)
        Me.lbl_user_name.Name = "lbl_user_name"
        Me.lbl_user_name.Size = New System.Drawing.Size(51, 14)
        Me.lbl_user_name.TabIndex = 18
        Me.lbl_user_name.Text = "XXX"
        '
        'lbl_Station_ID
        '
        Me.lbl_Station_ID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Station_ID.Location = New System.Drawing.Point(165, 45)
        Me.lbl_Station_ID.Name = "lbl_Station_ID"
        Me.lbl_Station_ID.Size = New System.Drawing.Size(51, 14)
        Me.lbl_Station_ID.TabIndex = 17
        Me.lbl_Station_ID.Text = "x"
        '
        'lbl_pax
        '
        Me.lbl_pax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pax.Location = New System.Drawing.Point(34, 59)
        Me.lbl_pax.Name = "lbl_pax"
        Me.lbl_pax.Size = New System.Drawing.Size(77, 14)
        Me.lbl_pax.TabIndex = 16
        Me.lbl_pax.Text = "xxx"
        '
        'lbl_Bill_Date
        '
        Me.lbl_Bill_Date.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Bill_Date.Location = New System.Drawing.Point(33, 46)
        Me.lbl_Bill_Date.Name = "lbl_Bill_Date"
        Me.lbl_Bill_Date.Size = New System.Drawing.Size(93, 14)
        Me.lbl_Bill_Date.TabIndex = 15
        Me.lbl_Bill_Date.Text = "Bill Date"
        '
        'lbl_bill_no
        '
        Me.lbl_bill_no.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_bill_no.Location = New System.Drawing.Point(41, 30)
        Me.lbl_bill_no.Name = "lbl_bill_no"
        Me.lbl_bill_no.Size = New System.Drawing.Size(77, 14)
        Me.lbl_bill_no.TabIndex = 14
        Me.lbl_bill_no.Text = "New"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(125, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 14)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "User"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(125, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 14)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Time"
        '
        'lbl_pax_caption
        '
        Me.lbl_pax_caption.AutoSize = True
        Me.lbl_pax_caption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pax_caption.Location = New System.Drawing.Point(2, 58)
        Me.lbl_pax_caption.Name = "lbl_pax_caption"
        Me.lbl_pax_caption.Size = New System.Drawing.Size(26, 14)
        Me.lbl_pax_caption.TabIndex = 11
        Me.lbl_pax_caption.Text = "Pax"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 14)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 14)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Bill No"
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(3, 75)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(247, 255)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 8
        '
        'Pnl_Menu_Items
        '
        Me.Pnl_Menu_Items.Controls.Add(Me.Pnl_Hidden_Objects)
        Me.Pnl_Menu_Items.Controls.Add(Me.Cmd_Item_Sample)
        Me.Pnl_Menu_Items.Location = New System.Drawing.Point(155, 3)
        Me.Pnl_Menu_Items.Name = "Pnl_Menu_Items"
        Me.Pnl_Menu_Items.Size = New System.Drawing.Size(383, 460)
        Me.Pnl_Menu_Items.TabIndex = 3
        '
        'Pnl_Hidden_Objects
        '
        Me.Pnl_Hidden_Objects.Controls.Add(Me.Cmd_MB_Qty)
        Me.Pnl_Hidden_Objects.Controls.Add(Me.Cmd_MB_Return_Qty)
        Me.Pnl_Hidden_Objects.Location = New System.Drawing.Point(97, 250)
        Me.Pnl_Hidden_Objects.Name = "Pnl_Hidden_Objects"
        Me.Pnl_Hidden_Objects.Size = New System.Drawing.Size(111, 112)
        Me.Pnl_Hidden_Objects.TabIndex = 2
        Me.Pnl_Hidden_Objects.Visible = False
        '
        'Cmd_MB_Qty
        '
        Me.Cmd_MB_Qty.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Qty.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_MB_Qty.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_MB_Qty.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Qty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Qty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Qty.GlowingingSpeed = 5000
        Me.Cmd_MB_Qty.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Qty.Location = New System.Drawing.Point(29, 70)
        Me.Cmd_MB_Qty.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Qty.Name = "Cmd_MB_Qty"
        Me.Cmd_MB_Qty.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Qty.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Qty.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Qty.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Qty.Size = New System.Drawing.Size(73, 34)
        Me.Cmd_MB_Qty.TabIndex = 16
        Me.Cmd_MB_Qty.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Qty.Text = "Multi Qty"
        Me.Cmd_MB_Qty.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Return_Qty
        '
        Me.Cmd_MB_Return_Qty.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Return_Qty.BaseColor = System.Drawing.Color.Red
        Me.Cmd_MB_Return_Qty.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Return_Qty.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Return_Qty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Return_Qty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Return_Qty.GlowingingSpeed = 5000
        Me.Cmd_MB_Return_Qty.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Return_Qty.Location = New System.Drawing.Point(8, 18)
        Me.Cmd_MB_Return_Qty.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Return_Qty.Name = "Cmd_MB_Return_Qty"
        Me.Cmd_MB_Return_Qty.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Return_Qty.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Return_Qty.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Return_Qty.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Return_Qty.Size = New System.Drawing.Size(73, 34)
        Me.Cmd_MB_Return_Qty.TabIndex = 15
        Me.Cmd_MB_Return_Qty.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_Return_Qty.Text = "Ret.Qty"
        Me.Cmd_MB_Return_Qty.UseVisualStyleBackColor = True
        '
        'Cmd_Item_Sample
        '
        Me.Cmd_Item_Sample.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Item_Sample.BaseColor = System.Drawing.Color.Silver
        Me.Cmd_Item_Sample.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Item_Sample.FlatAppearance.BorderSize = 0
        Me.Cmd_Item_Sample.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Item_Sample.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Item_Sample.GlowingingSpeed = 5000
        Me.Cmd_Item_Sample.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Item_Sample.Location = New System.Drawing.Point(6, 19)
        Me.Cmd_Item_Sample.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Item_Sample.Name = "Cmd_Item_Sample"
        Me.Cmd_Item_Sample.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Item_Sample.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Item_Sample.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Item_Sample.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Item_Sample.Radius = 20
        Me.Cmd_Item_Sample.Size = New System.Drawing.Size(94, 53)
        Me.Cmd_Item_Sample.TabIndex = 1
        Me.Cmd_Item_Sample.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_Item_Sample.Text = "123456789012345678901234567890123"
        Me.Cmd_Item_Sample.UseVisualStyleBackColor = False
        '
        'Pnl_Group_UP_Down
        '
        Me.Pnl_Group_UP_Down.Controls.Add(Me.Cmd_Group_NEXT)
        Me.Pnl_Group_UP_Down.Controls.Add(Me.Cmd_Group_PREVIOUS)
        Me.Pnl_Group_UP_Down.Location = New System.Drawing.Point(2, 457)
        Me.Pnl_Group_UP_Down.Name = "Pnl_Group_UP_Down"
        Me.Pnl_Group_UP_Down.Size = New System.Drawing.Size(153, 89)
        Me.Pnl_Group_UP_Down.TabIndex = 4
        '
        'Cmd_Group_NEXT
        '
        Me.Cmd_Group_NEXT.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Group_NEXT.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_Group_NEXT.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_Group_NEXT.FlatAppearance.BorderSize = 0
        Me.Cmd_Group_NEXT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Group_NEXT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Group_NEXT.GlowingingSpeed = 5000
        Me.Cmd_Group_NEXT.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Group_NEXT.Location = New System.Drawing.Point(77, 10)
        Me.Cmd_Group_NEXT.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Group_NEXT.Name = "Cmd_Group_NEXT"
        Me.Cmd_Group_NEXT.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Group_NEXT.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Group_NEXT.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Group_NEXT.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Group_NEXT.Size = New System.Drawing.Size(73, 68)
        Me.Cmd_Group_NEXT.TabIndex = 4
        Me.Cmd_Group_NEXT.Tag = "10018"
        Me.Cmd_Group_NEXT.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_Group_NEXT.Text = "Next"
        Me.Cmd_Group_NEXT.UseVisualStyleBackColor = True
        '
        'Cmd_Group_PREVIOUS
        '
        Me.Cmd_Group_PREVIOUS.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Group_PREVIOUS.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_Group_PREVIOUS.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_Group_PREVIOUS.FlatAppearance.BorderSize = 0
        Me.Cmd_Group_PREVIOUS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Group_PREVIOUS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Group_PREVIOUS.GlowingingSpeed = 5000
        Me.Cmd_Group_PREVIOUS.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Group_PREVIOUS.Location = New System.Drawing.Point(2, 10)
        Me.Cmd_Group_PREVIOUS.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Group_PREVIOUS.Name = "Cmd_Group_PREVIOUS"
        Me.Cmd_Group_PREVIOUS.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Group_PREVIOUS.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Group_PREVIOUS.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Group_PREVIOUS.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Group_PREVIOUS.Size = New System.Drawing.Size(73, 68)
        Me.Cmd_Group_PREVIOUS.TabIndex = 3
        Me.Cmd_Group_PREVIOUS.Tag = "10019"
        Me.Cmd_Group_PREVIOUS.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_Group_PREVIOUS.Text = "Previous"
        Me.Cmd_Group_PREVIOUS.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 60000
        '
        'Pnl_Buttons
        '
        Me.Pnl_Buttons.Controls.Add(Me.MB_Button_Template)
        Me.Pnl_Buttons.Location = New System.Drawing.Point(260, 93)
        Me.Pnl_Buttons.Name = "Pnl_Buttons"
        Me.Pnl_Buttons.Size = New System.Drawing.Size(272, 364)
        Me.Pnl_Buttons.TabIndex = 5
        Me.Pnl_Buttons.Visible = False
        '
        'MB_Button_Template
        '
        Me.MB_Button_Template.BackColor = System.Drawing.Color.Transparent
        Me.MB_Button_Template.BaseColor = System.Drawing.Color.PaleGoldenrod
        Me.MB_Button_Template.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.MB_Button_Template.FlatAppearance.BorderSize = 0
        Me.MB_Button_Template.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Button_Template.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MB_Button_Template.GlowingingSpeed = 50
        Me.MB_Button_Template.ImageSize = New System.Drawing.Size(24, 24)
        Me.MB_Button_Template.Location = New System.Drawing.Point(176, 219)
        Me.MB_Button_Template.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.MB_Button_Template.Name = "MB_Button_Template"
        Me.MB_Button_Template.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.MB_Button_Template.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.MB_Button_Template.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Button_Template.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Button_Template.Radius = 30
        Me.MB_Button_Template.Size = New System.Drawing.Size(88, 70)
        Me.MB_Button_Template.TabIndex = 0
        Me.MB_Button_Template.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.MB_Button_Template.Text = "0"
        Me.MB_Button_Template.UseVisualStyleBackColor = True
        '
        'Timer_Weighing_Scale
        '
        '
        'Timer_For_TxtItemCD_Focus
        '
        '
        'Pnl_KOT_Remark
        '
        Me.Pnl_KOT_Remark.Controls.Add(Me.Cmd_MB_KOT_Remark_KeyBoard)
        Me.Pnl_KOT_Remark.Controls.Add(Me.Cmd_MB_KOT_Remark)
        Me.Pnl_KOT_Remark.Controls.Add(Me.Txt_KOT_Remark)
        Me.Pnl_KOT_Remark.Location = New System.Drawing.Point(219, 161)
        Me.Pnl_KOT_Remark.Name = "Pnl_KOT_Remark"
        Me.Pnl_KOT_Remark.Size = New System.Drawing.Size(354, 229)
        Me.Pnl_KOT_Remark.TabIndex = 6
        Me.Pnl_KOT_Remark.Visible = False
        '
        'Cmd_MB_KOT_Remark_KeyBoard
        '
        Me.Cmd_MB_KOT_Remark_KeyBoard.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_KOT_Remark_KeyBoard.BaseColor = System.Drawing.Color.Olive
        Me.Cmd_MB_KOT_Remark_KeyBoard.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_KOT_Remark_KeyBoard.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_KOT_Remark_KeyBoard.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_KOT_Remark_KeyBoard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_KOT_Remark_KeyBoard.GlowingingSpeed = 5000
        Me.Cmd_MB_KOT_Remark_KeyBoard.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_KOT_Remark_KeyBoard.Location = New System.Drawing.Point(36, 181)
        Me.Cmd_MB_KOT_Remark_KeyBoard.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_KOT_Remark_KeyBoard.Name = "Cmd_MB_KOT_Remark_KeyBoard"
        Me.Cmd_MB_KOT_Remark_KeyBoard.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_KOT_Remark_KeyBoard.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_KOT_Remark_KeyBoard.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_KOT_Remark_KeyBoard.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_KOT_Remark_KeyBoard.Size = New System.Drawing.Size(80, 34)
        Me.Cmd_MB_KOT_Remark_KeyBoard.TabIndex = 15
        Me.Cmd_MB_KOT_Remark_KeyBoard.Tag = "10012"
        Me.Cmd_MB_KOT_Remark_KeyBoard.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_KOT_Remark_KeyBoard.Text = "Key Board"
        Me.Cmd_MB_KOT_Remark_KeyBoard.UseVisualStyleBackColor = True
        '
        'Cmd_MB_KOT_Remark
        '
        Me.Cmd_MB_KOT_Remark.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_KOT_Remark.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_KOT_Remark.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_KOT_Remark.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_KOT_Remark.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_KOT_Remark.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_KOT_Remark.GlowingingSpeed = 5000
        Me.Cmd_MB_KOT_Remark.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_KOT_Remark.Location = New System.Drawing.Point(247, 182)
        Me.Cmd_MB_KOT_Remark.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_KOT_Remark.Name = "Cmd_MB_KOT_Remark"
        Me.Cmd_MB_KOT_Remark.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_KOT_Remark.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_KOT_Remark.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_KOT_Remark.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_KOT_Remark.Size = New System.Drawing.Size(80, 34)
        Me.Cmd_MB_KOT_Remark.TabIndex = 14
        Me.Cmd_MB_KOT_Remark.Tag = "10012"
        Me.Cmd_MB_KOT_Remark.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Initiate
        Me.Cmd_MB_KOT_Remark.Text = "OK"
        Me.Cmd_MB_KOT_Remark.UseVisualStyleBackColor = True
        '
        'Txt_KOT_Remark
        '
        Me.Txt_KOT_Remark.Dock = System.Windows.Forms.DockStyle.Top
        Me.Txt_KOT_Remark.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_KOT_Remark.Location = New System.Drawing.Point(0, 0)
        Me.Txt_KOT_Remark.Name = "Txt_KOT_Remark"
        Me.Txt_KOT_Remark.Size = New System.Drawing.Size(354, 174)
        Me.Txt_KOT_Remark.TabIndex = 0
        Me.Txt_KOT_Remark.Text = ""
        '
        'Frm_Sale_Transactions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 551)
        Me.ControlBox = False
        Me.Controls.Add(Me.Pnl_KOT_Remark)
        Me.Controls.Add(Me.Pnl_Buttons)
        Me.Controls.Add(Me.Pnl_Group_UP_Down)
        Me.Controls.Add(Me.Pnl_Menu_Items)
        Me.Controls.Add(Me.Pnl_Bill_Details)
        Me.Controls.Add(Me.Pnl_Main_Group)
        Me.Controls.Add(Me.Pnl_Footer)
        Me.KeyPreview = True
        Me.Name = "Frm_Sale_Transactions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Billing Screen"
        Me.Pnl_Footer.ResumeLayout(False)
        CType(Me.Pic_MINUS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_PLUS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Main_Group.ResumeLayout(False)
        Me.Pnl_Bill_Details.ResumeLayout(False)
        Me.Pnl_Bill_Details.PerformLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Menu_Items.ResumeLayout(False)
        Me.Pnl_Hidden_Objects.ResumeLayout(False)
        Me.Pnl_Group_UP_Down.ResumeLayout(False)
        Me.Pnl_Buttons.ResumeLayout(False)
        Me.Pnl_KOT_Remark.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
