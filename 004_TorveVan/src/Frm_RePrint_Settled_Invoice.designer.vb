<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_RePrint_Settled_Invoice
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_RePrint_Settled_Invoice))
        Me.Pnl_Date = New System.Windows.Forms.Panel()
        Me.Cmd_MD_Fill_Data = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Pnl_Grid = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pnl_Button_Actions = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Save_Image = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Select = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Select_All = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Display_items = New ThinkSoftLib001.ThinkSoftLib001()
        Me.MB_Cmd_Print_invoice = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Date.SuspendLayout()
        Me.Pnl_Grid.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Button_Actions.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Date
        '
        Me.Pnl_Date.Controls.Add(Me.Cmd_MD_Fill_Data)
        Me.Pnl_Date.Controls.Add(Me.Label2)
        Me.Pnl_Date.Controls.Add(Me.Dt_To)
        Me.Pnl_Date.Controls.Add(Me.Dt_From)
        Me.Pnl_Date.Controls.Add(Me.Label1)
        Me.Pnl_Date.Location = New System.Drawing.Point(5, 4)
        Me.Pnl_Date.Name = "Pnl_Date"
        Me.Pnl_Date.Size = New System.Drawing.Size(775, 66)
        Me.Pnl_Date.TabIndex = 0
        '
        'Cmd_MD_Fill_Data
        '
        Me.Cmd_MD_Fill_Data.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Fill_Data.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Fill_Data.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Fill_Data.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Fill_Data.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Fill_Data.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Fill_Data.GlowingingSpeed = 5000
        Me.Cmd_MD_Fill_Data.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Fill_Data.Location = New System.Drawing.Point(541, 6)
        Me.Cmd_MD_Fill_Data.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Fill_Data.Name = "Cmd_MD_Fill_Data"
        Me.Cmd_MD_Fill_Data.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Fill_Data.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Fill_Data.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Fill_Data.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Fill_Data.Size = New System.Drawing.Size(153, 50)
        Me.Cmd_MD_Fill_Data.TabIndex = 8
        Me.Cmd_MD_Fill_Data.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MBTdcs_1
        Me.Cmd_MD_Fill_Data.Text = "Fill Data"
        Me.Cmd_MD_Fill_Data.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(260, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "To :"
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(310, 11)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(184, 39)
        Me.Dt_To.TabIndex = 6
        '
        'Dt_From
        '
        Me.Dt_From.CustomFormat = "dd/MM/yyyy"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(57, 11)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(193, 39)
        Me.Dt_From.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "From :"
        '
        'Pnl_Grid
        '
        Me.Pnl_Grid.Controls.Add(Me.fg1)
        Me.Pnl_Grid.Location = New System.Drawing.Point(5, 76)
        Me.Pnl_Grid.Name = "Pnl_Grid"
        Me.Pnl_Grid.Size = New System.Drawing.Size(775, 334)
        Me.Pnl_Grid.TabIndex = 1
        '
        'fg1
        '
        Me.fg1.ColumnInfo = resources.GetString("fg1.ColumnInfo")
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(3, 12)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(769, 287)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 11
        '
        'Pnl_Button_Actions
        '
        Me.Pnl_Button_Actions.Controls.Add(Me.Cmd_MB_Save_Image)
        Me.Pnl_Button_Actions.Controls.Add(Me.Cmd_MB_Select)
        Me.Pnl_Button_Actions.Controls.Add(Me.Cmd_MB_Select_All)
        Me.Pnl_Button_Actions.Controls.Add(Me.Cmd_MB_Exit)
        Me.Pnl_Button_Actions.Controls.Add(Me.Cmd_MB_Display_items)
        Me.Pnl_Button_Actions.Controls.Add(Me.MB_Cmd_Print_invoice)
        Me.Pnl_Button_Actions.Location = New System.Drawing.Point(5, 416)
        Me.Pnl_Button_Actions.Name = "Pnl_Button_Actions"
        Me.Pnl_Button_Actions.Size = New System.Drawing.Size(775, 66)
        Me.Pnl_Button_Actions.TabIndex = 2
        '
        'Cmd_MB_Save_Image
        '
        Me.Cmd_MB_Save_Image.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Save_Image.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Save_Image.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Save_Image.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Save_Image.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Save_Image.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Save_Image.GlowingingSpeed = 50
        Me.Cmd_MB_Save_Image.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Save_Image.Location = New System.Drawing.Point(399, 10)
        Me.Cmd_MB_Save_Image.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Save_Image.Name = "Cmd_MB_Save_Image"
        Me.Cmd_MB_Save_Image.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Save_Image.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Save_Image.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Save_Image.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Save_Image.Radius = 30
        Me.Cmd_MB_Save_Image.Size = New System.Drawing.Size(110, 49)
        Me.Cmd_MB_Save_Image.TabIndex = 76
        Me.Cmd_MB_Save_Image.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MBTdcs_1
        Me.Cmd_MB_Save_Image.Text = "Save Image"
        Me.Cmd_MB_Save_Image.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Select
        '
        Me.Cmd_MB_Select.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Select.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Select.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Select.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Select.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Select.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Select.GlowingingSpeed = 50
        Me.Cmd_MB_Select.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Select.Location = New System.Drawing.Point(6, 10)
        Me.Cmd_MB_Select.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Select.Name = "Cmd_MB_Select"
        Me.Cmd_MB_Select.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Select.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Select.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select.Radius = 30
        Me.Cmd_MB_Select.Size = New System.Drawing.Size(110, 49)
        Me.Cmd_MB_Select.TabIndex = 75
        Me.Cmd_MB_Select.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MBTdcs_1
        Me.Cmd_MB_Select.Text = "Select"
        Me.Cmd_MB_Select.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Select_All
        '
        Me.Cmd_MB_Select_All.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Select_All.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Select_All.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Select_All.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Select_All.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Select_All.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Select_All.GlowingingSpeed = 50
        Me.Cmd_MB_Select_All.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Select_All.Location = New System.Drawing.Point(137, 10)
        Me.Cmd_MB_Select_All.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Select_All.Name = "Cmd_MB_Select_All"
        Me.Cmd_MB_Select_All.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Select_All.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Select_All.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select_All.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select_All.Radius = 30
        Me.Cmd_MB_Select_All.Size = New System.Drawing.Size(110, 49)
        Me.Cmd_MB_Select_All.TabIndex = 74
        Me.Cmd_MB_Select_All.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MBTdcs_1
        Me.Cmd_MB_Select_All.Text = "Select All"
        Me.Cmd_MB_Select_All.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(661, 10)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(110, 49)
        Me.Cmd_MB_Exit.TabIndex = 73
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MBTdcs_1
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Display_items
        '
        Me.Cmd_MB_Display_items.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Display_items.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Display_items.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Display_items.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Display_items.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Display_items.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Display_items.GlowingingSpeed = 50
        Me.Cmd_MB_Display_items.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Display_items.Location = New System.Drawing.Point(530, 10)
        Me.Cmd_MB_Display_items.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Display_items.Name = "Cmd_MB_Display_items"
        Me.Cmd_MB_Display_items.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Display_items.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Display_items.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Display_items.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Display_items.Radius = 30
        Me.Cmd_MB_Display_items.Size = New System.Drawing.Size(110, 49)
        Me.Cmd_MB_Display_items.TabIndex = 72
        Me.Cmd_MB_Display_items.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MBTdcs_1
        Me.Cmd_MB_Display_items.Text = "Display items"
        Me.Cmd_MB_Display_items.UseVisualStyleBackColor = True
        '
        'MB_Cmd_Print_invoice
        '
        Me.MB_Cmd_Print_invoice.BackColor = System.Drawing.Color.Transparent
        Me.MB_Cmd_Print_invoice.BaseColor = System.Drawing.Color.YellowGreen
        Me.MB_Cmd_Print_invoice.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.MB_Cmd_Print_invoice.FlatAppearance.BorderSize = 0
        Me.MB_Cmd_Print_invoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Cmd_Print_invoice.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MB_Cmd_Print_invoice.GlowingingSpeed = 50
        Me.MB_Cmd_Print_invoice.ImageSize = New System.Drawing.Size(24, 24)
        Me.MB_Cmd_Print_invoice.Location = New System.Drawing.Point(268, 10)
        Me.MB_Cmd_Print_invoice.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.MB_Cmd_Print_invoice.Name = "MB_Cmd_Print_invoice"
        Me.MB_Cmd_Print_invoice.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.MB_Cmd_Print_invoice.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.MB_Cmd_Print_invoice.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Print_invoice.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Print_invoice.Radius = 30
        Me.MB_Cmd_Print_invoice.Size = New System.Drawing.Size(110, 49)
        Me.MB_Cmd_Print_invoice.TabIndex = 71
        Me.MB_Cmd_Print_invoice.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MBTdcs_1
        Me.MB_Cmd_Print_invoice.Text = "Reprint Invoice"
        Me.MB_Cmd_Print_invoice.UseVisualStyleBackColor = True
        '
        'Frm_RePrint_Settled_Invoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 561)
        Me.Controls.Add(Me.Pnl_Button_Actions)
        Me.Controls.Add(Me.Pnl_Grid)
        Me.Controls.Add(Me.Pnl_Date)
        Me.Name = "Frm_RePrint_Settled_Invoice"
        Me.Tag = "1026"
        Me.Text = "Reprint Settled Invoice"
        Me.Pnl_Date.ResumeLayout(False)
        Me.Pnl_Date.PerformLayout()
        Me.Pnl_Grid.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Button_Actions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pnl_Date As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Grid As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Button_Actions As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MD_Fill_Data As ThinkSoftLib001.ThinkSoftLib001
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents MB_Cmd_Print_invoice As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Display_items As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Select_All As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Select As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Save_Image As ThinkSoftLib001.ThinkSoftLib001

End Class
