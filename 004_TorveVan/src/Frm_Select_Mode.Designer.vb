<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Select_Mode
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
        Me.Pnl_Main = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Cancel = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Main
        '
        Me.Pnl_Main.AutoScroll = True
        Me.Pnl_Main.Location = New System.Drawing.Point(12, 12)
        Me.Pnl_Main.Name = "Pnl_Main"
        Me.Pnl_Main.Size = New System.Drawing.Size(440, 240)
        Me.Pnl_Main.TabIndex = 0
        '
        'Cmd_MB_Cancel
        '
        Me.Cmd_MB_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Cancel.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_Cancel.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Cancel.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Cancel.Location = New System.Drawing.Point(327, 262)
        Me.Cmd_MB_Cancel.Name = "Cmd_MB_Cancel"
        Me.Cmd_MB_Cancel.Radius = 10
        Me.Cmd_MB_Cancel.Size = New System.Drawing.Size(125, 45)
        Me.Cmd_MB_Cancel.TabIndex = 1
        Me.Cmd_MB_Cancel.Text = "Cancel"
        Me.Cmd_MB_Cancel.UseVisualStyleBackColor = True
        '
        'Frm_Select_Mode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cmd_MB_Cancel
        Me.ClientSize = New System.Drawing.Size(467, 319)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Mode"
        Me.Controls.Add(Me.Cmd_MB_Cancel)
        Me.Controls.Add(Me.Pnl_Main)
        Me.Name = "Frm_Select_Mode"
        Me.Pnl_Main.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Pnl_Main As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Cancel As ThinkSoftLib001.ThinkSoftLib001
End Class
