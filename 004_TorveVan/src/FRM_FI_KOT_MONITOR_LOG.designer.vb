<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_FI_KOT_MONITOR_LOG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_FI_KOT_MONITOR_LOG))
        Me.Pnl_Grid = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Cmd_Prepared_Food = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Hide = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Grid.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Grid
        '
        Me.Pnl_Grid.Controls.Add(Me.fg1)
        Me.Pnl_Grid.Location = New System.Drawing.Point(4, 5)
        Me.Pnl_Grid.Name = "Pnl_Grid"
        Me.Pnl_Grid.Size = New System.Drawing.Size(776, 392)
        Me.Pnl_Grid.TabIndex = 0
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
        Me.fg1.Size = New System.Drawing.Size(776, 392)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 12
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 6000
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_Prepared_Food)
        Me.Panel1.Controls.Add(Me.Cmd_Mb_Hide)
        Me.Panel1.Location = New System.Drawing.Point(12, 403)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(768, 81)
        Me.Panel1.TabIndex = 2
        '
        'Cmd_Prepared_Food
        '
        Me.Cmd_Prepared_Food.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No_Arrow
        Me.Cmd_Prepared_Food.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Prepared_Food.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Prepared_Food.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Prepared_Food.FlatAppearance.BorderSize = 0
        Me.Cmd_Prepared_Food.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Prepared_Food.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Prepared_Food.ForeColor = System.Drawing.Color.White
        Me.Cmd_Prepared_Food.GlowingingSpeed = 50
        Me.Cmd_Prepared_Food.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.No_Group
        Me.Cmd_Prepared_Food.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Prepared_Food.Location = New System.Drawing.Point(618, 12)
        Me.Cmd_Prepared_Food.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Prepared_Food.Name = "Cmd_Prepared_Food"
        Me.Cmd_Prepared_Food.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Prepared_Food.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Prepared_Food.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Prepared_Food.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Prepared_Food.Radius = 30
        Me.Cmd_Prepared_Food.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.All
        Me.Cmd_Prepared_Food.Size = New System.Drawing.Size(132, 53)
        Me.Cmd_Prepared_Food.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Hide_Split
        Me.Cmd_Prepared_Food.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_Prepared_Food.TabIndex = 37
        Me.Cmd_Prepared_Food.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Lite_dcs
        Me.Cmd_Prepared_Food.Text = "Prepared Food"
        Me.Cmd_Prepared_Food.UseVisualStyleBackColor = False
        '
        'Cmd_Mb_Hide
        '
        Me.Cmd_Mb_Hide.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No_Arrow
        Me.Cmd_Mb_Hide.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Hide.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Hide.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Hide.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Hide.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Hide.GlowingingSpeed = 50
        Me.Cmd_Mb_Hide.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.No_Group
        Me.Cmd_Mb_Hide.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Mb_Hide.Location = New System.Drawing.Point(15, 12)
        Me.Cmd_Mb_Hide.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Hide.Name = "Cmd_Mb_Hide"
        Me.Cmd_Mb_Hide.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.Radius = 30
        Me.Cmd_Mb_Hide.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.All
        Me.Cmd_Mb_Hide.Size = New System.Drawing.Size(132, 53)
        Me.Cmd_Mb_Hide.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Hide_Split
        Me.Cmd_Mb_Hide.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_Mb_Hide.TabIndex = 36
        Me.Cmd_Mb_Hide.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Lite_dcs
        Me.Cmd_Mb_Hide.Text = "Hide"
        Me.Cmd_Mb_Hide.UseVisualStyleBackColor = False
        '
        'FRM_FI_KOT_MONITOR_LOG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 496)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Pnl_Grid)
        Me.Name = "FRM_FI_KOT_MONITOR_LOG"
        Me.Text = "KOT Received For Food Processing"
        Me.Pnl_Grid.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pnl_Grid As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Prepared_Food As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Mb_Hide As ThinkSoftLib001.ThinkSoftLib001
End Class
