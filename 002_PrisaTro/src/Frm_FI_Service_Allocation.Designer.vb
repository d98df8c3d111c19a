<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FI_Service_Allocation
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
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pnl_Bottom = New System.Windows.Forms.Panel()
        Me.Cmd_Save = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Bottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'fg1
        '
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.ExtendLastCol = True
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.Size = New System.Drawing.Size(784, 481)
        Me.fg1.TabIndex = 0
        '
        'Pnl_Bottom
        '
        Me.Pnl_Bottom.Controls.Add(Me.Cmd_Save)
        Me.Pnl_Bottom.Controls.Add(Me.Cmd_Exit)
        Me.Pnl_Bottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Pnl_Bottom.Location = New System.Drawing.Point(0, 481)
        Me.Pnl_Bottom.Name = "Pnl_Bottom"
        Me.Pnl_Bottom.Size = New System.Drawing.Size(784, 60)
        Me.Pnl_Bottom.TabIndex = 1
        '
        'Cmd_Save
        '
        Me.Cmd_Save.Location = New System.Drawing.Point(476, 8)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(140, 44)
        Me.Cmd_Save.TabIndex = 2
        Me.Cmd_Save.Text = "Save"
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.Location = New System.Drawing.Point(632, 8)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(140, 44)
        Me.Cmd_Exit.TabIndex = 3
        Me.Cmd_Exit.Text = "Exit"
        '
        'Frm_FI_Service_Allocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 541)
        Me.ControlBox = False
        Me.Controls.Add(Me.fg1)
        Me.Controls.Add(Me.Pnl_Bottom)
        Me.Name = "Frm_FI_Service_Allocation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Service Allocation"
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Bottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Pnl_Bottom As Panel
    Friend WithEvents Cmd_Save As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
