<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Help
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Help))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pnl_Customer = New System.Windows.Forms.Panel()
        Me.Cmd_Staff_Log_Off = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Delete_Customer = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Modify = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Create_Customer = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Select = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Lbl_Weight_From_Weighing_Scale = New System.Windows.Forms.Label()
        Me.Cmd_Weight_Scale_Lable_Zero = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Down = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Up = New ThinkSoftLib001.ThinkSoftLib001()
        Me.LBL_DISPALY = New System.Windows.Forms.Label()
        Me.MB_Cmd_Copy_To_Clip_Board = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cbo_Straight_Gloable = New System.Windows.Forms.ComboBox()
        Me.Panel_KeyBoard = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Alpha_keys = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Timer_Weighing_Scale = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Customer.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel_KeyBoard.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(3, 47)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(758, 201)
        Me.Panel1.TabIndex = 2
        '
        'fg1
        '
        Me.fg1.ColumnInfo = resources.GetString("fg1.ColumnInfo")
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(758, 201)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 9
        '
        'Pnl_Customer
        '
        Me.Pnl_Customer.Controls.Add(Me.Cmd_Staff_Log_Off)
        Me.Pnl_Customer.Controls.Add(Me.Cmd_Mb_Delete_Customer)
        Me.Pnl_Customer.Controls.Add(Me.Cmd_MB_Modify)
        Me.Pnl_Customer.Controls.Add(Me.Cmd_Mb_Create_Customer)
        Me.Pnl_Customer.Controls.Add(Me.Cmd_MB_Exit)
        Me.Pnl_Customer.Controls.Add(Me.Cmd_Select)
        Me.Pnl_Customer.Controls.Add(Me.Dt_To)
        Me.Pnl_Customer.Controls.Add(Me.Dt_From)
        Me.Pnl_Customer.Controls.Add(Me.Label2)
        Me.Pnl_Customer.Controls.Add(Me.Label1)
        Me.Pnl_Customer.Location = New System.Drawing.Point(3, 442)
        Me.Pnl_Customer.Name = "Pnl_Customer"
        Me.Pnl_Customer.Size = New System.Drawing.Size(757, 38)
        Me.Pnl_Customer.TabIndex = 3
        '
        'Cmd_Staff_Log_Off
        '
        Me.Cmd_Staff_Log_Off.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Staff_Log_Off.BaseColor = System.Drawing.Color.OliveDrab
        Me.Cmd_Staff_Log_Off.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_Staff_Log_Off.FlatAppearance.BorderSize = 0
        Me.Cmd_Staff_Log_Off.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Staff_Log_Off.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Staff_Log_Off.ForeColor = System.Drawing.Color.White
        Me.Cmd_Staff_Log_Off.GlowingingSpeed = 50
        Me.Cmd_Staff_Log_Off.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Staff_Log_Off.Location = New System.Drawing.Point(356, 3)
        Me.Cmd_Staff_Log_Off.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Staff_Log_Off.Name = "Cmd_Staff_Log_Off"
        Me.Cmd_Staff_Log_Off.OnColor = System.Drawing.Color.OliveDrab
        Me.Cmd_Staff_Log_Off.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_Staff_Log_Off.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Staff_Log_Off.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Staff_Log_Off.Radius = 30
        Me.Cmd_Staff_Log_Off.Size = New System.Drawing.Size(123, 33)
        Me.Cmd_Staff_Log_Off.TabIndex = 76
        Me.Cmd_Staff_Log_Off.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_Staff_Log_Off.Text = "Log Off"
        Me.Cmd_Staff_Log_Off.UseVisualStyleBackColor = True
        '
        'Cmd_Mb_Delete_Customer
        '
        Me.Cmd_Mb_Delete_Customer.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Delete_Customer.BaseColor = System.Drawing.Color.Red
        Me.Cmd_Mb_Delete_Customer.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Delete_Customer.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Delete_Customer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Delete_Customer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Delete_Customer.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Delete_Customer.GlowingingSpeed = 50
        Me.Cmd_Mb_Delete_Customer.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Mb_Delete_Customer.Location = New System.Drawing.Point(462, 3)
        Me.Cmd_Mb_Delete_Customer.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Delete_Customer.Name = "Cmd_Mb_Delete_Customer"
        Me.Cmd_Mb_Delete_Customer.OnColor = System.Drawing.Color.Red
        Me.Cmd_Mb_Delete_Customer.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Delete_Customer.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Delete_Customer.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Delete_Customer.Radius = 30
        Me.Cmd_Mb_Delete_Customer.Size = New System.Drawing.Size(123, 33)
        Me.Cmd_Mb_Delete_Customer.TabIndex = 75
        Me.Cmd_Mb_Delete_Customer.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_Mb_Delete_Customer.Text = "Delete "
        Me.Cmd_Mb_Delete_Customer.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Modify
        '
        Me.Cmd_MB_Modify.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Modify.BaseColor = System.Drawing.Color.DarkSlateGray
        Me.Cmd_MB_Modify.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Modify.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Modify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Modify.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Modify.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Modify.GlowingingSpeed = 50
        Me.Cmd_MB_Modify.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Modify.Location = New System.Drawing.Point(309, 3)
        Me.Cmd_MB_Modify.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Modify.Name = "Cmd_MB_Modify"
        Me.Cmd_MB_Modify.OnColor = System.Drawing.Color.DarkSlateGray
        Me.Cmd_MB_Modify.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Modify.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Modify.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Modify.Radius = 30
        Me.Cmd_MB_Modify.Size = New System.Drawing.Size(123, 33)
        Me.Cmd_MB_Modify.TabIndex = 74
        Me.Cmd_MB_Modify.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Modify.Text = "Modify"
        Me.Cmd_MB_Modify.UseVisualStyleBackColor = True
        '
        'Cmd_Mb_Create_Customer
        '
        Me.Cmd_Mb_Create_Customer.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Create_Customer.BaseColor = System.Drawing.Color.ForestGreen
        Me.Cmd_Mb_Create_Customer.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.Cmd_Mb_Create_Customer.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Create_Customer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Create_Customer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Create_Customer.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Create_Customer.GlowingingSpeed = 50
        Me.Cmd_Mb_Create_Customer.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Mb_Create_Customer.Location = New System.Drawing.Point(615, 3)
        Me.Cmd_Mb_Create_Customer.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Create_Customer.Name = "Cmd_Mb_Create_Customer"
        Me.Cmd_Mb_Create_Customer.OnColor = System.Drawing.Color.ForestGreen
        Me.Cmd_Mb_Create_Customer.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.Cmd_Mb_Create_Customer.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Create_Customer.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Create_Customer.Radius = 30
        Me.Cmd_Mb_Create_Customer.Size = New System.Drawing.Size(123, 33)
        Me.Cmd_Mb_Create_Customer.TabIndex = 73
        Me.Cmd_Mb_Create_Customer.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_Mb_Create_Customer.Text = "Create New"
        Me.Cmd_Mb_Create_Customer.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Firebrick
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(3, 3)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Firebrick
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(123, 33)
        Me.Cmd_MB_Exit.TabIndex = 72
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_Select
        '
        Me.Cmd_Select.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Select.BaseColor = System.Drawing.Color.OliveDrab
        Me.Cmd_Select.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_Select.FlatAppearance.BorderSize = 0
        Me.Cmd_Select.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Select.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Select.ForeColor = System.Drawing.Color.White
        Me.Cmd_Select.GlowingingSpeed = 50
        Me.Cmd_Select.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Select.Location = New System.Drawing.Point(156, 5)
        Me.Cmd_Select.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Select.Name = "Cmd_Select"
        Me.Cmd_Select.OnColor = System.Drawing.Color.OliveDrab
        Me.Cmd_Select.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_Select.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Select.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Select.Radius = 30
        Me.Cmd_Select.Size = New System.Drawing.Size(123, 33)
        Me.Cmd_Select.TabIndex = 71
        Me.Cmd_Select.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_Select.Text = "Select"
        Me.Cmd_Select.UseVisualStyleBackColor = True
        '
        'Dt_To
        '
        Me.Dt_To.Location = New System.Drawing.Point(447, 5)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(132, 20)
        Me.Dt_To.TabIndex = 7
        '
        'Dt_From
        '
        Me.Dt_From.Location = New System.Drawing.Point(265, 5)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(132, 20)
        Me.Dt_From.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(403, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "To :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(211, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "From :"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Lbl_Weight_From_Weighing_Scale)
        Me.Panel3.Controls.Add(Me.Cmd_Weight_Scale_Lable_Zero)
        Me.Panel3.Controls.Add(Me.Cmd_MB_Down)
        Me.Panel3.Controls.Add(Me.Cmd_MB_Up)
        Me.Panel3.Controls.Add(Me.LBL_DISPALY)
        Me.Panel3.Controls.Add(Me.MB_Cmd_Copy_To_Clip_Board)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Cbo_Straight_Gloable)
        Me.Panel3.Location = New System.Drawing.Point(4, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(751, 43)
        Me.Panel3.TabIndex = 68
        '
        'Lbl_Weight_From_Weighing_Scale
        '
        Me.Lbl_Weight_From_Weighing_Scale.BackColor = System.Drawing.Color.Black
        Me.Lbl_Weight_From_Weighing_Scale.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Weight_From_Weighing_Scale.ForeColor = System.Drawing.Color.Yellow
        Me.Lbl_Weight_From_Weighing_Scale.Location = New System.Drawing.Point(164, 6)
        Me.Lbl_Weight_From_Weighing_Scale.Name = "Lbl_Weight_From_Weighing_Scale"
        Me.Lbl_Weight_From_Weighing_Scale.Size = New System.Drawing.Size(74, 21)
        Me.Lbl_Weight_From_Weighing_Scale.TabIndex = 77
        Me.Lbl_Weight_From_Weighing_Scale.Text = "0.000"
        Me.Lbl_Weight_From_Weighing_Scale.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Lbl_Weight_From_Weighing_Scale.Visible = False
        '
        'Cmd_Weight_Scale_Lable_Zero
        '
        Me.Cmd_Weight_Scale_Lable_Zero.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Weight_Scale_Lable_Zero.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_Weight_Scale_Lable_Zero.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_Weight_Scale_Lable_Zero.FlatAppearance.BorderSize = 0
        Me.Cmd_Weight_Scale_Lable_Zero.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Weight_Scale_Lable_Zero.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Weight_Scale_Lable_Zero.GlowingingSpeed = 50
        Me.Cmd_Weight_Scale_Lable_Zero.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Weight_Scale_Lable_Zero.Location = New System.Drawing.Point(243, 1)
        Me.Cmd_Weight_Scale_Lable_Zero.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Weight_Scale_Lable_Zero.Name = "Cmd_Weight_Scale_Lable_Zero"
        Me.Cmd_Weight_Scale_Lable_Zero.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Weight_Scale_Lable_Zero.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Weight_Scale_Lable_Zero.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Weight_Scale_Lable_Zero.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Weight_Scale_Lable_Zero.Radius = 30
        Me.Cmd_Weight_Scale_Lable_Zero.Size = New System.Drawing.Size(106, 33)
        Me.Cmd_Weight_Scale_Lable_Zero.TabIndex = 76
        Me.Cmd_Weight_Scale_Lable_Zero.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_Weight_Scale_Lable_Zero.Text = "Zero Scale"
        Me.Cmd_Weight_Scale_Lable_Zero.UseVisualStyleBackColor = True
        Me.Cmd_Weight_Scale_Lable_Zero.Visible = False
        '
        'Cmd_MB_Down
        '
        Me.Cmd_MB_Down.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Down.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Down.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Down.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Down.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Down.GlowingingSpeed = 5000
        Me.Cmd_MB_Down.Image = My.Resources.Resources.download
        Me.Cmd_MB_Down.ImageSize = New System.Drawing.Size(40, 40)
        Me.Cmd_MB_Down.Location = New System.Drawing.Point(393, 3)
        Me.Cmd_MB_Down.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Down.Name = "Cmd_MB_Down"
        Me.Cmd_MB_Down.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Down.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Down.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Down.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Down.Size = New System.Drawing.Size(34, 32)
        Me.Cmd_MB_Down.TabIndex = 75
        Me.Cmd_MB_Down.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Down.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Up
        '
        Me.Cmd_MB_Up.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Up.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Up.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Up.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Up.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Up.GlowingingSpeed = 5000
        Me.Cmd_MB_Up.Image = My.Resources.Resources.up
        Me.Cmd_MB_Up.ImageSize = New System.Drawing.Size(40, 40)
        Me.Cmd_MB_Up.Location = New System.Drawing.Point(355, 3)
        Me.Cmd_MB_Up.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Up.Name = "Cmd_MB_Up"
        Me.Cmd_MB_Up.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Up.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Up.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Up.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Up.Size = New System.Drawing.Size(36, 31)
        Me.Cmd_MB_Up.TabIndex = 74
        Me.Cmd_MB_Up.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Up.UseVisualStyleBackColor = True
        '
        'LBL_DISPALY
        '
        Me.LBL_DISPALY.AutoSize = True
        Me.LBL_DISPALY.BackColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DISPALY.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_DISPALY.ForeColor = System.Drawing.Color.Yellow
        Me.LBL_DISPALY.Location = New System.Drawing.Point(8, -2)
        Me.LBL_DISPALY.Name = "LBL_DISPALY"
        Me.LBL_DISPALY.Size = New System.Drawing.Size(0, 24)
        Me.LBL_DISPALY.TabIndex = 71
        '
        'MB_Cmd_Copy_To_Clip_Board
        '
        Me.MB_Cmd_Copy_To_Clip_Board.BackColor = System.Drawing.Color.Transparent
        Me.MB_Cmd_Copy_To_Clip_Board.BaseColor = System.Drawing.Color.YellowGreen
        Me.MB_Cmd_Copy_To_Clip_Board.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.MB_Cmd_Copy_To_Clip_Board.FlatAppearance.BorderSize = 0
        Me.MB_Cmd_Copy_To_Clip_Board.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Cmd_Copy_To_Clip_Board.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MB_Cmd_Copy_To_Clip_Board.GlowingingSpeed = 50
        Me.MB_Cmd_Copy_To_Clip_Board.ImageSize = New System.Drawing.Size(24, 24)
        Me.MB_Cmd_Copy_To_Clip_Board.Location = New System.Drawing.Point(431, 1)
        Me.MB_Cmd_Copy_To_Clip_Board.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.MB_Cmd_Copy_To_Clip_Board.Name = "MB_Cmd_Copy_To_Clip_Board"
        Me.MB_Cmd_Copy_To_Clip_Board.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.MB_Cmd_Copy_To_Clip_Board.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.MB_Cmd_Copy_To_Clip_Board.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Copy_To_Clip_Board.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Copy_To_Clip_Board.Radius = 30
        Me.MB_Cmd_Copy_To_Clip_Board.Size = New System.Drawing.Size(118, 33)
        Me.MB_Cmd_Copy_To_Clip_Board.TabIndex = 70
        Me.MB_Cmd_Copy_To_Clip_Board.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.MB_Cmd_Copy_To_Clip_Board.Text = "Copy to Clip Board"
        Me.MB_Cmd_Copy_To_Clip_Board.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(558, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "Search Mode"
        Me.Label3.Visible = False
        '
        'Cbo_Straight_Gloable
        '
        Me.Cbo_Straight_Gloable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Straight_Gloable.FormattingEnabled = True
        Me.Cbo_Straight_Gloable.Location = New System.Drawing.Point(6, 24)
        Me.Cbo_Straight_Gloable.Name = "Cbo_Straight_Gloable"
        Me.Cbo_Straight_Gloable.Size = New System.Drawing.Size(112, 21)
        Me.Cbo_Straight_Gloable.TabIndex = 68
        '
        'Panel_KeyBoard
        '
        Me.Panel_KeyBoard.BackColor = System.Drawing.Color.White
        Me.Panel_KeyBoard.Controls.Add(Me.Cmd_MB_Alpha_keys)
        Me.Panel_KeyBoard.Location = New System.Drawing.Point(3, 254)
        Me.Panel_KeyBoard.Name = "Panel_KeyBoard"
        Me.Panel_KeyBoard.Size = New System.Drawing.Size(758, 187)
        Me.Panel_KeyBoard.TabIndex = 69
        '
        'Cmd_MB_Alpha_keys
        '
        Me.Cmd_MB_Alpha_keys.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Alpha_keys.BaseColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.BaseStrokeColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Alpha_keys.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Alpha_keys.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Alpha_keys.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Alpha_keys.GlowingingSpeed = 50
        Me.Cmd_MB_Alpha_keys.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Alpha_keys.Location = New System.Drawing.Point(154, 83)
        Me.Cmd_MB_Alpha_keys.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Alpha_keys.Name = "Cmd_MB_Alpha_keys"
        Me.Cmd_MB_Alpha_keys.OnColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.OnStrokeColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.PressColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.PressStrokeColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.Radius = 30
        Me.Cmd_MB_Alpha_keys.Size = New System.Drawing.Size(70, 55)
        Me.Cmd_MB_Alpha_keys.TabIndex = 2
        Me.Cmd_MB_Alpha_keys.Tag = "0"
        Me.Cmd_MB_Alpha_keys.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Alpha_keys.Text = "0"
        Me.Cmd_MB_Alpha_keys.UseVisualStyleBackColor = True
        '
        'Timer_Weighing_Scale
        '
        '
        'Frm_Help
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(768, 491)
        Me.Controls.Add(Me.Panel_KeyBoard)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Pnl_Customer)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "Frm_Help"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Frm_Help"
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Customer.ResumeLayout(False)
        Me.Pnl_Customer.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel_KeyBoard.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Customer As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Straight_Gloable As System.Windows.Forms.ComboBox
    Friend WithEvents MB_Cmd_Copy_To_Clip_Board As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents LBL_DISPALY As System.Windows.Forms.Label
    Friend WithEvents Panel_KeyBoard As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Alpha_keys As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Select As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Mb_Create_Customer As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Modify As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Mb_Delete_Customer As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Up As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Down As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Staff_Log_Off As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Weight_Scale_Lable_Zero As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Lbl_Weight_From_Weighing_Scale As System.Windows.Forms.Label
    Friend WithEvents Timer_Weighing_Scale As System.Windows.Forms.Timer
End Class
