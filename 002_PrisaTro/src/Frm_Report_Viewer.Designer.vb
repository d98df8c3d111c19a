<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Report_Viewer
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
        Me.Lbl_Title = New System.Windows.Forms.Label()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pnl_Bottom = New System.Windows.Forms.Panel()
        Me.LBL_DISPALY = New System.Windows.Forms.Label()
        Me.Cmd_MN_Clip_To_memory = New ThinkSoftLib001.ThinkSoftLib001()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Bottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_Title
        '
        Me.Lbl_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.Lbl_Title.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Title.Location = New System.Drawing.Point(0, 0)
        Me.Lbl_Title.Name = "Lbl_Title"
        Me.Lbl_Title.Size = New System.Drawing.Size(784, 44)
        Me.Lbl_Title.TabIndex = 2
        Me.Lbl_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fg1
        '
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.ExtendLastCol = True
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(784, 481)
        Me.fg1.TabIndex = 0
        '
        'Pnl_Bottom
        '
        Me.Pnl_Bottom.Controls.Add(Me.LBL_DISPALY)
        Me.Pnl_Bottom.Controls.Add(Me.Cmd_MN_Clip_To_memory)
        Me.Pnl_Bottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Pnl_Bottom.Location = New System.Drawing.Point(0, 481)
        Me.Pnl_Bottom.Name = "Pnl_Bottom"
        Me.Pnl_Bottom.Size = New System.Drawing.Size(784, 60)
        Me.Pnl_Bottom.TabIndex = 1
        '
        'LBL_DISPALY
        '
        Me.LBL_DISPALY.BackColor = System.Drawing.Color.Black
        Me.LBL_DISPALY.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_DISPALY.ForeColor = System.Drawing.Color.White
        Me.LBL_DISPALY.Location = New System.Drawing.Point(8, 14)
        Me.LBL_DISPALY.Name = "LBL_DISPALY"
        Me.LBL_DISPALY.Size = New System.Drawing.Size(300, 32)
        Me.LBL_DISPALY.TabIndex = 0
        '
        'Cmd_MN_Clip_To_memory
        '
        Me.Cmd_MN_Clip_To_memory.Location = New System.Drawing.Point(632, 8)
        Me.Cmd_MN_Clip_To_memory.Name = "Cmd_MN_Clip_To_memory"
        Me.Cmd_MN_Clip_To_memory.Size = New System.Drawing.Size(140, 44)
        Me.Cmd_MN_Clip_To_memory.TabIndex = 1
        Me.Cmd_MN_Clip_To_memory.Text = "Copy To Clipboard"
        '
        'Frm_Report_Viewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 541)
        Me.Controls.Add(Me.fg1)
        Me.Controls.Add(Me.Pnl_Bottom)
        Me.Controls.Add(Me.Lbl_Title)
        Me.Name = "Frm_Report_Viewer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Text = "Report"
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Bottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lbl_Title As Label
    Friend WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Pnl_Bottom As Panel
    Friend WithEvents LBL_DISPALY As Label
    Friend WithEvents Cmd_MN_Clip_To_memory As ThinkSoftLib001.ThinkSoftLib001
End Class
