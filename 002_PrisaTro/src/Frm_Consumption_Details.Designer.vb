<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Consumption_Details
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Food_Costing_DETAIL = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Food_Costing = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Consumption_Details = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Food_Sale_Detail = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Recip_Of_An_Item = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Stock_Report = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Stock_IN_OUT_Details = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Recipe_Definition = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Consumption_Details_BillWise = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Menu_Item_Costing = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Mnu_Day_Profit_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Day_Item_Profit_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Day_Summary_All_Locations = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        '
        'Dt_From
        '
        Me.Dt_From.CustomFormat = "dd/MM/yyyy"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(65, 12)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(193, 39)
        Me.Dt_From.TabIndex = 1
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(316, 12)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(184, 39)
        Me.Dt_To.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(272, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To :"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(34, 522)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(431, 37)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Re-calculate Average From back office is preferable to get right result"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cmd_MB_Food_Costing_DETAIL
        '
        Me.Cmd_MB_Food_Costing_DETAIL.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Food_Costing_DETAIL.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Food_Costing_DETAIL.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Food_Costing_DETAIL.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Food_Costing_DETAIL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Food_Costing_DETAIL.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Food_Costing_DETAIL.GlowingingSpeed = 5000
        Me.Cmd_MB_Food_Costing_DETAIL.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Food_Costing_DETAIL.Location = New System.Drawing.Point(465, 422)
        Me.Cmd_MB_Food_Costing_DETAIL.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Food_Costing_DETAIL.Name = "Cmd_MB_Food_Costing_DETAIL"
        Me.Cmd_MB_Food_Costing_DETAIL.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Food_Costing_DETAIL.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Food_Costing_DETAIL.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Food_Costing_DETAIL.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Food_Costing_DETAIL.Size = New System.Drawing.Size(213, 70)
        Me.Cmd_MB_Food_Costing_DETAIL.TabIndex = 8
        Me.Cmd_MB_Food_Costing_DETAIL.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_MB_Food_Costing_DETAIL.Text = "Food Costing (As per Issued) DETAIL"
        Me.Cmd_MB_Food_Costing_DETAIL.UseVisualStyleBackColor = True
        Me.Cmd_MB_Food_Costing_DETAIL.Visible = False
        '
        'Cmd_MB_Food_Costing
        '
        Me.Cmd_MB_Food_Costing.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Food_Costing.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Food_Costing.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Food_Costing.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Food_Costing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Food_Costing.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Food_Costing.GlowingingSpeed = 5000
        Me.Cmd_MB_Food_Costing.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Food_Costing.Location = New System.Drawing.Point(479, 125)
        Me.Cmd_MB_Food_Costing.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Food_Costing.Name = "Cmd_MB_Food_Costing"
        Me.Cmd_MB_Food_Costing.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Food_Costing.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Food_Costing.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Food_Costing.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Food_Costing.Size = New System.Drawing.Size(213, 70)
        Me.Cmd_MB_Food_Costing.TabIndex = 6
        Me.Cmd_MB_Food_Costing.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_MB_Food_Costing.Text = "Food Costing (As per Issued) SUMMARY"
        Me.Cmd_MB_Food_Costing.UseVisualStyleBackColor = True
        Me.Cmd_MB_Food_Costing.Visible = False
        '
        'Cmd_MD_Consumption_Details
        '
        Me.Cmd_MD_Consumption_Details.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Consumption_Details.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Consumption_Details.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Consumption_Details.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Consumption_Details.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Consumption_Details.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Consumption_Details.GlowingingSpeed = 5000
        Me.Cmd_MD_Consumption_Details.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Consumption_Details.Location = New System.Drawing.Point(17, 62)
        Me.Cmd_MD_Consumption_Details.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Consumption_Details.Name = "Cmd_MD_Consumption_Details"
        Me.Cmd_MD_Consumption_Details.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Consumption_Details.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Consumption_Details.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Consumption_Details.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Consumption_Details.Size = New System.Drawing.Size(230, 70)
        Me.Cmd_MD_Consumption_Details.TabIndex = 5
        Me.Cmd_MD_Consumption_Details.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_MD_Consumption_Details.Text = "Consumption Details (As Per Receipe) Filter on BillDate"
        Me.Cmd_MD_Consumption_Details.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(173, 446)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(213, 70)
        Me.Cmd_MB_Exit.TabIndex = 4
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Food_Sale_Detail
        '
        Me.Cmd_MB_Food_Sale_Detail.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Food_Sale_Detail.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Food_Sale_Detail.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Food_Sale_Detail.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Food_Sale_Detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Food_Sale_Detail.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Food_Sale_Detail.GlowingingSpeed = 5000
        Me.Cmd_MB_Food_Sale_Detail.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Food_Sale_Detail.Location = New System.Drawing.Point(479, 22)
        Me.Cmd_MB_Food_Sale_Detail.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Food_Sale_Detail.Name = "Cmd_MB_Food_Sale_Detail"
        Me.Cmd_MB_Food_Sale_Detail.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Food_Sale_Detail.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Food_Sale_Detail.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Food_Sale_Detail.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Food_Sale_Detail.Size = New System.Drawing.Size(213, 70)
        Me.Cmd_MB_Food_Sale_Detail.TabIndex = 9
        Me.Cmd_MB_Food_Sale_Detail.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_MB_Food_Sale_Detail.Text = "Food Sale  DETAIL"
        Me.Cmd_MB_Food_Sale_Detail.UseVisualStyleBackColor = True
        Me.Cmd_MB_Food_Sale_Detail.Visible = False
        '
        'Cmd_MB_Recip_Of_An_Item
        '
        Me.Cmd_MB_Recip_Of_An_Item.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Recip_Of_An_Item.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Recip_Of_An_Item.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Recip_Of_An_Item.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Recip_Of_An_Item.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Recip_Of_An_Item.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Recip_Of_An_Item.GlowingingSpeed = 5000
        Me.Cmd_MB_Recip_Of_An_Item.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Recip_Of_An_Item.Location = New System.Drawing.Point(479, 272)
        Me.Cmd_MB_Recip_Of_An_Item.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Recip_Of_An_Item.Name = "Cmd_MB_Recip_Of_An_Item"
        Me.Cmd_MB_Recip_Of_An_Item.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Recip_Of_An_Item.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Recip_Of_An_Item.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Recip_Of_An_Item.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Recip_Of_An_Item.Size = New System.Drawing.Size(230, 70)
        Me.Cmd_MB_Recip_Of_An_Item.TabIndex = 10
        Me.Cmd_MB_Recip_Of_An_Item.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_MB_Recip_Of_An_Item.Text = "Recipe Of An Item"
        Me.Cmd_MB_Recip_Of_An_Item.UseVisualStyleBackColor = True
        Me.Cmd_MB_Recip_Of_An_Item.Visible = False
        '
        'Cmd_MD_Stock_Report
        '
        Me.Cmd_MD_Stock_Report.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Stock_Report.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Stock_Report.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Stock_Report.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Stock_Report.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Stock_Report.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Stock_Report.GlowingingSpeed = 5000
        Me.Cmd_MD_Stock_Report.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Stock_Report.Location = New System.Drawing.Point(275, 62)
        Me.Cmd_MD_Stock_Report.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Stock_Report.Name = "Cmd_MD_Stock_Report"
        Me.Cmd_MD_Stock_Report.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Stock_Report.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Stock_Report.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Stock_Report.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Stock_Report.Size = New System.Drawing.Size(230, 70)
        Me.Cmd_MD_Stock_Report.TabIndex = 11
        Me.Cmd_MD_Stock_Report.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_MD_Stock_Report.Text = "Stock Report"
        Me.Cmd_MD_Stock_Report.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Stock_IN_OUT_Details
        '
        Me.Cmd_MD_Stock_IN_OUT_Details.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Stock_IN_OUT_Details.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Stock_IN_OUT_Details.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Stock_IN_OUT_Details.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Stock_IN_OUT_Details.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Stock_IN_OUT_Details.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Stock_IN_OUT_Details.GlowingingSpeed = 5000
        Me.Cmd_MD_Stock_IN_OUT_Details.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Stock_IN_OUT_Details.Location = New System.Drawing.Point(275, 136)
        Me.Cmd_MD_Stock_IN_OUT_Details.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Stock_IN_OUT_Details.Name = "Cmd_MD_Stock_IN_OUT_Details"
        Me.Cmd_MD_Stock_IN_OUT_Details.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Stock_IN_OUT_Details.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Stock_IN_OUT_Details.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Stock_IN_OUT_Details.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Stock_IN_OUT_Details.Size = New System.Drawing.Size(230, 70)
        Me.Cmd_MD_Stock_IN_OUT_Details.TabIndex = 12
        Me.Cmd_MD_Stock_IN_OUT_Details.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_MD_Stock_IN_OUT_Details.Text = "Stock IN/OUT Detail"
        Me.Cmd_MD_Stock_IN_OUT_Details.UseVisualStyleBackColor = True
        '
        'Cmd_Recipe_Definition
        '
        Me.Cmd_Recipe_Definition.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Recipe_Definition.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Recipe_Definition.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Recipe_Definition.FlatAppearance.BorderSize = 0
        Me.Cmd_Recipe_Definition.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Recipe_Definition.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Recipe_Definition.GlowingingSpeed = 5000
        Me.Cmd_Recipe_Definition.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Recipe_Definition.Location = New System.Drawing.Point(17, 136)
        Me.Cmd_Recipe_Definition.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Recipe_Definition.Name = "Cmd_Recipe_Definition"
        Me.Cmd_Recipe_Definition.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Recipe_Definition.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Recipe_Definition.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Recipe_Definition.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Recipe_Definition.Size = New System.Drawing.Size(230, 70)
        Me.Cmd_Recipe_Definition.TabIndex = 13
        Me.Cmd_Recipe_Definition.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_Recipe_Definition.Text = "Recipe Definition"
        Me.Cmd_Recipe_Definition.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Consumption_Details_BillWise
        '
        Me.Cmd_MD_Consumption_Details_BillWise.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Consumption_Details_BillWise.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Consumption_Details_BillWise.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Consumption_Details_BillWise.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Consumption_Details_BillWise.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Consumption_Details_BillWise.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Consumption_Details_BillWise.GlowingingSpeed = 5000
        Me.Cmd_MD_Consumption_Details_BillWise.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Consumption_Details_BillWise.Location = New System.Drawing.Point(448, 439)
        Me.Cmd_MD_Consumption_Details_BillWise.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Consumption_Details_BillWise.Name = "Cmd_MD_Consumption_Details_BillWise"
        Me.Cmd_MD_Consumption_Details_BillWise.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Consumption_Details_BillWise.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Consumption_Details_BillWise.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Consumption_Details_BillWise.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Consumption_Details_BillWise.Size = New System.Drawing.Size(230, 70)
        Me.Cmd_MD_Consumption_Details_BillWise.TabIndex = 14
        Me.Cmd_MD_Consumption_Details_BillWise.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_MD_Consumption_Details_BillWise.Text = "Consumption Details (As Per Receipe) Filter on BillDate POS BillWise"
        Me.Cmd_MD_Consumption_Details_BillWise.UseVisualStyleBackColor = True
        Me.Cmd_MD_Consumption_Details_BillWise.Visible = False
        '
        'Cmd_Mb_Menu_Item_Costing
        '
        Me.Cmd_Mb_Menu_Item_Costing.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Menu_Item_Costing.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Mb_Menu_Item_Costing.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Mb_Menu_Item_Costing.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Menu_Item_Costing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Menu_Item_Costing.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Menu_Item_Costing.GlowingingSpeed = 5000
        Me.Cmd_Mb_Menu_Item_Costing.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Mb_Menu_Item_Costing.Location = New System.Drawing.Point(17, 210)
        Me.Cmd_Mb_Menu_Item_Costing.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Menu_Item_Costing.Name = "Cmd_Mb_Menu_Item_Costing"
        Me.Cmd_Mb_Menu_Item_Costing.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Mb_Menu_Item_Costing.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Mb_Menu_Item_Costing.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Menu_Item_Costing.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Menu_Item_Costing.Size = New System.Drawing.Size(230, 70)
        Me.Cmd_Mb_Menu_Item_Costing.TabIndex = 15
        Me.Cmd_Mb_Menu_Item_Costing.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_Mb_Menu_Item_Costing.Text = "Sale Menu Item Costing"
        Me.Cmd_Mb_Menu_Item_Costing.UseVisualStyleBackColor = True
        '
        'Cmd_Mb_Recalculate_Menu_Item_Cost
        '
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.GlowingingSpeed = 5000
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.Location = New System.Drawing.Point(17, 284)
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.Name = "Cmd_Mb_Recalculate_Menu_Item_Cost"
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.Size = New System.Drawing.Size(230, 70)
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.TabIndex = 16
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.Text = "Recalcuate Menu Item Cost"
        Me.Cmd_Mb_Recalculate_Menu_Item_Cost.UseVisualStyleBackColor = True
        '
        'Mnu_Day_Profit_Summary
        '
        Me.Mnu_Day_Profit_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Mnu_Day_Profit_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Mnu_Day_Profit_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Mnu_Day_Profit_Summary.FlatAppearance.BorderSize = 0
        Me.Mnu_Day_Profit_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Mnu_Day_Profit_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mnu_Day_Profit_Summary.GlowingingSpeed = 5000
        Me.Mnu_Day_Profit_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Mnu_Day_Profit_Summary.Location = New System.Drawing.Point(275, 284)
        Me.Mnu_Day_Profit_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Mnu_Day_Profit_Summary.Name = "Mnu_Day_Profit_Summary"
        Me.Mnu_Day_Profit_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Mnu_Day_Profit_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Mnu_Day_Profit_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Mnu_Day_Profit_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Mnu_Day_Profit_Summary.Size = New System.Drawing.Size(230, 70)
        Me.Mnu_Day_Profit_Summary.TabIndex = 17
        Me.Mnu_Day_Profit_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Mnu_Day_Profit_Summary.Text = "Location + Day Profit Summary"
        Me.Mnu_Day_Profit_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Day_Item_Profit_Summary
        '
        Me.Cmd_MB_Day_Item_Profit_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Day_Item_Profit_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Day_Item_Profit_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Day_Item_Profit_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Day_Item_Profit_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Day_Item_Profit_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Day_Item_Profit_Summary.GlowingingSpeed = 5000
        Me.Cmd_MB_Day_Item_Profit_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Day_Item_Profit_Summary.Location = New System.Drawing.Point(275, 210)
        Me.Cmd_MB_Day_Item_Profit_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Day_Item_Profit_Summary.Name = "Cmd_MB_Day_Item_Profit_Summary"
        Me.Cmd_MB_Day_Item_Profit_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Day_Item_Profit_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Day_Item_Profit_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Day_Item_Profit_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Day_Item_Profit_Summary.Size = New System.Drawing.Size(230, 70)
        Me.Cmd_MB_Day_Item_Profit_Summary.TabIndex = 18
        Me.Cmd_MB_Day_Item_Profit_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_MB_Day_Item_Profit_Summary.Text = "Day + Item Profit Summary"
        Me.Cmd_MB_Day_Item_Profit_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_Day_Summary_All_Locations
        '
        Me.Cmd_Day_Summary_All_Locations.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Day_Summary_All_Locations.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Day_Summary_All_Locations.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Day_Summary_All_Locations.FlatAppearance.BorderSize = 0
        Me.Cmd_Day_Summary_All_Locations.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Day_Summary_All_Locations.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Day_Summary_All_Locations.GlowingingSpeed = 5000
        Me.Cmd_Day_Summary_All_Locations.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Day_Summary_All_Locations.Location = New System.Drawing.Point(275, 358)
        Me.Cmd_Day_Summary_All_Locations.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Day_Summary_All_Locations.Name = "Cmd_Day_Summary_All_Locations"
        Me.Cmd_Day_Summary_All_Locations.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Day_Summary_All_Locations.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Day_Summary_All_Locations.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Day_Summary_All_Locations.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Day_Summary_All_Locations.Size = New System.Drawing.Size(230, 70)
        Me.Cmd_Day_Summary_All_Locations.TabIndex = 19
        Me.Cmd_Day_Summary_All_Locations.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Btn_Type02
        Me.Cmd_Day_Summary_All_Locations.Text = "Day  Profit Summary (For All Location)"
        Me.Cmd_Day_Summary_All_Locations.UseVisualStyleBackColor = True
        '
        'Frm_Consumption_Details
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(676, 567)
        Me.Controls.Add(Me.Cmd_Day_Summary_All_Locations)
        Me.Controls.Add(Me.Cmd_MB_Day_Item_Profit_Summary)
        Me.Controls.Add(Me.Mnu_Day_Profit_Summary)
        Me.Controls.Add(Me.Cmd_Mb_Recalculate_Menu_Item_Cost)
        Me.Controls.Add(Me.Cmd_Mb_Menu_Item_Costing)
        Me.Controls.Add(Me.Cmd_MD_Consumption_Details_BillWise)
        Me.Controls.Add(Me.Cmd_Recipe_Definition)
        Me.Controls.Add(Me.Cmd_MD_Stock_IN_OUT_Details)
        Me.Controls.Add(Me.Cmd_MD_Stock_Report)
        Me.Controls.Add(Me.Cmd_MB_Recip_Of_An_Item)
        Me.Controls.Add(Me.Cmd_MB_Food_Sale_Detail)
        Me.Controls.Add(Me.Cmd_MB_Food_Costing_DETAIL)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cmd_MB_Food_Costing)
        Me.Controls.Add(Me.Cmd_MD_Consumption_Details)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Frm_Consumption_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Entering History"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Consumption_Details As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Food_Costing As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Food_Costing_DETAIL As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Food_Sale_Detail As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Recip_Of_An_Item As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Stock_Report As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Stock_IN_OUT_Details As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Recipe_Definition As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Consumption_Details_BillWise As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Mb_Menu_Item_Costing As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Mb_Recalculate_Menu_Item_Cost As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Mnu_Day_Profit_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Day_Item_Profit_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Day_Summary_All_Locations As ThinkSoftLib001.ThinkSoftLib001
End Class
