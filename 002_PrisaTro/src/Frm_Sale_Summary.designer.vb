Partial Class Frm_Sale_Summary
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbo_By_Cashier_Date_OR_Settled_Date = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cmd_Payment_Mode_Details = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Card_Discount_Report = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Location_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Payment_Mode_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Delivery_Bill_Statement = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Combo_Item_Sale_Detail = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Cash_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Corporate_Delivery_Customer = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Item_Value_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Date_Detail = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Item_Group_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Consolidated_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Cashier_Date_And_Settled_date_Diff = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_KOT_Printing_Records = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MDiscounted_Bill = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MN_Item_Payment_Report = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Hour_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Bill_Statement_with_item = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Sale_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Bill_Statement = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(115, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        '
        'Dt_From
        '
        Me.Dt_From.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(5, 24)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(290, 39)
        Me.Dt_From.TabIndex = 1
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(307, 24)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(290, 39)
        Me.Dt_To.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(420, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To :"
        '
        'Cbo_By_Cashier_Date_OR_Settled_Date
        '
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.FormattingEnabled = True
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Location = New System.Drawing.Point(87, 69)
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Name = "Cbo_By_Cashier_Date_OR_Settled_Date"
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Size = New System.Drawing.Size(233, 30)
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Filter By :"
        '
        'Cmd_Payment_Mode_Details
        '
        Me.Cmd_Payment_Mode_Details.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Payment_Mode_Details.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Payment_Mode_Details.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Payment_Mode_Details.FlatAppearance.BorderSize = 0
        Me.Cmd_Payment_Mode_Details.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Payment_Mode_Details.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Payment_Mode_Details.GlowingingSpeed = 5000
        Me.Cmd_Payment_Mode_Details.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Payment_Mode_Details.Location = New System.Drawing.Point(203, 216)
        Me.Cmd_Payment_Mode_Details.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Payment_Mode_Details.Name = "Cmd_Payment_Mode_Details"
        Me.Cmd_Payment_Mode_Details.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Payment_Mode_Details.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Payment_Mode_Details.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Payment_Mode_Details.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Payment_Mode_Details.Size = New System.Drawing.Size(188, 32)
        Me.Cmd_Payment_Mode_Details.TabIndex = 29
        Me.Cmd_Payment_Mode_Details.Tag = "10007"
        Me.Cmd_Payment_Mode_Details.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_Payment_Mode_Details.Text = "Payment Details"
        Me.Cmd_Payment_Mode_Details.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Card_Discount_Report
        '
        Me.Cmd_MD_Card_Discount_Report.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Card_Discount_Report.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Card_Discount_Report.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Card_Discount_Report.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Card_Discount_Report.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Card_Discount_Report.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Card_Discount_Report.GlowingingSpeed = 5000
        Me.Cmd_MD_Card_Discount_Report.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Card_Discount_Report.Location = New System.Drawing.Point(394, 216)
        Me.Cmd_MD_Card_Discount_Report.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Card_Discount_Report.Name = "Cmd_MD_Card_Discount_Report"
        Me.Cmd_MD_Card_Discount_Report.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Card_Discount_Report.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Card_Discount_Report.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Card_Discount_Report.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Card_Discount_Report.Size = New System.Drawing.Size(188, 32)
        Me.Cmd_MD_Card_Discount_Report.TabIndex = 28
        Me.Cmd_MD_Card_Discount_Report.Tag = "10008"
        Me.Cmd_MD_Card_Discount_Report.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MD_Card_Discount_Report.Text = "Card Discount  Rep."
        Me.Cmd_MD_Card_Discount_Report.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Location_Summary
        '
        Me.Cmd_MB_Location_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Location_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Location_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Location_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Location_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Location_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Location_Summary.GlowingingSpeed = 5000
        Me.Cmd_MB_Location_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Location_Summary.Location = New System.Drawing.Point(394, 64)
        Me.Cmd_MB_Location_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Location_Summary.Name = "Cmd_MB_Location_Summary"
        Me.Cmd_MB_Location_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Location_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Location_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Location_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Location_Summary.Size = New System.Drawing.Size(188, 54)
        Me.Cmd_MB_Location_Summary.TabIndex = 27
        Me.Cmd_MB_Location_Summary.Tag = "10002"
        Me.Cmd_MB_Location_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Location_Summary.Text = "Location Summary"
        Me.Cmd_MB_Location_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_Payment_Mode_Summary
        '
        Me.Cmd_Payment_Mode_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Payment_Mode_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Payment_Mode_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Payment_Mode_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_Payment_Mode_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Payment_Mode_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Payment_Mode_Summary.GlowingingSpeed = 5000
        Me.Cmd_Payment_Mode_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Payment_Mode_Summary.Location = New System.Drawing.Point(12, 217)
        Me.Cmd_Payment_Mode_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Payment_Mode_Summary.Name = "Cmd_Payment_Mode_Summary"
        Me.Cmd_Payment_Mode_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Payment_Mode_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Payment_Mode_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Payment_Mode_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Payment_Mode_Summary.Size = New System.Drawing.Size(188, 31)
        Me.Cmd_Payment_Mode_Summary.TabIndex = 26
        Me.Cmd_Payment_Mode_Summary.Tag = "10007"
        Me.Cmd_Payment_Mode_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_Payment_Mode_Summary.Text = "Payment Summary"
        Me.Cmd_Payment_Mode_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_Delivery_Bill_Statement
        '
        Me.Cmd_Delivery_Bill_Statement.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Delivery_Bill_Statement.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Delivery_Bill_Statement.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Delivery_Bill_Statement.FlatAppearance.BorderSize = 0
        Me.Cmd_Delivery_Bill_Statement.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Delivery_Bill_Statement.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Delivery_Bill_Statement.GlowingingSpeed = 5000
        Me.Cmd_Delivery_Bill_Statement.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Delivery_Bill_Statement.Location = New System.Drawing.Point(394, 431)
        Me.Cmd_Delivery_Bill_Statement.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Delivery_Bill_Statement.Name = "Cmd_Delivery_Bill_Statement"
        Me.Cmd_Delivery_Bill_Statement.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Delivery_Bill_Statement.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Delivery_Bill_Statement.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Delivery_Bill_Statement.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Delivery_Bill_Statement.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Delivery_Bill_Statement.TabIndex = 25
        Me.Cmd_Delivery_Bill_Statement.Tag = "10010"
        Me.Cmd_Delivery_Bill_Statement.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_Delivery_Bill_Statement.Text = "Bill Statement(DELIVERY)"
        Me.Cmd_Delivery_Bill_Statement.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Combo_Item_Sale_Detail
        '
        Me.Cmd_MB_Combo_Item_Sale_Detail.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Combo_Item_Sale_Detail.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Combo_Item_Sale_Detail.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Combo_Item_Sale_Detail.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Combo_Item_Sale_Detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Combo_Item_Sale_Detail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Combo_Item_Sale_Detail.GlowingingSpeed = 5000
        Me.Cmd_MB_Combo_Item_Sale_Detail.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Combo_Item_Sale_Detail.Location = New System.Drawing.Point(12, 431)
        Me.Cmd_MB_Combo_Item_Sale_Detail.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Combo_Item_Sale_Detail.Name = "Cmd_MB_Combo_Item_Sale_Detail"
        Me.Cmd_MB_Combo_Item_Sale_Detail.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Combo_Item_Sale_Detail.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Combo_Item_Sale_Detail.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Combo_Item_Sale_Detail.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Combo_Item_Sale_Detail.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Combo_Item_Sale_Detail.TabIndex = 24
        Me.Cmd_MB_Combo_Item_Sale_Detail.Tag = "10002"
        Me.Cmd_MB_Combo_Item_Sale_Detail.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Combo_Item_Sale_Detail.Text = "Combo Item Sale Details"
        Me.Cmd_MB_Combo_Item_Sale_Detail.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Cash_Summary
        '
        Me.Cmd_MD_Cash_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Cash_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Cash_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Cash_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Cash_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Cash_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Cash_Summary.GlowingingSpeed = 5000
        Me.Cmd_MD_Cash_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Cash_Summary.Location = New System.Drawing.Point(203, 371)
        Me.Cmd_MD_Cash_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Cash_Summary.Name = "Cmd_MD_Cash_Summary"
        Me.Cmd_MD_Cash_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Cash_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Cash_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Cash_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Cash_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MD_Cash_Summary.TabIndex = 23
        Me.Cmd_MD_Cash_Summary.Tag = "10001"
        Me.Cmd_MD_Cash_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MD_Cash_Summary.Text = "Cash Summary"
        Me.Cmd_MD_Cash_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Corporate_Delivery_Customer
        '
        Me.Cmd_MB_Corporate_Delivery_Customer.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Corporate_Delivery_Customer.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Corporate_Delivery_Customer.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Corporate_Delivery_Customer.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Corporate_Delivery_Customer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Corporate_Delivery_Customer.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Corporate_Delivery_Customer.GlowingingSpeed = 5000
        Me.Cmd_MB_Corporate_Delivery_Customer.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Corporate_Delivery_Customer.Location = New System.Drawing.Point(394, 371)
        Me.Cmd_MB_Corporate_Delivery_Customer.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Corporate_Delivery_Customer.Name = "Cmd_MB_Corporate_Delivery_Customer"
        Me.Cmd_MB_Corporate_Delivery_Customer.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Corporate_Delivery_Customer.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Corporate_Delivery_Customer.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Corporate_Delivery_Customer.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Corporate_Delivery_Customer.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Corporate_Delivery_Customer.TabIndex = 22
        Me.Cmd_MB_Corporate_Delivery_Customer.Tag = "10010"
        Me.Cmd_MB_Corporate_Delivery_Customer.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Corporate_Delivery_Customer.Text = "Customer Report  (Corporate / Local )"
        Me.Cmd_MB_Corporate_Delivery_Customer.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS
        '
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.GlowingingSpeed = 5000
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.Location = New System.Drawing.Point(9, 93)
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.Name = "Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS"
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.TabIndex = 21
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.Tag = "10002"
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.Text = "Bill Statement with BackOffice Compare (BackOffice-->POS)"
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.UseVisualStyleBackColor = True
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS.Visible = False
        '
        'Cmd_MB_Bill_Statement_Compare_BackOffice
        '
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.GlowingingSpeed = 5000
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.Location = New System.Drawing.Point(12, 371)
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.Name = "Cmd_MB_Bill_Statement_Compare_BackOffice"
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.TabIndex = 20
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.Tag = "10002"
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.Text = "Bill Statement with BackOffice Compare (Fiter on Sale Date)"
        Me.Cmd_MB_Bill_Statement_Compare_BackOffice.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Item_Value_Summary
        '
        Me.Cmd_MB_Item_Value_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Item_Value_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Item_Value_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Item_Value_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Item_Value_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Item_Value_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Item_Value_Summary.GlowingingSpeed = 5000
        Me.Cmd_MB_Item_Value_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Item_Value_Summary.Location = New System.Drawing.Point(394, 311)
        Me.Cmd_MB_Item_Value_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Item_Value_Summary.Name = "Cmd_MB_Item_Value_Summary"
        Me.Cmd_MB_Item_Value_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Item_Value_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Item_Value_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_Value_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_Value_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Item_Value_Summary.TabIndex = 19
        Me.Cmd_MB_Item_Value_Summary.Tag = "10010"
        Me.Cmd_MB_Item_Value_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Item_Value_Summary.Text = "Item Value Summary"
        Me.Cmd_MB_Item_Value_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Date_Detail
        '
        Me.Cmd_MB_Date_Detail.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Date_Detail.BaseColor = System.Drawing.Color.ForestGreen
        Me.Cmd_MB_Date_Detail.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.Cmd_MB_Date_Detail.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Date_Detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Date_Detail.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Date_Detail.GlowingingSpeed = 5000
        Me.Cmd_MB_Date_Detail.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Date_Detail.Location = New System.Drawing.Point(326, 69)
        Me.Cmd_MB_Date_Detail.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Date_Detail.Name = "Cmd_MB_Date_Detail"
        Me.Cmd_MB_Date_Detail.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Date_Detail.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Date_Detail.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Date_Detail.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Date_Detail.Size = New System.Drawing.Size(60, 31)
        Me.Cmd_MB_Date_Detail.TabIndex = 18
        Me.Cmd_MB_Date_Detail.Tag = "10006"
        Me.Cmd_MB_Date_Detail.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Date_Detail.Text = ".."
        Me.Cmd_MB_Date_Detail.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Item_Group_Summary
        '
        Me.Cmd_MB_Item_Group_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Item_Group_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Item_Group_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Item_Group_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Item_Group_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Item_Group_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Item_Group_Summary.GlowingingSpeed = 5000
        Me.Cmd_MB_Item_Group_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Item_Group_Summary.Location = New System.Drawing.Point(203, 311)
        Me.Cmd_MB_Item_Group_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Item_Group_Summary.Name = "Cmd_MB_Item_Group_Summary"
        Me.Cmd_MB_Item_Group_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Item_Group_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Item_Group_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_Group_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_Group_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Item_Group_Summary.TabIndex = 17
        Me.Cmd_MB_Item_Group_Summary.Tag = "10010"
        Me.Cmd_MB_Item_Group_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Item_Group_Summary.Text = "Item Menu Group Summary"
        Me.Cmd_MB_Item_Group_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Consolidated_Summary
        '
        Me.Cmd_MB_Consolidated_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Consolidated_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Consolidated_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Consolidated_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Consolidated_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Consolidated_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Consolidated_Summary.GlowingingSpeed = 5000
        Me.Cmd_MB_Consolidated_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Consolidated_Summary.Location = New System.Drawing.Point(394, 251)
        Me.Cmd_MB_Consolidated_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Consolidated_Summary.Name = "Cmd_MB_Consolidated_Summary"
        Me.Cmd_MB_Consolidated_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Consolidated_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Consolidated_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Consolidated_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Consolidated_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Consolidated_Summary.TabIndex = 16
        Me.Cmd_MB_Consolidated_Summary.Tag = "10010"
        Me.Cmd_MB_Consolidated_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Consolidated_Summary.Text = "Consolidated Summary"
        Me.Cmd_MB_Consolidated_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY
        '
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.GlowingingSpeed = 5000
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.Location = New System.Drawing.Point(12, 311)
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.Name = "Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY"
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.TabIndex = 15
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.Tag = "10005"
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.Text = "Sale Summary (Dubai Municipality)"
        Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY.UseVisualStyleBackColor = True
        '
        'Cmd_Cashier_Date_And_Settled_date_Diff
        '
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.FlatAppearance.BorderSize = 0
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.GlowingingSpeed = 5000
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.Location = New System.Drawing.Point(203, 251)
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.Name = "Cmd_Cashier_Date_And_Settled_date_Diff"
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.TabIndex = 14
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.Tag = "10009"
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.Text = "Cashier and Settle Different Date"
        Me.Cmd_Cashier_Date_And_Settled_date_Diff.UseVisualStyleBackColor = True
        '
        'Cmd_KOT_Printing_Records
        '
        Me.Cmd_KOT_Printing_Records.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_KOT_Printing_Records.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_KOT_Printing_Records.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_KOT_Printing_Records.FlatAppearance.BorderSize = 0
        Me.Cmd_KOT_Printing_Records.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_KOT_Printing_Records.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_KOT_Printing_Records.GlowingingSpeed = 5000
        Me.Cmd_KOT_Printing_Records.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_KOT_Printing_Records.Location = New System.Drawing.Point(12, 251)
        Me.Cmd_KOT_Printing_Records.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_KOT_Printing_Records.Name = "Cmd_KOT_Printing_Records"
        Me.Cmd_KOT_Printing_Records.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_KOT_Printing_Records.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_KOT_Printing_Records.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_KOT_Printing_Records.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_KOT_Printing_Records.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_KOT_Printing_Records.TabIndex = 11
        Me.Cmd_KOT_Printing_Records.Tag = "10004"
        Me.Cmd_KOT_Printing_Records.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_KOT_Printing_Records.Text = "KOT Printing Detail"
        Me.Cmd_KOT_Printing_Records.UseVisualStyleBackColor = True
        '
        'Cmd_MDiscounted_Bill
        '
        Me.Cmd_MDiscounted_Bill.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MDiscounted_Bill.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MDiscounted_Bill.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MDiscounted_Bill.FlatAppearance.BorderSize = 0
        Me.Cmd_MDiscounted_Bill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MDiscounted_Bill.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MDiscounted_Bill.GlowingingSpeed = 5000
        Me.Cmd_MDiscounted_Bill.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MDiscounted_Bill.Location = New System.Drawing.Point(394, 182)
        Me.Cmd_MDiscounted_Bill.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MDiscounted_Bill.Name = "Cmd_MDiscounted_Bill"
        Me.Cmd_MDiscounted_Bill.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MDiscounted_Bill.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MDiscounted_Bill.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MDiscounted_Bill.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MDiscounted_Bill.Size = New System.Drawing.Size(188, 32)
        Me.Cmd_MDiscounted_Bill.TabIndex = 10
        Me.Cmd_MDiscounted_Bill.Tag = "10008"
        Me.Cmd_MDiscounted_Bill.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MDiscounted_Bill.Text = "Discount Bill/Items"
        Me.Cmd_MDiscounted_Bill.UseVisualStyleBackColor = True
        '
        'Cmd_MN_Item_Payment_Report
        '
        Me.Cmd_MN_Item_Payment_Report.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MN_Item_Payment_Report.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MN_Item_Payment_Report.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MN_Item_Payment_Report.FlatAppearance.BorderSize = 0
        Me.Cmd_MN_Item_Payment_Report.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MN_Item_Payment_Report.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MN_Item_Payment_Report.GlowingingSpeed = 5000
        Me.Cmd_MN_Item_Payment_Report.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MN_Item_Payment_Report.Location = New System.Drawing.Point(12, 182)
        Me.Cmd_MN_Item_Payment_Report.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MN_Item_Payment_Report.Name = "Cmd_MN_Item_Payment_Report"
        Me.Cmd_MN_Item_Payment_Report.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MN_Item_Payment_Report.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MN_Item_Payment_Report.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MN_Item_Payment_Report.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MN_Item_Payment_Report.Size = New System.Drawing.Size(188, 32)
        Me.Cmd_MN_Item_Payment_Report.TabIndex = 9
        Me.Cmd_MN_Item_Payment_Report.Tag = "10007"
        Me.Cmd_MN_Item_Payment_Report.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MN_Item_Payment_Report.Text = "Item Payment Report"
        Me.Cmd_MN_Item_Payment_Report.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Hour_Summary
        '
        Me.Cmd_MB_Hour_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Hour_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Hour_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Hour_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Hour_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Hour_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Hour_Summary.GlowingingSpeed = 5000
        Me.Cmd_MB_Hour_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Hour_Summary.Location = New System.Drawing.Point(203, 182)
        Me.Cmd_MB_Hour_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Hour_Summary.Name = "Cmd_MB_Hour_Summary"
        Me.Cmd_MB_Hour_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Hour_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Hour_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Hour_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Hour_Summary.Size = New System.Drawing.Size(188, 31)
        Me.Cmd_MB_Hour_Summary.TabIndex = 8
        Me.Cmd_MB_Hour_Summary.Tag = "10003"
        Me.Cmd_MB_Hour_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Hour_Summary.Text = "Hour Summary"
        Me.Cmd_MB_Hour_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Bill_Statement_with_item
        '
        Me.Cmd_MB_Bill_Statement_with_item.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Bill_Statement_with_item.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_with_item.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_with_item.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Bill_Statement_with_item.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Bill_Statement_with_item.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Bill_Statement_with_item.GlowingingSpeed = 5000
        Me.Cmd_MB_Bill_Statement_with_item.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Bill_Statement_with_item.Location = New System.Drawing.Point(394, 122)
        Me.Cmd_MB_Bill_Statement_with_item.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Bill_Statement_with_item.Name = "Cmd_MB_Bill_Statement_with_item"
        Me.Cmd_MB_Bill_Statement_with_item.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_with_item.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_with_item.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_with_item.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Statement_with_item.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Bill_Statement_with_item.TabIndex = 7
        Me.Cmd_MB_Bill_Statement_with_item.Tag = "10006"
        Me.Cmd_MB_Bill_Statement_with_item.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Bill_Statement_with_item.Text = "Bill Statement With Item"
        Me.Cmd_MB_Bill_Statement_with_item.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Sale_Summary
        '
        Me.Cmd_MD_Sale_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Sale_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Sale_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Sale_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Sale_Summary.GlowingingSpeed = 5000
        Me.Cmd_MD_Sale_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Sale_Summary.Location = New System.Drawing.Point(12, 122)
        Me.Cmd_MD_Sale_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Sale_Summary.Name = "Cmd_MD_Sale_Summary"
        Me.Cmd_MD_Sale_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MD_Sale_Summary.TabIndex = 5
        Me.Cmd_MD_Sale_Summary.Tag = "10001"
        Me.Cmd_MD_Sale_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MD_Sale_Summary.Text = "Collection Summary"
        Me.Cmd_MD_Sale_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(203, 431)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Exit.TabIndex = 4
        Me.Cmd_MB_Exit.Tag = "10011"
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Bill_Statement
        '
        Me.Cmd_MB_Bill_Statement.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Bill_Statement.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Bill_Statement.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Bill_Statement.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Bill_Statement.GlowingingSpeed = 5000
        Me.Cmd_MB_Bill_Statement.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Bill_Statement.Location = New System.Drawing.Point(203, 122)
        Me.Cmd_MB_Bill_Statement.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Bill_Statement.Name = "Cmd_MB_Bill_Statement"
        Me.Cmd_MB_Bill_Statement.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Bill_Statement.TabIndex = 6
        Me.Cmd_MB_Bill_Statement.Tag = "10002"
        Me.Cmd_MB_Bill_Statement.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Sale
        Me.Cmd_MB_Bill_Statement.Text = "Bill Statement"
        Me.Cmd_MB_Bill_Statement.UseVisualStyleBackColor = True
        '
        'Frm_Sale_Summary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(600, 495)
        Me.Controls.Add(Me.Cmd_Payment_Mode_Details)
        Me.Controls.Add(Me.Cmd_MD_Card_Discount_Report)
        Me.Controls.Add(Me.Cmd_MB_Location_Summary)
        Me.Controls.Add(Me.Cmd_Payment_Mode_Summary)
        Me.Controls.Add(Me.Cmd_Delivery_Bill_Statement)
        Me.Controls.Add(Me.Cmd_MB_Combo_Item_Sale_Detail)
        Me.Controls.Add(Me.Cmd_MD_Cash_Summary)
        Me.Controls.Add(Me.Cmd_MB_Corporate_Delivery_Customer)
        Me.Controls.Add(Me.Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS)
        Me.Controls.Add(Me.Cmd_MB_Bill_Statement_Compare_BackOffice)
        Me.Controls.Add(Me.Cmd_MB_Item_Value_Summary)
        Me.Controls.Add(Me.Cmd_MB_Date_Detail)
        Me.Controls.Add(Me.Cmd_MB_Item_Group_Summary)
        Me.Controls.Add(Me.Cmd_MB_Consolidated_Summary)
        Me.Controls.Add(Me.Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY)
        Me.Controls.Add(Me.Cmd_Cashier_Date_And_Settled_date_Diff)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cbo_By_Cashier_Date_OR_Settled_Date)
        Me.Controls.Add(Me.Cmd_KOT_Printing_Records)
        Me.Controls.Add(Me.Cmd_MDiscounted_Bill)
        Me.Controls.Add(Me.Cmd_MN_Item_Payment_Report)
        Me.Controls.Add(Me.Cmd_MB_Hour_Summary)
        Me.Controls.Add(Me.Cmd_MB_Bill_Statement_with_item)
        Me.Controls.Add(Me.Cmd_MD_Sale_Summary)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Cmd_MB_Bill_Statement)
        Me.Name = "Frm_Sale_Summary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sale Summary"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
