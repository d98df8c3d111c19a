<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Combo2_Item_Define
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Combo2_Item_Define))
        Me.Pnl_Item_Combo = New System.Windows.Forms.Panel()
        Me.Fg1_Combo_Items = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pnl_Define = New System.Windows.Forms.Panel()
        Me.Fg_Combo_Selection = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Cmd_Copy_To = New System.Windows.Forms.Button()
        Me.Cmd_MB_Down = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Up = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Display_Combo = New System.Windows.Forms.Button()
        Me.Cmd_Delete_Combo = New System.Windows.Forms.Button()
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Pnl_Item_Combo.SuspendLayout()
        CType(Me.Fg1_Combo_Items, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Define.SuspendLayout()
        CType(Me.Fg_Combo_Selection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Item_Combo
        '
        Me.Pnl_Item_Combo.Controls.Add(Me.Fg1_Combo_Items)
        Me.Pnl_Item_Combo.Location = New System.Drawing.Point(12, 12)
        Me.Pnl_Item_Combo.Name = "Pnl_Item_Combo"
        Me.Pnl_Item_Combo.Size = New System.Drawing.Size(283, 502)
        Me.Pnl_Item_Combo.TabIndex = 0
        '
        'Fg1_Combo_Items
        '
        Me.Fg1_Combo_Items.ColumnInfo = resources.GetString("Fg1_Combo_Items.ColumnInfo")
        Me.Fg1_Combo_Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Fg1_Combo_Items.ExtendLastCol = True
        Me.Fg1_Combo_Items.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Fg1_Combo_Items.Location = New System.Drawing.Point(0, 0)
        Me.Fg1_Combo_Items.Name = "Fg1_Combo_Items"
        Me.Fg1_Combo_Items.Rows.Count = 10
        Me.Fg1_Combo_Items.Rows.DefaultSize = 17
        Me.Fg1_Combo_Items.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.Fg1_Combo_Items.Size = New System.Drawing.Size(283, 502)
        Me.Fg1_Combo_Items.StyleInfo = resources.GetString("Fg1_Combo_Items.StyleInfo")
        Me.Fg1_Combo_Items.TabIndex = 10
        '
        'Pnl_Define
        '
        Me.Pnl_Define.Controls.Add(Me.Fg_Combo_Selection)
        Me.Pnl_Define.Location = New System.Drawing.Point(301, 12)
        Me.Pnl_Define.Name = "Pnl_Define"
        Me.Pnl_Define.Size = New System.Drawing.Size(484, 440)
        Me.Pnl_Define.TabIndex = 1
        '
        'Fg_Combo_Selection
        '
        Me.Fg_Combo_Selection.ColumnInfo = resources.GetString("Fg_Combo_Selection.ColumnInfo")
        Me.Fg_Combo_Selection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Fg_Combo_Selection.ExtendLastCol = True
        Me.Fg_Combo_Selection.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Fg_Combo_Selection.Location = New System.Drawing.Point(0, 0)
        Me.Fg_Combo_Selection.Name = "Fg_Combo_Selection"
        Me.Fg_Combo_Selection.Rows.Count = 10
        Me.Fg_Combo_Selection.Rows.DefaultSize = 17
        Me.Fg_Combo_Selection.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.Fg_Combo_Selection.Size = New System.Drawing.Size(484, 440)
        Me.Fg_Combo_Selection.StyleInfo = resources.GetString("Fg_Combo_Selection.StyleInfo")
        Me.Fg_Combo_Selection.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_Copy_To)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Down)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Up)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Display_Combo)
        Me.Panel1.Controls.Add(Me.Cmd_Delete_Combo)
        Me.Panel1.Controls.Add(Me.Cmd_Save)
        Me.Panel1.Controls.Add(Me.Cmd_Exit)
        Me.Panel1.Location = New System.Drawing.Point(301, 454)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(484, 65)
        Me.Panel1.TabIndex = 2
        '
        'Cmd_Copy_To
        '
        Me.Cmd_Copy_To.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Copy_To.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Copy_To.Location = New System.Drawing.Point(222, 10)
        Me.Cmd_Copy_To.Name = "Cmd_Copy_To"
        Me.Cmd_Copy_To.Size = New System.Drawing.Size(69, 42)
        Me.Cmd_Copy_To.TabIndex = 27
        Me.Cmd_Copy_To.Tag = "7"
        Me.Cmd_Copy_To.Text = "Copy To"
        Me.Cmd_Copy_To.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Down
        '
        Me.Cmd_MB_Down.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Down.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Down.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Down.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Down.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Down.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Down.GlowingingSpeed = 5000
        Me.Cmd_MB_Down.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Down.Image = Global.PrisaTro.My.Resources.Resources.download
        Me.Cmd_MB_Down.ImageSize = New System.Drawing.Size(60, 60)
        Me.Cmd_MB_Down.Location = New System.Drawing.Point(376, 5)
        Me.Cmd_MB_Down.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Down.Name = "Cmd_MB_Down"
        Me.Cmd_MB_Down.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Down.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Down.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Down.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Down.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Transparent
        Me.Cmd_MB_Down.Size = New System.Drawing.Size(46, 57)
        Me.Cmd_MB_Down.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Down.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_MB_Down.TabIndex = 26
        Me.Cmd_MB_Down.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Glow
        Me.Cmd_MB_Down.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Up
        '
        Me.Cmd_MB_Up.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Up.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Up.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Up.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Up.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Up.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Up.GlowingingSpeed = 5000
        Me.Cmd_MB_Up.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Up.Image = Global.PrisaTro.My.Resources.Resources.up
        Me.Cmd_MB_Up.ImageSize = New System.Drawing.Size(60, 60)
        Me.Cmd_MB_Up.Location = New System.Drawing.Point(429, 3)
        Me.Cmd_MB_Up.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Up.Name = "Cmd_MB_Up"
        Me.Cmd_MB_Up.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Up.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Up.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Up.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Up.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Transparent
        Me.Cmd_MB_Up.Size = New System.Drawing.Size(48, 57)
        Me.Cmd_MB_Up.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Up.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_MB_Up.TabIndex = 25
        Me.Cmd_MB_Up.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Glow
        Me.Cmd_MB_Up.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Display_Combo
        '
        Me.Cmd_MB_Display_Combo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Display_Combo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Display_Combo.Location = New System.Drawing.Point(76, 10)
        Me.Cmd_MB_Display_Combo.Name = "Cmd_MB_Display_Combo"
        Me.Cmd_MB_Display_Combo.Size = New System.Drawing.Size(69, 42)
        Me.Cmd_MB_Display_Combo.TabIndex = 24
        Me.Cmd_MB_Display_Combo.Tag = "7"
        Me.Cmd_MB_Display_Combo.Text = "Display Combo"
        Me.Cmd_MB_Display_Combo.UseVisualStyleBackColor = True
        '
        'Cmd_Delete_Combo
        '
        Me.Cmd_Delete_Combo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Delete_Combo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Delete_Combo.Location = New System.Drawing.Point(149, 10)
        Me.Cmd_Delete_Combo.Name = "Cmd_Delete_Combo"
        Me.Cmd_Delete_Combo.Size = New System.Drawing.Size(69, 42)
        Me.Cmd_Delete_Combo.TabIndex = 23
        Me.Cmd_Delete_Combo.Tag = "7"
        Me.Cmd_Delete_Combo.Text = "Delete Combo"
        Me.Cmd_Delete_Combo.UseVisualStyleBackColor = True
        '
        'Cmd_Save
        '
        Me.Cmd_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.Location = New System.Drawing.Point(295, 10)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(69, 42)
        Me.Cmd_Save.TabIndex = 22
        Me.Cmd_Save.Tag = "7"
        Me.Cmd_Save.Text = "Save"
        Me.Cmd_Save.UseVisualStyleBackColor = True
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.Location = New System.Drawing.Point(3, 10)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(69, 42)
        Me.Cmd_Exit.TabIndex = 21
        Me.Cmd_Exit.Tag = "7"
        Me.Cmd_Exit.Text = "Exit"
        Me.Cmd_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Combo2_Item_Define
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 526)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Pnl_Define)
        Me.Controls.Add(Me.Pnl_Item_Combo)
        Me.Name = "Frm_Combo2_Item_Define"
        Me.Text = "Combo Item Definition (WITHOUT SELECTION OF ITEM)"
        Me.Pnl_Item_Combo.ResumeLayout(False)
        CType(Me.Fg1_Combo_Items, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Define.ResumeLayout(False)
        CType(Me.Fg_Combo_Selection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Pnl_Item_Combo As Panel
    Public WithEvents Fg1_Combo_Items As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Pnl_Define As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Cmd_Save As Button
    Friend WithEvents Cmd_Exit As Button
    Friend WithEvents Cmd_Delete_Combo As Button
    Friend WithEvents Cmd_MB_Display_Combo As Button
    Public WithEvents Fg_Combo_Selection As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cmd_MB_Up As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Down As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Copy_To As Button
End Class
