<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FI_StationMaster_LIST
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FI_StationMaster_LIST))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Void_Bill = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(768, 411)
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
        Me.fg1.Size = New System.Drawing.Size(768, 411)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 9
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Void_Bill)
        Me.Panel2.Location = New System.Drawing.Point(12, 429)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(768, 56)
        Me.Panel2.TabIndex = 1
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_Arrow)
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.SpringGreen
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.GroupPosition = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos)
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(659, 3)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.ShowBase = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase)
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(106, 50)
        Me.Cmd_MB_Exit.SplitButton = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton)
        Me.Cmd_MB_Exit.SplitLocation = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation)
        Me.Cmd_MB_Exit.TabIndex = 28
        Me.Cmd_MB_Exit.testdcs = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs)
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Void_Bill
        '
        Me.Cmd_MB_Void_Bill.Arrow = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_Arrow)
        Me.Cmd_MB_Void_Bill.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Void_Bill.BaseColor = System.Drawing.Color.Magenta
        Me.Cmd_MB_Void_Bill.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Void_Bill.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Void_Bill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Void_Bill.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Void_Bill.GlowingingSpeed = 5000
        Me.Cmd_MB_Void_Bill.GroupPosition = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos)
        Me.Cmd_MB_Void_Bill.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Void_Bill.Location = New System.Drawing.Point(3, 3)
        Me.Cmd_MB_Void_Bill.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Void_Bill.Name = "Cmd_MB_Void_Bill"
        Me.Cmd_MB_Void_Bill.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Void_Bill.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Void_Bill.PressColor = System.Drawing.Color.DeepPink
        Me.Cmd_MB_Void_Bill.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Void_Bill.ShowBase = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase)
        Me.Cmd_MB_Void_Bill.Size = New System.Drawing.Size(106, 50)
        Me.Cmd_MB_Void_Bill.SplitButton = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton)
        Me.Cmd_MB_Void_Bill.SplitLocation = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation)
        Me.Cmd_MB_Void_Bill.TabIndex = 27
        Me.Cmd_MB_Void_Bill.testdcs = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs)
        Me.Cmd_MB_Void_Bill.Text = "Delete"
        Me.Cmd_MB_Void_Bill.UseVisualStyleBackColor = True
        '
        'Frm_FI_StationMaster_LIST
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 496)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_FI_StationMaster_LIST"
        Me.Text = "Station List"
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Void_Bill As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
