<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Item_Category_Summary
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
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Sale_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Bill_Wise = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_ltem_Wise = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbo_By_Cashier_Date_OR_Settled_Date = New System.Windows.Forms.ComboBox()
        Me.Chk_Un_Settled_Bill = New System.Windows.Forms.CheckBox()
        Me.Cmd_MB_ltem_Wise_with_Category = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Sale_DateSummary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 19)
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
        Me.Dt_From.Location = New System.Drawing.Point(65, 9)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(193, 39)
        Me.Dt_From.TabIndex = 1
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(316, 9)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(184, 39)
        Me.Dt_To.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(272, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To :"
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
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(118, 494)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(274, 57)
        Me.Cmd_MB_Exit.TabIndex = 4
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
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
        Me.Cmd_MD_Sale_Summary.Location = New System.Drawing.Point(118, 122)
        Me.Cmd_MD_Sale_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Sale_Summary.Name = "Cmd_MD_Sale_Summary"
        Me.Cmd_MD_Sale_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.Size = New System.Drawing.Size(274, 57)
        Me.Cmd_MD_Sale_Summary.TabIndex = 5
        Me.Cmd_MD_Sale_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit
        Me.Cmd_MD_Sale_Summary.Text = "Summary"
        Me.Cmd_MD_Sale_Summary.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkRed
        Me.Label3.Location = New System.Drawing.Point(15, 567)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(467, 79)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "The Total Value May Not Match With Total Sale Value Report As This Report Not Con" & _
    "sider Overall Discount"
        '
        'Cmd_MB_Bill_Wise
        '
        Me.Cmd_MB_Bill_Wise.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Bill_Wise.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Bill_Wise.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Bill_Wise.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Bill_Wise.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Bill_Wise.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Bill_Wise.GlowingingSpeed = 5000
        Me.Cmd_MB_Bill_Wise.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Bill_Wise.Location = New System.Drawing.Point(118, 246)
        Me.Cmd_MB_Bill_Wise.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Bill_Wise.Name = "Cmd_MB_Bill_Wise"
        Me.Cmd_MB_Bill_Wise.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Bill_Wise.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Bill_Wise.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Wise.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Wise.Size = New System.Drawing.Size(274, 57)
        Me.Cmd_MB_Bill_Wise.TabIndex = 7
        Me.Cmd_MB_Bill_Wise.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit
        Me.Cmd_MB_Bill_Wise.Text = "Bill Wise "
        Me.Cmd_MB_Bill_Wise.UseVisualStyleBackColor = True
        '
        'Cmd_MB_ltem_Wise
        '
        Me.Cmd_MB_ltem_Wise.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_ltem_Wise.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_ltem_Wise.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_ltem_Wise.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_ltem_Wise.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_ltem_Wise.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_ltem_Wise.GlowingingSpeed = 5000
        Me.Cmd_MB_ltem_Wise.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_ltem_Wise.Location = New System.Drawing.Point(118, 308)
        Me.Cmd_MB_ltem_Wise.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_ltem_Wise.Name = "Cmd_MB_ltem_Wise"
        Me.Cmd_MB_ltem_Wise.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_ltem_Wise.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_ltem_Wise.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ltem_Wise.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ltem_Wise.Size = New System.Drawing.Size(274, 57)
        Me.Cmd_MB_ltem_Wise.TabIndex = 8
        Me.Cmd_MB_ltem_Wise.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit
        Me.Cmd_MB_ltem_Wise.Text = "Item Wise "
        Me.Cmd_MB_ltem_Wise.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(75, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 16)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Filter By :"
        '
        'Cbo_By_Cashier_Date_OR_Settled_Date
        '
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.FormattingEnabled = True
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Location = New System.Drawing.Point(159, 56)
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Name = "Cbo_By_Cashier_Date_OR_Settled_Date"
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Size = New System.Drawing.Size(233, 30)
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.TabIndex = 14
        '
        'Chk_Un_Settled_Bill
        '
        Me.Chk_Un_Settled_Bill.AutoSize = True
        Me.Chk_Un_Settled_Bill.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Un_Settled_Bill.Location = New System.Drawing.Point(160, 94)
        Me.Chk_Un_Settled_Bill.Name = "Chk_Un_Settled_Bill"
        Me.Chk_Un_Settled_Bill.Size = New System.Drawing.Size(203, 26)
        Me.Chk_Un_Settled_Bill.TabIndex = 16
        Me.Chk_Un_Settled_Bill.Text = "Un-Settled Bill Also"
        Me.Chk_Un_Settled_Bill.UseVisualStyleBackColor = True
        '
        'Cmd_MB_ltem_Wise_with_Category
        '
        Me.Cmd_MB_ltem_Wise_with_Category.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_ltem_Wise_with_Category.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_ltem_Wise_with_Category.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_ltem_Wise_with_Category.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_ltem_Wise_with_Category.GlowingingSpeed = 5000
        Me.Cmd_MB_ltem_Wise_with_Category.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_ltem_Wise_with_Category.Location = New System.Drawing.Point(118, 370)
        Me.Cmd_MB_ltem_Wise_with_Category.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_ltem_Wise_with_Category.Name = "Cmd_MB_ltem_Wise_with_Category"
        Me.Cmd_MB_ltem_Wise_with_Category.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category.Size = New System.Drawing.Size(274, 57)
        Me.Cmd_MB_ltem_Wise_with_Category.TabIndex = 17
        Me.Cmd_MB_ltem_Wise_with_Category.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit
        Me.Cmd_MB_ltem_Wise_with_Category.Text = "Category + Item Wise Summary   with  all together  rate"
        Me.Cmd_MB_ltem_Wise_with_Category.UseVisualStyleBackColor = True
        '
        'Cmd_MB_ltem_Wise_with_Category_Dirct_Print
        '
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.GlowingingSpeed = 5000
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.Location = New System.Drawing.Point(118, 432)
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.Name = "Cmd_MB_ltem_Wise_with_Category_Dirct_Print"
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.Size = New System.Drawing.Size(274, 57)
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.TabIndex = 18
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.Text = "Category + Item Wise Summary   with  all together  rate (To Print)"
        Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Sale_DateSummary
        '
        Me.Cmd_MD_Sale_DateSummary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Sale_DateSummary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Sale_DateSummary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Sale_DateSummary.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Sale_DateSummary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Sale_DateSummary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Sale_DateSummary.GlowingingSpeed = 5000
        Me.Cmd_MD_Sale_DateSummary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Sale_DateSummary.Location = New System.Drawing.Point(117, 184)
        Me.Cmd_MD_Sale_DateSummary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Sale_DateSummary.Name = "Cmd_MD_Sale_DateSummary"
        Me.Cmd_MD_Sale_DateSummary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Sale_DateSummary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Sale_DateSummary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_DateSummary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_DateSummary.Size = New System.Drawing.Size(274, 57)
        Me.Cmd_MD_Sale_DateSummary.TabIndex = 19
        Me.Cmd_MD_Sale_DateSummary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit
        Me.Cmd_MD_Sale_DateSummary.Text = "Date Wise Summary "
        Me.Cmd_MD_Sale_DateSummary.UseVisualStyleBackColor = True
        '
        'Frm_Item_Category_Summary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(509, 662)
        Me.Controls.Add(Me.Cmd_MD_Sale_DateSummary)
        Me.Controls.Add(Me.Cmd_MB_ltem_Wise_with_Category_Dirct_Print)
        Me.Controls.Add(Me.Cmd_MB_ltem_Wise_with_Category)
        Me.Controls.Add(Me.Chk_Un_Settled_Bill)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Cbo_By_Cashier_Date_OR_Settled_Date)
        Me.Controls.Add(Me.Cmd_MB_ltem_Wise)
        Me.Controls.Add(Me.Cmd_MB_Bill_Wise)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cmd_MD_Sale_Summary)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Frm_Item_Category_Summary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Item Category Summary"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Sale_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Bill_Wise As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_ltem_Wise As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cbo_By_Cashier_Date_OR_Settled_Date As System.Windows.Forms.ComboBox
    Friend WithEvents Chk_Un_Settled_Bill As System.Windows.Forms.CheckBox
    Friend WithEvents Cmd_MB_ltem_Wise_with_Category As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_ltem_Wise_with_Category_Dirct_Print As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Sale_DateSummary As ThinkSoftLib001.ThinkSoftLib001
End Class
