<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Selection_Bill_For_Receipt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Selection_Bill_For_Receipt))
        Me.Pnl_Bills = New System.Windows.Forms.Panel()
        Me.Txt_Disc_Remark_H = New System.Windows.Forms.TextBox()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pnl_Select_Cancel_Button = New System.Windows.Forms.Panel()
        Me.Cmd_MB_ReOpen_Settled_Bill = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Reprint_Invoice = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Open_Cash_Drawer = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Cancel = New ThinkSoftLib001.ThinkSoftLib001()
        Me.ThinkSoftLib0011 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Mode_Buttons = New System.Windows.Forms.Panel()
        Me.Cmd_MB_CorCustWise_Wise_Receipt = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Driver_Wise_Receipt = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Staff = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Delivery_Through = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Corporate_Sale = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Delivery = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Counter = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Dine_IN = New ThinkSoftLib001.ThinkSoftLib001()
        Me.LBL_Temp = New System.Windows.Forms.Label()
        Me.Cmd_MB_All = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Bill_Detail = New System.Windows.Forms.Panel()
        Me.lbl_bill_note = New System.Windows.Forms.Label()
        Me.Fg_Item_Detail = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pnl_Summary = New System.Windows.Forms.Panel()
        Me.lbl_DCREF_No_Text = New System.Windows.Forms.Label()
        Me.lbl_DCREF_No_Caption = New System.Windows.Forms.Label()
        Me.lbl_Mode_No_Text = New System.Windows.Forms.Label()
        Me.lbl_Mode_No_Caption = New System.Windows.Forms.Label()
        Me.Pnl_Bills.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Select_Cancel_Button.SuspendLayout()
        Me.Pnl_Mode_Buttons.SuspendLayout()
        Me.Pnl_Bill_Detail.SuspendLayout()
        CType(Me.Fg_Item_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Summary.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Bills
        '
        Me.Pnl_Bills.Controls.Add(Me.Txt_Disc_Remark_H)
        Me.Pnl_Bills.Controls.Add(Me.fg1)
        Me.Pnl_Bills.Location = New System.Drawing.Point(3, 4)
        Me.Pnl_Bills.Name = "Pnl_Bills"
        Me.Pnl_Bills.Size = New System.Drawing.Size(570, 458)
        Me.Pnl_Bills.TabIndex = 0
        '
        'Txt_Disc_Remark_H
        '
        Me.Txt_Disc_Remark_H.Location = New System.Drawing.Point(227, 224)
        Me.Txt_Disc_Remark_H.Name = "Txt_Disc_Remark_H"
        Me.Txt_Disc_Remark_H.Size = New System.Drawing.Size(109, 20)
        Me.Txt_Disc_Remark_H.TabIndex = 9
        Me.Txt_Disc_Remark_H.Visible = False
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
        Me.fg1.Size = New System.Drawing.Size(570, 458)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 8
        '
        'Pnl_Select_Cancel_Button
        '
        Me.Pnl_Select_Cancel_Button.Controls.Add(Me.Cmd_MB_ReOpen_Settled_Bill)
        Me.Pnl_Select_Cancel_Button.Controls.Add(Me.Cmd_Reprint_Invoice)
        Me.Pnl_Select_Cancel_Button.Controls.Add(Me.Cmd_MB_Open_Cash_Drawer)
        Me.Pnl_Select_Cancel_Button.Controls.Add(Me.Cmd_Cancel)
        Me.Pnl_Select_Cancel_Button.Controls.Add(Me.ThinkSoftLib0011)
        Me.Pnl_Select_Cancel_Button.Location = New System.Drawing.Point(576, 3)
        Me.Pnl_Select_Cancel_Button.Name = "Pnl_Select_Cancel_Button"
        Me.Pnl_Select_Cancel_Button.Size = New System.Drawing.Size(214, 183)
        Me.Pnl_Select_Cancel_Button.TabIndex = 1
        '
        'Cmd_MB_ReOpen_Settled_Bill
        '
        Me.Cmd_MB_ReOpen_Settled_Bill.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_ReOpen_Settled_Bill.BaseColor = System.Drawing.Color.Red
        Me.Cmd_MB_ReOpen_Settled_Bill.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ReOpen_Settled_Bill.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_ReOpen_Settled_Bill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_ReOpen_Settled_Bill.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_ReOpen_Settled_Bill.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_ReOpen_Settled_Bill.GlowingingSpeed = 5000
        Me.Cmd_MB_ReOpen_Settled_Bill.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_ReOpen_Settled_Bill.Location = New System.Drawing.Point(17, 147)
        Me.Cmd_MB_ReOpen_Settled_Bill.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_ReOpen_Settled_Bill.Name = "Cmd_MB_ReOpen_Settled_Bill"
        Me.Cmd_MB_ReOpen_Settled_Bill.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_ReOpen_Settled_Bill.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_ReOpen_Settled_Bill.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ReOpen_Settled_Bill.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ReOpen_Settled_Bill.Size = New System.Drawing.Size(174, 34)
        Me.Cmd_MB_ReOpen_Settled_Bill.TabIndex = 5
        Me.Cmd_MB_ReOpen_Settled_Bill.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.Cmd_MB_ReOpen_Settled_Bill.Text = "Re-Open Bill"
        Me.Cmd_MB_ReOpen_Settled_Bill.UseVisualStyleBackColor = True
        '
        'Cmd_Reprint_Invoice
        '
        Me.Cmd_Reprint_Invoice.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Reprint_Invoice.BaseColor = System.Drawing.Color.Goldenrod
        Me.Cmd_Reprint_Invoice.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Cmd_Reprint_Invoice.FlatAppearance.BorderSize = 0
        Me.Cmd_Reprint_Invoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Reprint_Invoice.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Reprint_Invoice.GlowingingSpeed = 5000
        Me.Cmd_Reprint_Invoice.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Reprint_Invoice.Location = New System.Drawing.Point(17, 76)
        Me.Cmd_Reprint_Invoice.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Reprint_Invoice.Name = "Cmd_Reprint_Invoice"
        Me.Cmd_Reprint_Invoice.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Reprint_Invoice.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Reprint_Invoice.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Reprint_Invoice.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Reprint_Invoice.Size = New System.Drawing.Size(174, 34)
        Me.Cmd_Reprint_Invoice.TabIndex = 4
        Me.Cmd_Reprint_Invoice.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.Cmd_Reprint_Invoice.Text = "Reprint Receipt"
        Me.Cmd_Reprint_Invoice.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Open_Cash_Drawer
        '
        Me.Cmd_MB_Open_Cash_Drawer.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Open_Cash_Drawer.BaseColor = System.Drawing.Color.SkyBlue
        Me.Cmd_MB_Open_Cash_Drawer.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Cmd_MB_Open_Cash_Drawer.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Open_Cash_Drawer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Open_Cash_Drawer.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Open_Cash_Drawer.GlowingingSpeed = 5000
        Me.Cmd_MB_Open_Cash_Drawer.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Open_Cash_Drawer.Location = New System.Drawing.Point(17, 39)
        Me.Cmd_MB_Open_Cash_Drawer.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Open_Cash_Drawer.Name = "Cmd_MB_Open_Cash_Drawer"
        Me.Cmd_MB_Open_Cash_Drawer.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Open_Cash_Drawer.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Open_Cash_Drawer.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Open_Cash_Drawer.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Open_Cash_Drawer.Size = New System.Drawing.Size(174, 34)
        Me.Cmd_MB_Open_Cash_Drawer.TabIndex = 3
        Me.Cmd_MB_Open_Cash_Drawer.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.Cmd_MB_Open_Cash_Drawer.Text = "Open Cash Drawer"
        Me.Cmd_MB_Open_Cash_Drawer.UseVisualStyleBackColor = True
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Cancel.BaseColor = System.Drawing.Color.Coral
        Me.Cmd_Cancel.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Cmd_Cancel.FlatAppearance.BorderSize = 0
        Me.Cmd_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Cancel.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Cancel.GlowingingSpeed = 5000
        Me.Cmd_Cancel.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Cancel.Location = New System.Drawing.Point(17, 111)
        Me.Cmd_Cancel.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Cancel.Name = "Cmd_Cancel"
        Me.Cmd_Cancel.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Cancel.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Cancel.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Cancel.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Cancel.Size = New System.Drawing.Size(174, 34)
        Me.Cmd_Cancel.TabIndex = 2
        Me.Cmd_Cancel.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.Cmd_Cancel.Text = "Cancel / Exit {Esc}"
        Me.Cmd_Cancel.UseVisualStyleBackColor = True
        '
        'ThinkSoftLib0011
        '
        Me.ThinkSoftLib0011.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0011.BaseColor = System.Drawing.Color.LightGreen
        Me.ThinkSoftLib0011.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.ThinkSoftLib0011.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0011.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0011.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0011.GlowingingSpeed = 5000
        Me.ThinkSoftLib0011.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0011.Location = New System.Drawing.Point(17, 3)
        Me.ThinkSoftLib0011.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0011.Name = "ThinkSoftLib0011"
        Me.ThinkSoftLib0011.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0011.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0011.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.Size = New System.Drawing.Size(174, 34)
        Me.ThinkSoftLib0011.TabIndex = 1
        Me.ThinkSoftLib0011.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.ThinkSoftLib0011.Text = "Proceed To Settle {F12}"
        Me.ThinkSoftLib0011.UseVisualStyleBackColor = True
        '
        'Pnl_Mode_Buttons
        '
        Me.Pnl_Mode_Buttons.Controls.Add(Me.Cmd_MB_CorCustWise_Wise_Receipt)
        Me.Pnl_Mode_Buttons.Controls.Add(Me.Cmd_MB_Driver_Wise_Receipt)
        Me.Pnl_Mode_Buttons.Controls.Add(Me.Cmd_MB_Staff)
        Me.Pnl_Mode_Buttons.Controls.Add(Me.Cmd_MB_Delivery_Through)
        Me.Pnl_Mode_Buttons.Controls.Add(Me.Cmd_MB_Corporate_Sale)
        Me.Pnl_Mode_Buttons.Controls.Add(Me.Cmd_MB_Delivery)
        Me.Pnl_Mode_Buttons.Controls.Add(Me.Cmd_MB_Counter)
        Me.Pnl_Mode_Buttons.Controls.Add(Me.Cmd_MB_Dine_IN)
        Me.Pnl_Mode_Buttons.Controls.Add(Me.LBL_Temp)
        Me.Pnl_Mode_Buttons.Controls.Add(Me.Cmd_MB_All)
        Me.Pnl_Mode_Buttons.Location = New System.Drawing.Point(2, 458)
        Me.Pnl_Mode_Buttons.Name = "Pnl_Mode_Buttons"
        Me.Pnl_Mode_Buttons.Size = New System.Drawing.Size(788, 60)
        Me.Pnl_Mode_Buttons.TabIndex = 2
        '
        'Cmd_MB_CorCustWise_Wise_Receipt
        '
        Me.Cmd_MB_CorCustWise_Wise_Receipt.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_CorCustWise_Wise_Receipt.BaseColor = System.Drawing.Color.Crimson
        Me.Cmd_MB_CorCustWise_Wise_Receipt.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_CorCustWise_Wise_Receipt.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_CorCustWise_Wise_Receipt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_CorCustWise_Wise_Receipt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_CorCustWise_Wise_Receipt.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_CorCustWise_Wise_Receipt.GlowingingSpeed = 5000
        Me.Cmd_MB_CorCustWise_Wise_Receipt.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_CorCustWise_Wise_Receipt.Location = New System.Drawing.Point(451, 31)
        Me.Cmd_MB_CorCustWise_Wise_Receipt.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_CorCustWise_Wise_Receipt.Name = "Cmd_MB_CorCustWise_Wise_Receipt"
        Me.Cmd_MB_CorCustWise_Wise_Receipt.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_CorCustWise_Wise_Receipt.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_CorCustWise_Wise_Receipt.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_CorCustWise_Wise_Receipt.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_CorCustWise_Wise_Receipt.Radius = 35
        Me.Cmd_MB_CorCustWise_Wise_Receipt.Size = New System.Drawing.Size(111, 28)
        Me.Cmd_MB_CorCustWise_Wise_Receipt.TabIndex = 9
        Me.Cmd_MB_CorCustWise_Wise_Receipt.Tag = ""
        Me.Cmd_MB_CorCustWise_Wise_Receipt.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.Cmd_MB_CorCustWise_Wise_Receipt.Text = "Corporate Rece.{F6}"
        Me.Cmd_MB_CorCustWise_Wise_Receipt.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Driver_Wise_Receipt
        '
        Me.Cmd_MB_Driver_Wise_Receipt.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Driver_Wise_Receipt.BaseColor = System.Drawing.Color.LawnGreen
        Me.Cmd_MB_Driver_Wise_Receipt.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Driver_Wise_Receipt.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Driver_Wise_Receipt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Driver_Wise_Receipt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Driver_Wise_Receipt.ForeColor = System.Drawing.Color.Black
        Me.Cmd_MB_Driver_Wise_Receipt.GlowingingSpeed = 5000
        Me.Cmd_MB_Driver_Wise_Receipt.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Driver_Wise_Receipt.Location = New System.Drawing.Point(339, 29)
        Me.Cmd_MB_Driver_Wise_Receipt.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Driver_Wise_Receipt.Name = "Cmd_MB_Driver_Wise_Receipt"
        Me.Cmd_MB_Driver_Wise_Receipt.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Driver_Wise_Receipt.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Driver_Wise_Receipt.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Driver_Wise_Receipt.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Driver_Wise_Receipt.Radius = 35
        Me.Cmd_MB_Driver_Wise_Receipt.Size = New System.Drawing.Size(111, 30)
        Me.Cmd_MB_Driver_Wise_Receipt.TabIndex = 8
        Me.Cmd_MB_Driver_Wise_Receipt.Tag = ""
        Me.Cmd_MB_Driver_Wise_Receipt.testdcs = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs)
        Me.Cmd_MB_Driver_Wise_Receipt.Text = "Driver Receipt {F5}"
        Me.Cmd_MB_Driver_Wise_Receipt.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Staff
        '
        Me.Cmd_MB_Staff.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Staff.BaseColor = System.Drawing.Color.SeaGreen
        Me.Cmd_MB_Staff.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.Cmd_MB_Staff.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Staff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Staff.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Staff.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Staff.GlowingingSpeed = 5000
        Me.Cmd_MB_Staff.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Staff.Location = New System.Drawing.Point(675, 2)
        Me.Cmd_MB_Staff.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Staff.Name = "Cmd_MB_Staff"
        Me.Cmd_MB_Staff.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Staff.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Staff.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Staff.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Staff.Radius = 35
        Me.Cmd_MB_Staff.Size = New System.Drawing.Size(111, 51)
        Me.Cmd_MB_Staff.TabIndex = 7
        Me.Cmd_MB_Staff.Tag = "6"
        Me.Cmd_MB_Staff.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.Cmd_MB_Staff.Text = "Staff"
        Me.Cmd_MB_Staff.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Delivery_Through
        '
        Me.Cmd_MB_Delivery_Through.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Delivery_Through.BaseColor = System.Drawing.Color.Maroon
        Me.Cmd_MB_Delivery_Through.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delivery_Through.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Delivery_Through.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Delivery_Through.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Delivery_Through.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Delivery_Through.GlowingingSpeed = 5000
        Me.Cmd_MB_Delivery_Through.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Delivery_Through.Location = New System.Drawing.Point(563, 2)
        Me.Cmd_MB_Delivery_Through.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Delivery_Through.Name = "Cmd_MB_Delivery_Through"
        Me.Cmd_MB_Delivery_Through.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Delivery_Through.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Delivery_Through.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delivery_Through.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delivery_Through.Radius = 35
        Me.Cmd_MB_Delivery_Through.Size = New System.Drawing.Size(111, 51)
        Me.Cmd_MB_Delivery_Through.TabIndex = 6
        Me.Cmd_MB_Delivery_Through.Tag = "5"
        Me.Cmd_MB_Delivery_Through.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.Cmd_MB_Delivery_Through.Text = "Delivery Through"
        Me.Cmd_MB_Delivery_Through.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Corporate_Sale
        '
        Me.Cmd_MB_Corporate_Sale.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Corporate_Sale.BaseColor = System.Drawing.Color.Crimson
        Me.Cmd_MB_Corporate_Sale.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Corporate_Sale.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Corporate_Sale.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Corporate_Sale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Corporate_Sale.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Corporate_Sale.GlowingingSpeed = 5000
        Me.Cmd_MB_Corporate_Sale.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Corporate_Sale.Location = New System.Drawing.Point(451, 1)
        Me.Cmd_MB_Corporate_Sale.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Corporate_Sale.Name = "Cmd_MB_Corporate_Sale"
        Me.Cmd_MB_Corporate_Sale.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Corporate_Sale.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Corporate_Sale.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Corporate_Sale.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Corporate_Sale.Radius = 35
        Me.Cmd_MB_Corporate_Sale.Size = New System.Drawing.Size(111, 28)
        Me.Cmd_MB_Corporate_Sale.TabIndex = 5
        Me.Cmd_MB_Corporate_Sale.Tag = "4"
        Me.Cmd_MB_Corporate_Sale.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.Cmd_MB_Corporate_Sale.Text = "Corporate Sale"
        Me.Cmd_MB_Corporate_Sale.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Delivery
        '
        Me.Cmd_MB_Delivery.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Delivery.BaseColor = System.Drawing.Color.MediumVioletRed
        Me.Cmd_MB_Delivery.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delivery.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Delivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Delivery.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Delivery.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Delivery.GlowingingSpeed = 5000
        Me.Cmd_MB_Delivery.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Delivery.Location = New System.Drawing.Point(339, 1)
        Me.Cmd_MB_Delivery.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Delivery.Name = "Cmd_MB_Delivery"
        Me.Cmd_MB_Delivery.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Delivery.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Delivery.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delivery.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delivery.Radius = 35
        Me.Cmd_MB_Delivery.Size = New System.Drawing.Size(111, 30)
        Me.Cmd_MB_Delivery.TabIndex = 4
        Me.Cmd_MB_Delivery.Tag = "3"
        Me.Cmd_MB_Delivery.testdcs = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs)
        Me.Cmd_MB_Delivery.Text = "Delivery {F4}"
        Me.Cmd_MB_Delivery.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Counter
        '
        Me.Cmd_MB_Counter.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Counter.BaseColor = System.Drawing.Color.Purple
        Me.Cmd_MB_Counter.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cmd_MB_Counter.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Counter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Counter.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Counter.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Counter.GlowingingSpeed = 5000
        Me.Cmd_MB_Counter.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Counter.Location = New System.Drawing.Point(227, 2)
        Me.Cmd_MB_Counter.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Counter.Name = "Cmd_MB_Counter"
        Me.Cmd_MB_Counter.OnColor = System.Drawing.Color.Purple
        Me.Cmd_MB_Counter.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cmd_MB_Counter.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Counter.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Counter.Radius = 35
        Me.Cmd_MB_Counter.Size = New System.Drawing.Size(111, 51)
        Me.Cmd_MB_Counter.TabIndex = 3
        Me.Cmd_MB_Counter.Tag = "2"
        Me.Cmd_MB_Counter.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.Cmd_MB_Counter.Text = "Counter {F3}"
        Me.Cmd_MB_Counter.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Dine_IN
        '
        Me.Cmd_MB_Dine_IN.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Dine_IN.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Dine_IN.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Cmd_MB_Dine_IN.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Dine_IN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Dine_IN.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Dine_IN.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Dine_IN.GlowingingSpeed = 5000
        Me.Cmd_MB_Dine_IN.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Dine_IN.Location = New System.Drawing.Point(115, 2)
        Me.Cmd_MB_Dine_IN.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Dine_IN.Name = "Cmd_MB_Dine_IN"
        Me.Cmd_MB_Dine_IN.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Dine_IN.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Cmd_MB_Dine_IN.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Dine_IN.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Dine_IN.Radius = 35
        Me.Cmd_MB_Dine_IN.Size = New System.Drawing.Size(111, 51)
        Me.Cmd_MB_Dine_IN.TabIndex = 2
        Me.Cmd_MB_Dine_IN.Tag = "1"
        Me.Cmd_MB_Dine_IN.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.Cmd_MB_Dine_IN.Text = "Dine-IN {F2}"
        Me.Cmd_MB_Dine_IN.UseVisualStyleBackColor = True
        '
        'LBL_Temp
        '
        Me.LBL_Temp.AutoSize = True
        Me.LBL_Temp.Location = New System.Drawing.Point(676, 0)
        Me.LBL_Temp.Name = "LBL_Temp"
        Me.LBL_Temp.Size = New System.Drawing.Size(73, 13)
        Me.LBL_Temp.TabIndex = 1
        Me.LBL_Temp.Text = "TEMP LABLE"
        Me.LBL_Temp.Visible = False
        '
        'Cmd_MB_All
        '
        Me.Cmd_MB_All.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_All.BaseColor = System.Drawing.Color.Navy
        Me.Cmd_MB_All.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cmd_MB_All.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_All.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_All.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_All.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_All.GlowingingSpeed = 5000
        Me.Cmd_MB_All.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_All.Location = New System.Drawing.Point(3, 2)
        Me.Cmd_MB_All.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_All.Name = "Cmd_MB_All"
        Me.Cmd_MB_All.OnColor = System.Drawing.Color.Navy
        Me.Cmd_MB_All.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cmd_MB_All.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_All.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_All.Radius = 35
        Me.Cmd_MB_All.Size = New System.Drawing.Size(111, 51)
        Me.Cmd_MB_All.TabIndex = 0
        Me.Cmd_MB_All.Tag = "All"
        Me.Cmd_MB_All.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.NoControl
        Me.Cmd_MB_All.Text = "All {F1}"
        Me.Cmd_MB_All.UseVisualStyleBackColor = True
        '
        'Pnl_Bill_Detail
        '
        Me.Pnl_Bill_Detail.Controls.Add(Me.lbl_bill_note)
        Me.Pnl_Bill_Detail.Controls.Add(Me.Fg_Item_Detail)
        Me.Pnl_Bill_Detail.Location = New System.Drawing.Point(576, 188)
        Me.Pnl_Bill_Detail.Name = "Pnl_Bill_Detail"
        Me.Pnl_Bill_Detail.Size = New System.Drawing.Size(213, 217)
        Me.Pnl_Bill_Detail.TabIndex = 3
        '
        'lbl_bill_note
        '
        Me.lbl_bill_note.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_bill_note.Location = New System.Drawing.Point(37, 162)
        Me.lbl_bill_note.Name = "lbl_bill_note"
        Me.lbl_bill_note.Size = New System.Drawing.Size(91, 23)
        Me.lbl_bill_note.TabIndex = 10
        Me.lbl_bill_note.Text = "bill note"
        Me.lbl_bill_note.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_bill_note.Visible = False
        '
        'Fg_Item_Detail
        '
        Me.Fg_Item_Detail.ColumnInfo = "1,0,0,0,0,85,Columns:"
        Me.Fg_Item_Detail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Fg_Item_Detail.ExtendLastCol = True
        Me.Fg_Item_Detail.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Fg_Item_Detail.Location = New System.Drawing.Point(0, 0)
        Me.Fg_Item_Detail.Name = "Fg_Item_Detail"
        Me.Fg_Item_Detail.Rows.Count = 1
        Me.Fg_Item_Detail.Rows.DefaultSize = 17
        Me.Fg_Item_Detail.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.Fg_Item_Detail.Size = New System.Drawing.Size(213, 217)
        Me.Fg_Item_Detail.StyleInfo = resources.GetString("Fg_Item_Detail.StyleInfo")
        Me.Fg_Item_Detail.TabIndex = 9
        '
        'Pnl_Summary
        '
        Me.Pnl_Summary.Controls.Add(Me.lbl_DCREF_No_Text)
        Me.Pnl_Summary.Controls.Add(Me.lbl_DCREF_No_Caption)
        Me.Pnl_Summary.Controls.Add(Me.lbl_Mode_No_Text)
        Me.Pnl_Summary.Controls.Add(Me.lbl_Mode_No_Caption)
        Me.Pnl_Summary.Location = New System.Drawing.Point(576, 410)
        Me.Pnl_Summary.Name = "Pnl_Summary"
        Me.Pnl_Summary.Size = New System.Drawing.Size(212, 49)
        Me.Pnl_Summary.TabIndex = 4
        '
        'lbl_DCREF_No_Text
        '
        Me.lbl_DCREF_No_Text.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DCREF_No_Text.Location = New System.Drawing.Point(99, 23)
        Me.lbl_DCREF_No_Text.Name = "lbl_DCREF_No_Text"
        Me.lbl_DCREF_No_Text.Size = New System.Drawing.Size(105, 23)
        Me.lbl_DCREF_No_Text.TabIndex = 9
        Me.lbl_DCREF_No_Text.Text = "Label1"
        Me.lbl_DCREF_No_Text.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_DCREF_No_Caption
        '
        Me.lbl_DCREF_No_Caption.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DCREF_No_Caption.Location = New System.Drawing.Point(2, 23)
        Me.lbl_DCREF_No_Caption.Name = "lbl_DCREF_No_Caption"
        Me.lbl_DCREF_No_Caption.Size = New System.Drawing.Size(110, 23)
        Me.lbl_DCREF_No_Caption.TabIndex = 8
        Me.lbl_DCREF_No_Caption.Text = "Label1"
        Me.lbl_DCREF_No_Caption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Mode_No_Text
        '
        Me.lbl_Mode_No_Text.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Mode_No_Text.Location = New System.Drawing.Point(118, 0)
        Me.lbl_Mode_No_Text.Name = "lbl_Mode_No_Text"
        Me.lbl_Mode_No_Text.Size = New System.Drawing.Size(86, 23)
        Me.lbl_Mode_No_Text.TabIndex = 7
        Me.lbl_Mode_No_Text.Text = "Label1"
        Me.lbl_Mode_No_Text.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Mode_No_Caption
        '
        Me.lbl_Mode_No_Caption.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Mode_No_Caption.Location = New System.Drawing.Point(2, 0)
        Me.lbl_Mode_No_Caption.Name = "lbl_Mode_No_Caption"
        Me.lbl_Mode_No_Caption.Size = New System.Drawing.Size(110, 23)
        Me.lbl_Mode_No_Caption.TabIndex = 6
        Me.lbl_Mode_No_Caption.Text = "Label1"
        Me.lbl_Mode_No_Caption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frm_Selection_Bill_For_Receipt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 528)
        Me.ControlBox = False
        Me.Controls.Add(Me.Pnl_Summary)
        Me.Controls.Add(Me.Pnl_Bill_Detail)
        Me.Controls.Add(Me.Pnl_Mode_Buttons)
        Me.Controls.Add(Me.Pnl_Select_Cancel_Button)
        Me.Controls.Add(Me.Pnl_Bills)
        Me.KeyPreview = True
        Me.Name = "Frm_Selection_Bill_For_Receipt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Bill to Settle"
        Me.Pnl_Bills.ResumeLayout(False)
        Me.Pnl_Bills.PerformLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Select_Cancel_Button.ResumeLayout(False)
        Me.Pnl_Mode_Buttons.ResumeLayout(False)
        Me.Pnl_Mode_Buttons.PerformLayout()
        Me.Pnl_Bill_Detail.ResumeLayout(False)
        CType(Me.Fg_Item_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Summary.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pnl_Bills As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Select_Cancel_Button As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Mode_Buttons As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Bill_Detail As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cmd_MB_All As ThinkSoftLib001.ThinkSoftLib001
    Public WithEvents Fg_Item_Detail As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents LBL_Temp As System.Windows.Forms.Label
    Friend WithEvents Cmd_Cancel As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents ThinkSoftLib0011 As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Counter As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Dine_IN As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Corporate_Sale As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Delivery As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Delivery_Through As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Pnl_Summary As System.Windows.Forms.Panel
    Friend WithEvents lbl_DCREF_No_Text As System.Windows.Forms.Label
    Friend WithEvents lbl_DCREF_No_Caption As System.Windows.Forms.Label
    Friend WithEvents lbl_Mode_No_Text As System.Windows.Forms.Label
    Friend WithEvents lbl_Mode_No_Caption As System.Windows.Forms.Label
    Friend WithEvents lbl_bill_note As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Open_Cash_Drawer As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Reprint_Invoice As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_ReOpen_Settled_Bill As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Staff As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Driver_Wise_Receipt As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_CorCustWise_Wise_Receipt As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Txt_Disc_Remark_H As System.Windows.Forms.TextBox
End Class
