<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Combo_Items_Selections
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
        Me.lbl_Combo = New System.Windows.Forms.Label()
        Me.lbl_Bill = New System.Windows.Forms.Label()
        Me.lbl_Step = New System.Windows.Forms.Label()
        Me.Pnl_Items = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cmd_MB_OK = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Reset = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Items.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Combo
        '
        Me.lbl_Combo.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Combo.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Combo.Location = New System.Drawing.Point(12, 6)
        Me.lbl_Combo.Name = "lbl_Combo"
        Me.lbl_Combo.Size = New System.Drawing.Size(620, 28)
        Me.lbl_Combo.TabIndex = 0
        Me.lbl_Combo.Text = ""
        '
        'lbl_Bill
        '
        Me.lbl_Bill.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Bill.ForeColor = System.Drawing.Color.Gray
        Me.lbl_Bill.Location = New System.Drawing.Point(12, 36)
        Me.lbl_Bill.Name = "lbl_Bill"
        Me.lbl_Bill.Size = New System.Drawing.Size(620, 20)
        Me.lbl_Bill.TabIndex = 1
        Me.lbl_Bill.Text = ""
        '
        'lbl_Step
        '
        Me.lbl_Step.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Step.ForeColor = System.Drawing.Color.Purple
        Me.lbl_Step.Location = New System.Drawing.Point(12, 60)
        Me.lbl_Step.Name = "lbl_Step"
        Me.lbl_Step.Size = New System.Drawing.Size(620, 25)
        Me.lbl_Step.TabIndex = 2
        Me.lbl_Step.Text = ""
        '
        'Pnl_Items
        '
        Me.Pnl_Items.AutoScroll = True
        Me.Pnl_Items.Location = New System.Drawing.Point(12, 90)
        Me.Pnl_Items.Name = "Pnl_Items"
        Me.Pnl_Items.Size = New System.Drawing.Size(625, 230)
        Me.Pnl_Items.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(12, 328)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(625, 160)
        Me.Panel1.TabIndex = 4
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Rows.Count = 1
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.Size = New System.Drawing.Size(625, 160)
        Me.fg1.TabIndex = 5
        '
        'Cmd_MB_OK
        '
        Me.Cmd_MB_OK.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_OK.BaseColor = System.Drawing.Color.Green
        Me.Cmd_MB_OK.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_OK.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_OK.Location = New System.Drawing.Point(650, 90)
        Me.Cmd_MB_OK.Name = "Cmd_MB_OK"
        Me.Cmd_MB_OK.Radius = 10
        Me.Cmd_MB_OK.Size = New System.Drawing.Size(110, 60)
        Me.Cmd_MB_OK.TabIndex = 6
        Me.Cmd_MB_OK.Text = "OK"
        Me.Cmd_MB_OK.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Reset
        '
        Me.Cmd_MB_Reset.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Reset.BaseColor = System.Drawing.Color.Navy
        Me.Cmd_MB_Reset.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Reset.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Reset.Location = New System.Drawing.Point(650, 160)
        Me.Cmd_MB_Reset.Name = "Cmd_MB_Reset"
        Me.Cmd_MB_Reset.Radius = 10
        Me.Cmd_MB_Reset.Size = New System.Drawing.Size(110, 60)
        Me.Cmd_MB_Reset.TabIndex = 7
        Me.Cmd_MB_Reset.Text = "Reset"
        Me.Cmd_MB_Reset.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(650, 428)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(110, 60)
        Me.Cmd_MB_Exit.TabIndex = 8
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Combo_Items_Selections
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cmd_MB_Exit
        Me.ClientSize = New System.Drawing.Size(772, 500)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Combo Items"
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Cmd_MB_Reset)
        Me.Controls.Add(Me.Cmd_MB_OK)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Pnl_Items)
        Me.Controls.Add(Me.lbl_Step)
        Me.Controls.Add(Me.lbl_Bill)
        Me.Controls.Add(Me.lbl_Combo)
        Me.Name = "Frm_Combo_Items_Selections"
        Me.Pnl_Items.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Combo As System.Windows.Forms.Label
    Friend WithEvents lbl_Bill As System.Windows.Forms.Label
    Friend WithEvents lbl_Step As System.Windows.Forms.Label
    Friend WithEvents Pnl_Items As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cmd_MB_OK As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Reset As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
