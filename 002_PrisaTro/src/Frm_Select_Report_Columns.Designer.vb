<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Select_Report_Columns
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Select_Report_Columns))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_OK = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(8, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(397, 465)
        Me.Panel1.TabIndex = 0
        '
        'fg1
        '
        Me.fg1.ColumnInfo = resources.GetString("fg1.ColumnInfo")
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.ExtendLastCol = True
        Me.fg1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 19
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(397, 465)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 12
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_MB_OK)
        Me.Panel2.Location = New System.Drawing.Point(8, 473)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(397, 44)
        Me.Panel2.TabIndex = 1
        '
        'Cmd_MB_OK
        '
        Me.Cmd_MB_OK.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_OK.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_OK.BaseColor = System.Drawing.Color.Gold
        Me.Cmd_MB_OK.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_OK.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_OK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_OK.GlowingingSpeed = 5000
        Me.Cmd_MB_OK.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Left
        Me.Cmd_MB_OK.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_OK.Location = New System.Drawing.Point(139, 3)
        Me.Cmd_MB_OK.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_OK.Name = "Cmd_MB_OK"
        Me.Cmd_MB_OK.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_OK.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_OK.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_OK.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_OK.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.None
        Me.Cmd_MB_OK.Size = New System.Drawing.Size(116, 37)
        Me.Cmd_MB_OK.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Show_Right_Side
        Me.Cmd_MB_OK.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.At_Center
        Me.Cmd_MB_OK.TabIndex = 9
        Me.Cmd_MB_OK.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Select_Tick
        Me.Cmd_MB_OK.Text = "OK"
        Me.Cmd_MB_OK.UseVisualStyleBackColor = True
        '
        'Frm_Select_Report_Columns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(417, 522)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Select_Report_Columns"
        Me.Text = "Select Column To HIDE"
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Cmd_MB_OK As ThinkSoftLib001.ThinkSoftLib001
End Class
