<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Check_Existing_Invoice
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
        Me.lbl_Caption = New System.Windows.Forms.Label()
        Me.Pnl_Invoices = New System.Windows.Forms.Panel()
        Me.Cmd_MB_New = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Invoices.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_Caption
        '
        Me.lbl_Caption.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Caption.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Caption.Location = New System.Drawing.Point(12, 9)
        Me.lbl_Caption.Name = "lbl_Caption"
        Me.lbl_Caption.Size = New System.Drawing.Size(640, 30)
        Me.lbl_Caption.TabIndex = 0
        Me.lbl_Caption.Text = "Open Bill/s"
        '
        'Pnl_Invoices
        '
        Me.Pnl_Invoices.AutoScroll = True
        Me.Pnl_Invoices.Location = New System.Drawing.Point(12, 45)
        Me.Pnl_Invoices.Name = "Pnl_Invoices"
        Me.Pnl_Invoices.Size = New System.Drawing.Size(660, 400)
        Me.Pnl_Invoices.TabIndex = 1
        '
        'Cmd_MB_New
        '
        Me.Cmd_MB_New.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_New.BaseColor = System.Drawing.Color.Navy
        Me.Cmd_MB_New.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_New.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_New.Location = New System.Drawing.Point(685, 45)
        Me.Cmd_MB_New.Name = "Cmd_MB_New"
        Me.Cmd_MB_New.Radius = 10
        Me.Cmd_MB_New.Size = New System.Drawing.Size(110, 80)
        Me.Cmd_MB_New.TabIndex = 2
        Me.Cmd_MB_New.Text = "New"
        Me.Cmd_MB_New.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(685, 365)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(110, 80)
        Me.Cmd_MB_Exit.TabIndex = 3
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Check_Existing_Invoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cmd_MB_Exit
        Me.ClientSize = New System.Drawing.Size(807, 457)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Bill"
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Cmd_MB_New)
        Me.Controls.Add(Me.Pnl_Invoices)
        Me.Controls.Add(Me.lbl_Caption)
        Me.Name = "Frm_Check_Existing_Invoice"
        Me.Pnl_Invoices.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Caption As System.Windows.Forms.Label
    Friend WithEvents Pnl_Invoices As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_New As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
