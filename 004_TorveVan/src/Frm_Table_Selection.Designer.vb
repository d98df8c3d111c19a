<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Table_Selection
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
        Me.Pnl_Table_Group = New System.Windows.Forms.Panel()
        Me.Pnl_Tables = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Table_Group.SuspendLayout()
        Me.Pnl_Tables.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Table_Group
        '
        Me.Pnl_Table_Group.AutoScroll = True
        Me.Pnl_Table_Group.Location = New System.Drawing.Point(1, 1)
        Me.Pnl_Table_Group.Name = "Pnl_Table_Group"
        Me.Pnl_Table_Group.Size = New System.Drawing.Size(678, 52)
        Me.Pnl_Table_Group.TabIndex = 0
        '
        'Pnl_Tables
        '
        Me.Pnl_Tables.AutoScroll = True
        Me.Pnl_Tables.Location = New System.Drawing.Point(1, 56)
        Me.Pnl_Tables.Name = "Pnl_Tables"
        Me.Pnl_Tables.Size = New System.Drawing.Size(678, 560)
        Me.Pnl_Tables.TabIndex = 1
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(685, 23)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(95, 60)
        Me.Cmd_MB_Exit.TabIndex = 2
        Me.Cmd_MB_Exit.Text = "LogOut"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Table_Selection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cmd_MB_Exit
        Me.ClientSize = New System.Drawing.Size(792, 620)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Table"
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Pnl_Tables)
        Me.Controls.Add(Me.Pnl_Table_Group)
        Me.Name = "Frm_Table_Selection"
        Me.Pnl_Table_Group.ResumeLayout(False)
        Me.Pnl_Tables.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Pnl_Table_Group As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Tables As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
