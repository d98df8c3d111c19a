<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Bill_History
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Bill_History))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Fg_Bill_Hisotry = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Item_Wise = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Bill_Detail = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Print = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        CType(Me.Fg_Bill_Hisotry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Fg_Bill_Hisotry)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(594, 279)
        Me.Panel1.TabIndex = 0
        '
        'Fg_Bill_Hisotry
        '
        Me.Fg_Bill_Hisotry.ColumnInfo = resources.GetString("Fg_Bill_Hisotry.ColumnInfo")
        Me.Fg_Bill_Hisotry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Fg_Bill_Hisotry.ExtendLastCol = True
        Me.Fg_Bill_Hisotry.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Fg_Bill_Hisotry.Location = New System.Drawing.Point(0, 0)
        Me.Fg_Bill_Hisotry.Name = "Fg_Bill_Hisotry"
        Me.Fg_Bill_Hisotry.Rows.Count = 10
        Me.Fg_Bill_Hisotry.Rows.DefaultSize = 17
        Me.Fg_Bill_Hisotry.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.Fg_Bill_Hisotry.Size = New System.Drawing.Size(594, 279)
        Me.Fg_Bill_Hisotry.StyleInfo = resources.GetString("Fg_Bill_Hisotry.StyleInfo")
        Me.Fg_Bill_Hisotry.TabIndex = 9
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_MB_Print)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Item_Wise)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Bill_Detail)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel2.Location = New System.Drawing.Point(12, 297)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(594, 53)
        Me.Panel2.TabIndex = 1
        '
        'Cmd_MB_Item_Wise
        '
        Me.Cmd_MB_Item_Wise.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Down
        Me.Cmd_MB_Item_Wise.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Item_Wise.BaseColor = System.Drawing.Color.DarkBlue
        Me.Cmd_MB_Item_Wise.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Cmd_MB_Item_Wise.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Item_Wise.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Item_Wise.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Item_Wise.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Item_Wise.GlowingingSpeed = 50
        Me.Cmd_MB_Item_Wise.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Item_Wise.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Item_Wise.Location = New System.Drawing.Point(301, 10)
        Me.Cmd_MB_Item_Wise.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Item_Wise.Name = "Cmd_MB_Item_Wise"
        Me.Cmd_MB_Item_Wise.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Item_Wise.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Item_Wise.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_Wise.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_Wise.Radius = 30
        Me.Cmd_MB_Item_Wise.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Top
        Me.Cmd_MB_Item_Wise.Size = New System.Drawing.Size(142, 33)
        Me.Cmd_MB_Item_Wise.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Right
        Me.Cmd_MB_Item_Wise.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.[False]
        Me.Cmd_MB_Item_Wise.TabIndex = 53
        Me.Cmd_MB_Item_Wise.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Medium
        Me.Cmd_MB_Item_Wise.Text = "Item Wise"
        Me.Cmd_MB_Item_Wise.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Bill_Detail
        '
        Me.Cmd_MB_Bill_Detail.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Down
        Me.Cmd_MB_Bill_Detail.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Bill_Detail.BaseColor = System.Drawing.Color.DarkBlue
        Me.Cmd_MB_Bill_Detail.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Cmd_MB_Bill_Detail.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Bill_Detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Bill_Detail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Bill_Detail.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Bill_Detail.GlowingingSpeed = 50
        Me.Cmd_MB_Bill_Detail.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Bill_Detail.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Bill_Detail.Location = New System.Drawing.Point(450, 10)
        Me.Cmd_MB_Bill_Detail.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Bill_Detail.Name = "Cmd_MB_Bill_Detail"
        Me.Cmd_MB_Bill_Detail.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Bill_Detail.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Bill_Detail.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Detail.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Detail.Radius = 30
        Me.Cmd_MB_Bill_Detail.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Top
        Me.Cmd_MB_Bill_Detail.Size = New System.Drawing.Size(142, 33)
        Me.Cmd_MB_Bill_Detail.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Right
        Me.Cmd_MB_Bill_Detail.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.[False]
        Me.Cmd_MB_Bill_Detail.TabIndex = 52
        Me.Cmd_MB_Bill_Detail.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Medium
        Me.Cmd_MB_Bill_Detail.Text = "Bill Detail"
        Me.Cmd_MB_Bill_Detail.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Down
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.DarkBlue
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(3, 10)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Top
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(142, 33)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Right
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.[False]
        Me.Cmd_MB_Exit.TabIndex = 0
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Medium
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Print
        '
        Me.Cmd_MB_Print.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Down
        Me.Cmd_MB_Print.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Print.BaseColor = System.Drawing.Color.DarkBlue
        Me.Cmd_MB_Print.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Cmd_MB_Print.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Print.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Print.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Print.GlowingingSpeed = 50
        Me.Cmd_MB_Print.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Print.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Print.Location = New System.Drawing.Point(152, 10)
        Me.Cmd_MB_Print.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Print.Name = "Cmd_MB_Print"
        Me.Cmd_MB_Print.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Print.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Print.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Print.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Print.Radius = 30
        Me.Cmd_MB_Print.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Top
        Me.Cmd_MB_Print.Size = New System.Drawing.Size(142, 33)
        Me.Cmd_MB_Print.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Right
        Me.Cmd_MB_Print.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.[False]
        Me.Cmd_MB_Print.TabIndex = 54
        Me.Cmd_MB_Print.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Medium
        Me.Cmd_MB_Print.Text = "Priting"
        Me.Cmd_MB_Print.UseVisualStyleBackColor = True
        '
        'Frm_Bill_History
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(608, 364)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Bill_History"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bill History"
        Me.Panel1.ResumeLayout(False)
        CType(Me.Fg_Bill_Hisotry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents Fg_Bill_Hisotry As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Bill_Detail As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Item_Wise As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Print As ThinkSoftLib001.ThinkSoftLib001
End Class
