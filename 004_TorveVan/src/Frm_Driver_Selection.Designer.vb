<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Driver_Selection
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
        Me.Pnl_Tables = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_No_Driver = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Tables.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Tables
        '
        Me.Pnl_Tables.AutoScroll = True
        Me.Pnl_Tables.Location = New System.Drawing.Point(1, 1)
        Me.Pnl_Tables.Name = "Pnl_Tables"
        Me.Pnl_Tables.Size = New System.Drawing.Size(678, 503)
        Me.Pnl_Tables.TabIndex = 0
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
        Me.Cmd_MB_Exit.TabIndex = 1
        Me.Cmd_MB_Exit.Text = "LogOut"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MB_No_Driver
        '
        Me.Cmd_MB_No_Driver.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_No_Driver.BaseColor = System.Drawing.Color.GreenYellow
        Me.Cmd_MB_No_Driver.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_No_Driver.ForeColor = System.Drawing.Color.Black
        Me.Cmd_MB_No_Driver.Location = New System.Drawing.Point(685, 168)
        Me.Cmd_MB_No_Driver.Name = "Cmd_MB_No_Driver"
        Me.Cmd_MB_No_Driver.Radius = 10
        Me.Cmd_MB_No_Driver.Size = New System.Drawing.Size(95, 75)
        Me.Cmd_MB_No_Driver.TabIndex = 2
        Me.Cmd_MB_No_Driver.Text = "No Driver"
        Me.Cmd_MB_No_Driver.UseVisualStyleBackColor = True
        '
        'Frm_Driver_Selection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cmd_MB_Exit
        Me.ClientSize = New System.Drawing.Size(792, 506)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Driver"
        Me.Controls.Add(Me.Cmd_MB_No_Driver)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Pnl_Tables)
        Me.Name = "Frm_Driver_Selection"
        Me.Pnl_Tables.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Pnl_Tables As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_No_Driver As ThinkSoftLib001.ThinkSoftLib001
End Class
