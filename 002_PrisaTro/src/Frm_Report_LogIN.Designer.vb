<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_Report_LogIN
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Sale_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Open_CashDrawer = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Open_ReprintSettledBill = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Kill_CashierLogIN = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Delete_Items_Before_Save = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Void_Items = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Open_Security_Record = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Open_Security_Record_For_Discount = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_SMS_HISTORY = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Split_Invoice = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Combine_Invoice = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Table_Change = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Btn_KD_Display_Hisotry = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cbo_Kitchen_Name = New System.Windows.Forms.ComboBox()
        Me.Cbo_Prepared_Status = New System.Windows.Forms.ComboBox()
        Me.Cmd_Combine_Invoice_WITH_ITEMS = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(65, 22)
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
        Me.Dt_From.Location = New System.Drawing.Point(145, 5)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(193, 39)
        Me.Dt_From.TabIndex = 1
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(459, 5)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(184, 39)
        Me.Dt_To.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(377, 22)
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
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(259, 489)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Exit.TabIndex = 4
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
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
        Me.Cmd_MD_Sale_Summary.Location = New System.Drawing.Point(65, 53)
        Me.Cmd_MD_Sale_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Sale_Summary.Name = "Cmd_MD_Sale_Summary"
        Me.Cmd_MD_Sale_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MD_Sale_Summary.TabIndex = 5
        Me.Cmd_MD_Sale_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_MD_Sale_Summary.Text = "Report History And Re-Open Settled Bill"
        Me.Cmd_MD_Sale_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Open_CashDrawer
        '
        Me.Cmd_MB_Open_CashDrawer.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Open_CashDrawer.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Open_CashDrawer.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Open_CashDrawer.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Open_CashDrawer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Open_CashDrawer.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Open_CashDrawer.GlowingingSpeed = 5000
        Me.Cmd_MB_Open_CashDrawer.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Open_CashDrawer.Location = New System.Drawing.Point(259, 53)
        Me.Cmd_MB_Open_CashDrawer.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Open_CashDrawer.Name = "Cmd_MB_Open_CashDrawer"
        Me.Cmd_MB_Open_CashDrawer.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Open_CashDrawer.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Open_CashDrawer.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Open_CashDrawer.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Open_CashDrawer.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Open_CashDrawer.TabIndex = 6
        Me.Cmd_MB_Open_CashDrawer.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_MB_Open_CashDrawer.Text = "Cash Drawer W/O Receipt"
        Me.Cmd_MB_Open_CashDrawer.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Open_ReprintSettledBill
        '
        Me.Cmd_MB_Open_ReprintSettledBill.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Open_ReprintSettledBill.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Open_ReprintSettledBill.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Open_ReprintSettledBill.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Open_ReprintSettledBill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Open_ReprintSettledBill.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Open_ReprintSettledBill.GlowingingSpeed = 5000
        Me.Cmd_MB_Open_ReprintSettledBill.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Open_ReprintSettledBill.Location = New System.Drawing.Point(454, 53)
        Me.Cmd_MB_Open_ReprintSettledBill.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Open_ReprintSettledBill.Name = "Cmd_MB_Open_ReprintSettledBill"
        Me.Cmd_MB_Open_ReprintSettledBill.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Open_ReprintSettledBill.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Open_ReprintSettledBill.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Open_ReprintSettledBill.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Open_ReprintSettledBill.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Open_ReprintSettledBill.TabIndex = 7
        Me.Cmd_MB_Open_ReprintSettledBill.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_MB_Open_ReprintSettledBill.Text = "Reprint Settled Bill"
        Me.Cmd_MB_Open_ReprintSettledBill.UseVisualStyleBackColor = True
        '
        'Cmd_Kill_CashierLogIN
        '
        Me.Cmd_Kill_CashierLogIN.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Kill_CashierLogIN.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Kill_CashierLogIN.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Kill_CashierLogIN.FlatAppearance.BorderSize = 0
        Me.Cmd_Kill_CashierLogIN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Kill_CashierLogIN.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Kill_CashierLogIN.GlowingingSpeed = 5000
        Me.Cmd_Kill_CashierLogIN.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Kill_CashierLogIN.Location = New System.Drawing.Point(65, 114)
        Me.Cmd_Kill_CashierLogIN.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Kill_CashierLogIN.Name = "Cmd_Kill_CashierLogIN"
        Me.Cmd_Kill_CashierLogIN.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Kill_CashierLogIN.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Kill_CashierLogIN.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Kill_CashierLogIN.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Kill_CashierLogIN.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Kill_CashierLogIN.TabIndex = 8
        Me.Cmd_Kill_CashierLogIN.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_Kill_CashierLogIN.Text = "Kill Cashier LOGIN History"
        Me.Cmd_Kill_CashierLogIN.UseVisualStyleBackColor = True
        '
        'Cmd_Delete_Items_Before_Save
        '
        Me.Cmd_Delete_Items_Before_Save.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Delete_Items_Before_Save.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Delete_Items_Before_Save.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Delete_Items_Before_Save.FlatAppearance.BorderSize = 0
        Me.Cmd_Delete_Items_Before_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Delete_Items_Before_Save.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Delete_Items_Before_Save.GlowingingSpeed = 5000
        Me.Cmd_Delete_Items_Before_Save.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Delete_Items_Before_Save.Location = New System.Drawing.Point(259, 114)
        Me.Cmd_Delete_Items_Before_Save.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Delete_Items_Before_Save.Name = "Cmd_Delete_Items_Before_Save"
        Me.Cmd_Delete_Items_Before_Save.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Delete_Items_Before_Save.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Delete_Items_Before_Save.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Delete_Items_Before_Save.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Delete_Items_Before_Save.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Delete_Items_Before_Save.TabIndex = 9
        Me.Cmd_Delete_Items_Before_Save.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_Delete_Items_Before_Save.Text = "Deleted Item Before Save"
        Me.Cmd_Delete_Items_Before_Save.UseVisualStyleBackColor = True
        '
        'Cmd_Void_Items
        '
        Me.Cmd_Void_Items.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Void_Items.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Void_Items.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Void_Items.FlatAppearance.BorderSize = 0
        Me.Cmd_Void_Items.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Void_Items.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Void_Items.GlowingingSpeed = 5000
        Me.Cmd_Void_Items.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Void_Items.Location = New System.Drawing.Point(454, 114)
        Me.Cmd_Void_Items.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Void_Items.Name = "Cmd_Void_Items"
        Me.Cmd_Void_Items.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Void_Items.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Void_Items.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Void_Items.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Void_Items.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Void_Items.TabIndex = 10
        Me.Cmd_Void_Items.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_Void_Items.Text = "Void Item  (Filter On Invoice Date)"
        Me.Cmd_Void_Items.UseVisualStyleBackColor = True
        '
        'Cmd_Open_Security_Record
        '
        Me.Cmd_Open_Security_Record.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Open_Security_Record.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Open_Security_Record.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Open_Security_Record.FlatAppearance.BorderSize = 0
        Me.Cmd_Open_Security_Record.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Open_Security_Record.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Open_Security_Record.GlowingingSpeed = 5000
        Me.Cmd_Open_Security_Record.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Open_Security_Record.Location = New System.Drawing.Point(65, 176)
        Me.Cmd_Open_Security_Record.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Open_Security_Record.Name = "Cmd_Open_Security_Record"
        Me.Cmd_Open_Security_Record.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Open_Security_Record.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Open_Security_Record.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Open_Security_Record.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Open_Security_Record.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Open_Security_Record.TabIndex = 11
        Me.Cmd_Open_Security_Record.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_Open_Security_Record.Text = "Open Security Records"
        Me.Cmd_Open_Security_Record.UseVisualStyleBackColor = True
        '
        'Cmd_Open_Security_Record_For_Discount
        '
        Me.Cmd_Open_Security_Record_For_Discount.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Open_Security_Record_For_Discount.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Open_Security_Record_For_Discount.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Open_Security_Record_For_Discount.FlatAppearance.BorderSize = 0
        Me.Cmd_Open_Security_Record_For_Discount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Open_Security_Record_For_Discount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Open_Security_Record_For_Discount.GlowingingSpeed = 5000
        Me.Cmd_Open_Security_Record_For_Discount.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Open_Security_Record_For_Discount.Location = New System.Drawing.Point(259, 176)
        Me.Cmd_Open_Security_Record_For_Discount.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Open_Security_Record_For_Discount.Name = "Cmd_Open_Security_Record_For_Discount"
        Me.Cmd_Open_Security_Record_For_Discount.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Open_Security_Record_For_Discount.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Open_Security_Record_For_Discount.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Open_Security_Record_For_Discount.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Open_Security_Record_For_Discount.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Open_Security_Record_For_Discount.TabIndex = 12
        Me.Cmd_Open_Security_Record_For_Discount.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_Open_Security_Record_For_Discount.Text = "Open Security For Discount"
        Me.Cmd_Open_Security_Record_For_Discount.UseVisualStyleBackColor = True
        '
        'Cmd_SMS_HISTORY
        '
        Me.Cmd_SMS_HISTORY.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_SMS_HISTORY.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_SMS_HISTORY.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_SMS_HISTORY.FlatAppearance.BorderSize = 0
        Me.Cmd_SMS_HISTORY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_SMS_HISTORY.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_SMS_HISTORY.GlowingingSpeed = 5000
        Me.Cmd_SMS_HISTORY.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_SMS_HISTORY.Location = New System.Drawing.Point(65, 238)
        Me.Cmd_SMS_HISTORY.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_SMS_HISTORY.Name = "Cmd_SMS_HISTORY"
        Me.Cmd_SMS_HISTORY.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_SMS_HISTORY.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_SMS_HISTORY.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_SMS_HISTORY.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_SMS_HISTORY.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_SMS_HISTORY.TabIndex = 13
        Me.Cmd_SMS_HISTORY.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_SMS_HISTORY.Text = "SMS HISTORY"
        Me.Cmd_SMS_HISTORY.UseVisualStyleBackColor = True
        '
        'Cmd_Split_Invoice
        '
        Me.Cmd_Split_Invoice.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Split_Invoice.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Split_Invoice.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Split_Invoice.FlatAppearance.BorderSize = 0
        Me.Cmd_Split_Invoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Split_Invoice.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Split_Invoice.GlowingingSpeed = 5000
        Me.Cmd_Split_Invoice.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Split_Invoice.Location = New System.Drawing.Point(65, 300)
        Me.Cmd_Split_Invoice.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Split_Invoice.Name = "Cmd_Split_Invoice"
        Me.Cmd_Split_Invoice.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Split_Invoice.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Split_Invoice.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Split_Invoice.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Split_Invoice.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Split_Invoice.TabIndex = 14
        Me.Cmd_Split_Invoice.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_Split_Invoice.Text = "Split Invoice"
        Me.Cmd_Split_Invoice.UseVisualStyleBackColor = True
        '
        'Cmd_Combine_Invoice
        '
        Me.Cmd_Combine_Invoice.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Combine_Invoice.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Combine_Invoice.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Combine_Invoice.FlatAppearance.BorderSize = 0
        Me.Cmd_Combine_Invoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Combine_Invoice.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Combine_Invoice.GlowingingSpeed = 5000
        Me.Cmd_Combine_Invoice.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Combine_Invoice.Location = New System.Drawing.Point(259, 238)
        Me.Cmd_Combine_Invoice.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Combine_Invoice.Name = "Cmd_Combine_Invoice"
        Me.Cmd_Combine_Invoice.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Combine_Invoice.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Combine_Invoice.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Combine_Invoice.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Combine_Invoice.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Combine_Invoice.TabIndex = 15
        Me.Cmd_Combine_Invoice.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_Combine_Invoice.Text = "Combine Invoice"
        Me.Cmd_Combine_Invoice.UseVisualStyleBackColor = True
        '
        'Cmd_Table_Change
        '
        Me.Cmd_Table_Change.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Table_Change.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Table_Change.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Table_Change.FlatAppearance.BorderSize = 0
        Me.Cmd_Table_Change.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Table_Change.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Table_Change.GlowingingSpeed = 5000
        Me.Cmd_Table_Change.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Table_Change.Location = New System.Drawing.Point(454, 176)
        Me.Cmd_Table_Change.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Table_Change.Name = "Cmd_Table_Change"
        Me.Cmd_Table_Change.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Table_Change.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Table_Change.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Table_Change.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Table_Change.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Table_Change.TabIndex = 16
        Me.Cmd_Table_Change.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_Table_Change.Text = "Table Change"
        Me.Cmd_Table_Change.UseVisualStyleBackColor = True
        '
        'Btn_KD_Display_Hisotry
        '
        Me.Btn_KD_Display_Hisotry.BackColor = System.Drawing.Color.Transparent
        Me.Btn_KD_Display_Hisotry.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Btn_KD_Display_Hisotry.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Btn_KD_Display_Hisotry.FlatAppearance.BorderSize = 0
        Me.Btn_KD_Display_Hisotry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_KD_Display_Hisotry.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_KD_Display_Hisotry.GlowingingSpeed = 5000
        Me.Btn_KD_Display_Hisotry.ImageSize = New System.Drawing.Size(24, 24)
        Me.Btn_KD_Display_Hisotry.Location = New System.Drawing.Point(314, 364)
        Me.Btn_KD_Display_Hisotry.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Btn_KD_Display_Hisotry.Name = "Btn_KD_Display_Hisotry"
        Me.Btn_KD_Display_Hisotry.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Btn_KD_Display_Hisotry.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Btn_KD_Display_Hisotry.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_KD_Display_Hisotry.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_KD_Display_Hisotry.Size = New System.Drawing.Size(188, 57)
        Me.Btn_KD_Display_Hisotry.TabIndex = 17
        Me.Btn_KD_Display_Hisotry.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Btn_KD_Display_Hisotry.Text = "Kitchen display (KD)  history"
        Me.Btn_KD_Display_Hisotry.UseVisualStyleBackColor = True
        '
        'Cbo_Kitchen_Name
        '
        Me.Cbo_Kitchen_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Kitchen_Name.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Kitchen_Name.FormattingEnabled = True
        Me.Cbo_Kitchen_Name.Location = New System.Drawing.Point(68, 364)
        Me.Cbo_Kitchen_Name.Name = "Cbo_Kitchen_Name"
        Me.Cbo_Kitchen_Name.Size = New System.Drawing.Size(240, 24)
        Me.Cbo_Kitchen_Name.TabIndex = 18
        '
        'Cbo_Prepared_Status
        '
        Me.Cbo_Prepared_Status.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Prepared_Status.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Prepared_Status.FormattingEnabled = True
        Me.Cbo_Prepared_Status.Location = New System.Drawing.Point(68, 394)
        Me.Cbo_Prepared_Status.Name = "Cbo_Prepared_Status"
        Me.Cbo_Prepared_Status.Size = New System.Drawing.Size(240, 24)
        Me.Cbo_Prepared_Status.TabIndex = 19
        '
        'Cmd_Combine_Invoice_WITH_ITEMS
        '
        Me.Cmd_Combine_Invoice_WITH_ITEMS.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Combine_Invoice_WITH_ITEMS.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Combine_Invoice_WITH_ITEMS.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Combine_Invoice_WITH_ITEMS.FlatAppearance.BorderSize = 0
        Me.Cmd_Combine_Invoice_WITH_ITEMS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Combine_Invoice_WITH_ITEMS.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Combine_Invoice_WITH_ITEMS.GlowingingSpeed = 5000
        Me.Cmd_Combine_Invoice_WITH_ITEMS.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Combine_Invoice_WITH_ITEMS.Location = New System.Drawing.Point(454, 239)
        Me.Cmd_Combine_Invoice_WITH_ITEMS.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Combine_Invoice_WITH_ITEMS.Name = "Cmd_Combine_Invoice_WITH_ITEMS"
        Me.Cmd_Combine_Invoice_WITH_ITEMS.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Combine_Invoice_WITH_ITEMS.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Combine_Invoice_WITH_ITEMS.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Combine_Invoice_WITH_ITEMS.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Combine_Invoice_WITH_ITEMS.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Combine_Invoice_WITH_ITEMS.TabIndex = 20
        Me.Cmd_Combine_Invoice_WITH_ITEMS.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VendorTool
        Me.Cmd_Combine_Invoice_WITH_ITEMS.Text = "Combine Invoice with item Details"
        Me.Cmd_Combine_Invoice_WITH_ITEMS.UseVisualStyleBackColor = True
        '
        'Frm_Report_LogIN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(700, 558)
        Me.Controls.Add(Me.Cmd_Combine_Invoice_WITH_ITEMS)
        Me.Controls.Add(Me.Cbo_Prepared_Status)
        Me.Controls.Add(Me.Cbo_Kitchen_Name)
        Me.Controls.Add(Me.Btn_KD_Display_Hisotry)
        Me.Controls.Add(Me.Cmd_Table_Change)
        Me.Controls.Add(Me.Cmd_Combine_Invoice)
        Me.Controls.Add(Me.Cmd_Split_Invoice)
        Me.Controls.Add(Me.Cmd_SMS_HISTORY)
        Me.Controls.Add(Me.Cmd_Open_Security_Record_For_Discount)
        Me.Controls.Add(Me.Cmd_Open_Security_Record)
        Me.Controls.Add(Me.Cmd_Void_Items)
        Me.Controls.Add(Me.Cmd_Delete_Items_Before_Save)
        Me.Controls.Add(Me.Cmd_Kill_CashierLogIN)
        Me.Controls.Add(Me.Cmd_MB_Open_ReprintSettledBill)
        Me.Controls.Add(Me.Cmd_MB_Open_CashDrawer)
        Me.Controls.Add(Me.Cmd_MD_Sale_Summary)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Frm_Report_LogIN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Entering History"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Dt_From As DateTimePicker
    Friend WithEvents Dt_To As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Sale_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Open_CashDrawer As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Open_ReprintSettledBill As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Kill_CashierLogIN As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Delete_Items_Before_Save As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Void_Items As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Open_Security_Record As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Open_Security_Record_For_Discount As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_SMS_HISTORY As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Split_Invoice As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Combine_Invoice As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Table_Change As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Btn_KD_Display_Hisotry As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cbo_Kitchen_Name As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_Prepared_Status As System.Windows.Forms.ComboBox
    Friend WithEvents Cmd_Combine_Invoice_WITH_ITEMS As ThinkSoftLib001.ThinkSoftLib001
End Class
