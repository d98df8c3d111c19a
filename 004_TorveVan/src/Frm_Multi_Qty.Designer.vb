<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Multi_Qty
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
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Pnl_Key_Pad = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Enter = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'lbl_Caption
        '
        Me.lbl_Caption.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Caption.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Caption.Location = New System.Drawing.Point(12, 9)
        Me.lbl_Caption.Name = "lbl_Caption"
        Me.lbl_Caption.Size = New System.Drawing.Size(340, 40)
        Me.lbl_Caption.TabIndex = 0
        Me.lbl_Caption.Text = "Please Enter Qty"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(12, 52)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(340, 38)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Pnl_Key_Pad
        '
        Me.Pnl_Key_Pad.Location = New System.Drawing.Point(12, 100)
        Me.Pnl_Key_Pad.Name = "Pnl_Key_Pad"
        Me.Pnl_Key_Pad.Size = New System.Drawing.Size(216, 285)
        Me.Pnl_Key_Pad.TabIndex = 2
        '
        'Cmd_MB_Enter
        '
        Me.Cmd_MB_Enter.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Enter.BaseColor = System.Drawing.Color.Green
        Me.Cmd_MB_Enter.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Enter.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Enter.Location = New System.Drawing.Point(240, 100)
        Me.Cmd_MB_Enter.Name = "Cmd_MB_Enter"
        Me.Cmd_MB_Enter.Radius = 10
        Me.Cmd_MB_Enter.Size = New System.Drawing.Size(112, 169)
        Me.Cmd_MB_Enter.TabIndex = 3
        Me.Cmd_MB_Enter.Text = "Enter"
        Me.Cmd_MB_Enter.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(240, 273)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(112, 112)
        Me.Cmd_MB_Exit.TabIndex = 4
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Multi_Qty
        '
        Me.AcceptButton = Me.Cmd_MB_Enter
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cmd_MB_Exit
        Me.ClientSize = New System.Drawing.Size(364, 397)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Cmd_MB_Enter)
        Me.Controls.Add(Me.Pnl_Key_Pad)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.lbl_Caption)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Frm_Multi_Qty"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter Value"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Caption As System.Windows.Forms.Label
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Pnl_Key_Pad As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Enter As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
