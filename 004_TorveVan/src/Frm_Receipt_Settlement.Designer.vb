<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Receipt_Settlement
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
        Me.lbl_Invoice = New System.Windows.Forms.Label()
        Me.lbl_Amounts = New System.Windows.Forms.Label()
        Me.lbl_Net = New System.Windows.Forms.Label()
        Me.lbl_Balance = New System.Windows.Forms.Label()
        Me.Pnl_Payment_Methods = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Payment_Methods.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Invoice
        '
        Me.lbl_Invoice.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Invoice.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Invoice.Location = New System.Drawing.Point(12, 6)
        Me.lbl_Invoice.Name = "lbl_Invoice"
        Me.lbl_Invoice.Size = New System.Drawing.Size(620, 25)
        Me.lbl_Invoice.TabIndex = 0
        Me.lbl_Invoice.Text = ""
        '
        'lbl_Amounts
        '
        Me.lbl_Amounts.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Amounts.ForeColor = System.Drawing.Color.Black
        Me.lbl_Amounts.Location = New System.Drawing.Point(12, 33)
        Me.lbl_Amounts.Name = "lbl_Amounts"
        Me.lbl_Amounts.Size = New System.Drawing.Size(620, 22)
        Me.lbl_Amounts.TabIndex = 1
        Me.lbl_Amounts.Text = ""
        '
        'lbl_Net
        '
        Me.lbl_Net.Font = New System.Drawing.Font("Arial", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Net.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Net.Location = New System.Drawing.Point(12, 58)
        Me.lbl_Net.Name = "lbl_Net"
        Me.lbl_Net.Size = New System.Drawing.Size(300, 32)
        Me.lbl_Net.TabIndex = 2
        Me.lbl_Net.Text = ""
        '
        'lbl_Balance
        '
        Me.lbl_Balance.Font = New System.Drawing.Font("Arial", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Balance.ForeColor = System.Drawing.Color.Red
        Me.lbl_Balance.Location = New System.Drawing.Point(320, 58)
        Me.lbl_Balance.Name = "lbl_Balance"
        Me.lbl_Balance.Size = New System.Drawing.Size(312, 32)
        Me.lbl_Balance.TabIndex = 3
        Me.lbl_Balance.Text = ""
        Me.lbl_Balance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Pnl_Payment_Methods
        '
        Me.Pnl_Payment_Methods.AutoScroll = True
        Me.Pnl_Payment_Methods.Location = New System.Drawing.Point(12, 96)
        Me.Pnl_Payment_Methods.Name = "Pnl_Payment_Methods"
        Me.Pnl_Payment_Methods.Size = New System.Drawing.Size(410, 200)
        Me.Pnl_Payment_Methods.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(12, 304)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(620, 150)
        Me.Panel1.TabIndex = 5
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
        Me.fg1.Size = New System.Drawing.Size(620, 150)
        Me.fg1.TabIndex = 6
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(507, 236)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(125, 60)
        Me.Cmd_MB_Exit.TabIndex = 7
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Receipt_Settlement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cmd_MB_Exit
        Me.ClientSize = New System.Drawing.Size(644, 466)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receipt Settlement"
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Pnl_Payment_Methods)
        Me.Controls.Add(Me.lbl_Balance)
        Me.Controls.Add(Me.lbl_Net)
        Me.Controls.Add(Me.lbl_Amounts)
        Me.Controls.Add(Me.lbl_Invoice)
        Me.Name = "Frm_Receipt_Settlement"
        Me.Pnl_Payment_Methods.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Invoice As System.Windows.Forms.Label
    Friend WithEvents lbl_Amounts As System.Windows.Forms.Label
    Friend WithEvents lbl_Net As System.Windows.Forms.Label
    Friend WithEvents lbl_Balance As System.Windows.Forms.Label
    Friend WithEvents Pnl_Payment_Methods As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
