<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Import_Standard_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Import_Standard_Form))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Clear_Data = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Copy_Data = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Import = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Copy_Data = New System.Windows.Forms.Button()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Cmd_Import = New System.Windows.Forms.Button()
        Me.Cmd_MB_Sample_Data = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(0, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(780, 423)
        Me.Panel1.TabIndex = 0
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
        Me.fg1.Size = New System.Drawing.Size(780, 423)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 11
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_MB_Sample_Data)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Clear_Data)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Copy_Data)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Import)
        Me.Panel2.Controls.Add(Me.Cmd_Copy_Data)
        Me.Panel2.Controls.Add(Me.Cmd_Exit)
        Me.Panel2.Controls.Add(Me.Cmd_Import)
        Me.Panel2.Location = New System.Drawing.Point(0, 441)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(780, 49)
        Me.Panel2.TabIndex = 1
        '
        'Cmd_MB_Clear_Data
        '
        Me.Cmd_MB_Clear_Data.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Clear_Data.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Clear_Data.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Clear_Data.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Clear_Data.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Clear_Data.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Clear_Data.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Clear_Data.GlowingingSpeed = 50
        Me.Cmd_MB_Clear_Data.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.LeftCorn
        Me.Cmd_MB_Clear_Data.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Clear_Data.Location = New System.Drawing.Point(323, 5)
        Me.Cmd_MB_Clear_Data.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Clear_Data.Name = "Cmd_MB_Clear_Data"
        Me.Cmd_MB_Clear_Data.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Clear_Data.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Clear_Data.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Clear_Data.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Clear_Data.Radius = 30
        Me.Cmd_MB_Clear_Data.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Enable
        Me.Cmd_MB_Clear_Data.Size = New System.Drawing.Size(130, 40)
        Me.Cmd_MB_Clear_Data.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Left
        Me.Cmd_MB_Clear_Data.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Left
        Me.Cmd_MB_Clear_Data.TabIndex = 38
        Me.Cmd_MB_Clear_Data.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.I
        Me.Cmd_MB_Clear_Data.Text = "Clear Data from Grid"
        Me.Cmd_MB_Clear_Data.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.LeftCorn
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(639, 5)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Enable
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(130, 40)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Left
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Left
        Me.Cmd_MB_Exit.TabIndex = 37
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.I
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Copy_Data
        '
        Me.Cmd_MB_Copy_Data.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Copy_Data.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Copy_Data.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Copy_Data.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Copy_Data.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Copy_Data.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Copy_Data.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Copy_Data.GlowingingSpeed = 50
        Me.Cmd_MB_Copy_Data.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.LeftCorn
        Me.Cmd_MB_Copy_Data.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Copy_Data.Location = New System.Drawing.Point(165, 5)
        Me.Cmd_MB_Copy_Data.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Copy_Data.Name = "Cmd_MB_Copy_Data"
        Me.Cmd_MB_Copy_Data.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Copy_Data.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Copy_Data.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Copy_Data.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Copy_Data.Radius = 30
        Me.Cmd_MB_Copy_Data.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Enable
        Me.Cmd_MB_Copy_Data.Size = New System.Drawing.Size(130, 40)
        Me.Cmd_MB_Copy_Data.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Left
        Me.Cmd_MB_Copy_Data.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Left
        Me.Cmd_MB_Copy_Data.TabIndex = 36
        Me.Cmd_MB_Copy_Data.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.I
        Me.Cmd_MB_Copy_Data.Text = "Paste Data"
        Me.Cmd_MB_Copy_Data.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Import
        '
        Me.Cmd_MB_Import.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Import.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Import.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Import.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Import.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Import.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Import.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Import.GlowingingSpeed = 50
        Me.Cmd_MB_Import.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.LeftCorn
        Me.Cmd_MB_Import.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Import.Location = New System.Drawing.Point(7, 5)
        Me.Cmd_MB_Import.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Import.Name = "Cmd_MB_Import"
        Me.Cmd_MB_Import.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Import.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Import.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Import.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Import.Radius = 30
        Me.Cmd_MB_Import.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Enable
        Me.Cmd_MB_Import.Size = New System.Drawing.Size(130, 40)
        Me.Cmd_MB_Import.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Left
        Me.Cmd_MB_Import.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Left
        Me.Cmd_MB_Import.TabIndex = 35
        Me.Cmd_MB_Import.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.I
        Me.Cmd_MB_Import.Text = "Import"
        Me.Cmd_MB_Import.UseVisualStyleBackColor = False
        '
        'Cmd_Copy_Data
        '
        Me.Cmd_Copy_Data.Location = New System.Drawing.Point(389, 7)
        Me.Cmd_Copy_Data.Name = "Cmd_Copy_Data"
        Me.Cmd_Copy_Data.Size = New System.Drawing.Size(59, 34)
        Me.Cmd_Copy_Data.TabIndex = 2
        Me.Cmd_Copy_Data.Text = "Paste Data"
        Me.Cmd_Copy_Data.UseVisualStyleBackColor = True
        Me.Cmd_Copy_Data.Visible = False
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.Location = New System.Drawing.Point(454, 7)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(35, 34)
        Me.Cmd_Exit.TabIndex = 1
        Me.Cmd_Exit.Text = "Exit"
        Me.Cmd_Exit.UseVisualStyleBackColor = True
        Me.Cmd_Exit.Visible = False
        '
        'Cmd_Import
        '
        Me.Cmd_Import.Location = New System.Drawing.Point(165, 7)
        Me.Cmd_Import.Name = "Cmd_Import"
        Me.Cmd_Import.Size = New System.Drawing.Size(43, 34)
        Me.Cmd_Import.TabIndex = 0
        Me.Cmd_Import.Text = "Import"
        Me.Cmd_Import.UseVisualStyleBackColor = True
        Me.Cmd_Import.Visible = False
        '
        'Cmd_MB_Sample_Data
        '
        Me.Cmd_MB_Sample_Data.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Sample_Data.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Sample_Data.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Sample_Data.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Sample_Data.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Sample_Data.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Sample_Data.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Sample_Data.GlowingingSpeed = 50
        Me.Cmd_MB_Sample_Data.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.LeftCorn
        Me.Cmd_MB_Sample_Data.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Sample_Data.Location = New System.Drawing.Point(481, 5)
        Me.Cmd_MB_Sample_Data.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Sample_Data.Name = "Cmd_MB_Sample_Data"
        Me.Cmd_MB_Sample_Data.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Sample_Data.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Sample_Data.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Sample_Data.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Sample_Data.Radius = 30
        Me.Cmd_MB_Sample_Data.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Enable
        Me.Cmd_MB_Sample_Data.Size = New System.Drawing.Size(130, 40)
        Me.Cmd_MB_Sample_Data.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Left
        Me.Cmd_MB_Sample_Data.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Left
        Me.Cmd_MB_Sample_Data.TabIndex = 39
        Me.Cmd_MB_Sample_Data.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.I
        Me.Cmd_MB_Sample_Data.Text = "Sample Data"
        Me.Cmd_MB_Sample_Data.UseVisualStyleBackColor = False
        '
        'Frm_Import_Standard_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 496)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Import_Standard_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Frm_Import_Standard_Form"
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Cmd_Import As System.Windows.Forms.Button
    Friend WithEvents Cmd_Copy_Data As System.Windows.Forms.Button
    Friend WithEvents Cmd_MB_Import As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Copy_Data As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Clear_Data As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Sample_Data As ThinkSoftLib001.ThinkSoftLib001
End Class
