<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FI_Package_Selection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FI_Package_Selection))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Lbl_Expiry_Date = New System.Windows.Forms.Label()
        Me.lbl_ServiceAvailable_Value = New System.Windows.Forms.Label()
        Me.lbl_ServiceUtilized_Value = New System.Windows.Forms.Label()
        Me.lbl_ServiceCount_Value = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_ServiceCount = New System.Windows.Forms.Label()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Process = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Trans_Details = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(9, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(682, 279)
        Me.Panel1.TabIndex = 0
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(682, 279)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 9
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_Mb_Trans_Details)
        Me.Panel2.Controls.Add(Me.Lbl_Expiry_Date)
        Me.Panel2.Controls.Add(Me.lbl_ServiceAvailable_Value)
        Me.Panel2.Controls.Add(Me.lbl_ServiceUtilized_Value)
        Me.Panel2.Controls.Add(Me.lbl_ServiceCount_Value)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.lbl_ServiceCount)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Process)
        Me.Panel2.Location = New System.Drawing.Point(12, 334)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(676, 127)
        Me.Panel2.TabIndex = 1
        '
        'Lbl_Expiry_Date
        '
        Me.Lbl_Expiry_Date.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Expiry_Date.Location = New System.Drawing.Point(387, 46)
        Me.Lbl_Expiry_Date.Name = "Lbl_Expiry_Date"
        Me.Lbl_Expiry_Date.Size = New System.Drawing.Size(125, 19)
        Me.Lbl_Expiry_Date.TabIndex = 27
        Me.Lbl_Expiry_Date.Text = "XXXXX"
        '
        'lbl_ServiceAvailable_Value
        '
        Me.lbl_ServiceAvailable_Value.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ServiceAvailable_Value.Location = New System.Drawing.Point(287, 67)
        Me.lbl_ServiceAvailable_Value.Name = "lbl_ServiceAvailable_Value"
        Me.lbl_ServiceAvailable_Value.Size = New System.Drawing.Size(68, 19)
        Me.lbl_ServiceAvailable_Value.TabIndex = 26
        Me.lbl_ServiceAvailable_Value.Text = "XXXXX"
        Me.lbl_ServiceAvailable_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_ServiceUtilized_Value
        '
        Me.lbl_ServiceUtilized_Value.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ServiceUtilized_Value.Location = New System.Drawing.Point(287, 39)
        Me.lbl_ServiceUtilized_Value.Name = "lbl_ServiceUtilized_Value"
        Me.lbl_ServiceUtilized_Value.Size = New System.Drawing.Size(68, 19)
        Me.lbl_ServiceUtilized_Value.TabIndex = 25
        Me.lbl_ServiceUtilized_Value.Text = "XXXXX"
        Me.lbl_ServiceUtilized_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_ServiceCount_Value
        '
        Me.lbl_ServiceCount_Value.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ServiceCount_Value.Location = New System.Drawing.Point(283, 12)
        Me.lbl_ServiceCount_Value.Name = "lbl_ServiceCount_Value"
        Me.lbl_ServiceCount_Value.Size = New System.Drawing.Size(72, 19)
        Me.lbl_ServiceCount_Value.TabIndex = 24
        Me.lbl_ServiceCount_Value.Text = "XXXXX"
        Me.lbl_ServiceCount_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(386, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 19)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Expiry Date"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(144, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 19)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Available Service"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(144, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 19)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Utilized Service"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_ServiceCount
        '
        Me.lbl_ServiceCount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ServiceCount.Location = New System.Drawing.Point(167, 12)
        Me.lbl_ServiceCount.Name = "lbl_ServiceCount"
        Me.lbl_ServiceCount.Size = New System.Drawing.Size(119, 19)
        Me.lbl_ServiceCount.TabIndex = 20
        Me.lbl_ServiceCount.Text = "Total Service"
        Me.lbl_ServiceCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Tomato
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(3, 62)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(141, 47)
        Me.Cmd_MB_Exit.TabIndex = 19
        Me.Cmd_MB_Exit.Tag = "10016"
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Binding_first
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Process
        '
        Me.Cmd_MB_Process.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Process.BaseColor = System.Drawing.Color.SpringGreen
        Me.Cmd_MB_Process.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.Cmd_MB_Process.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Process.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Process.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Process.GlowingingSpeed = 5000
        Me.Cmd_MB_Process.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Process.Location = New System.Drawing.Point(522, 64)
        Me.Cmd_MB_Process.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Process.Name = "Cmd_MB_Process"
        Me.Cmd_MB_Process.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Process.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Process.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Process.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Process.Size = New System.Drawing.Size(141, 57)
        Me.Cmd_MB_Process.TabIndex = 18
        Me.Cmd_MB_Process.Tag = "10016"
        Me.Cmd_MB_Process.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Binding_first
        Me.Cmd_MB_Process.Text = "Process"
        Me.Cmd_MB_Process.UseVisualStyleBackColor = True
        '
        'Cmd_Mb_Trans_Details
        '
        Me.Cmd_Mb_Trans_Details.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Trans_Details.BaseColor = System.Drawing.Color.IndianRed
        Me.Cmd_Mb_Trans_Details.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.Cmd_Mb_Trans_Details.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Trans_Details.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Trans_Details.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Trans_Details.GlowingingSpeed = 5000
        Me.Cmd_Mb_Trans_Details.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Mb_Trans_Details.Location = New System.Drawing.Point(522, 6)
        Me.Cmd_Mb_Trans_Details.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Trans_Details.Name = "Cmd_Mb_Trans_Details"
        Me.Cmd_Mb_Trans_Details.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Mb_Trans_Details.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Mb_Trans_Details.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Trans_Details.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Trans_Details.Size = New System.Drawing.Size(141, 53)
        Me.Cmd_Mb_Trans_Details.TabIndex = 28
        Me.Cmd_Mb_Trans_Details.Tag = "10016"
        Me.Cmd_Mb_Trans_Details.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Binding_first
        Me.Cmd_Mb_Trans_Details.Text = "Transactions Details"
        Me.Cmd_Mb_Trans_Details.UseVisualStyleBackColor = True
        '
        'FI_Package_Selection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(700, 469)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FI_Package_Selection"
        Me.Text = "Package Selection"
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Process As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_ServiceCount As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Expiry_Date As System.Windows.Forms.Label
    Friend WithEvents lbl_ServiceAvailable_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_ServiceUtilized_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_ServiceCount_Value As System.Windows.Forms.Label
    Friend WithEvents Cmd_Mb_Trans_Details As ThinkSoftLib001.ThinkSoftLib001
End Class
