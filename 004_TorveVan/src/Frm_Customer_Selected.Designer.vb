<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Customer_Selected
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
        Me.lbl_Customer = New System.Windows.Forms.Label()
        Me.Cmd_MB_Change = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Remove = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'lbl_Customer
        '
        Me.lbl_Customer.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Customer.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Customer.Location = New System.Drawing.Point(6, 6)
        Me.lbl_Customer.Name = "lbl_Customer"
        Me.lbl_Customer.Size = New System.Drawing.Size(390, 90)
        Me.lbl_Customer.TabIndex = 0
        Me.lbl_Customer.Text = ""
        '
        'Cmd_MB_Change
        '
        Me.Cmd_MB_Change.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Change.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Change.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Change.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Change.Location = New System.Drawing.Point(6, 105)
        Me.Cmd_MB_Change.Name = "Cmd_MB_Change"
        Me.Cmd_MB_Change.Radius = 30
        Me.Cmd_MB_Change.Size = New System.Drawing.Size(128, 96)
        Me.Cmd_MB_Change.TabIndex = 1
        Me.Cmd_MB_Change.Text = "Change"
        Me.Cmd_MB_Change.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Remove
        '
        Me.Cmd_MB_Remove.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Remove.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Remove.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Remove.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Remove.Location = New System.Drawing.Point(137, 105)
        Me.Cmd_MB_Remove.Name = "Cmd_MB_Remove"
        Me.Cmd_MB_Remove.Radius = 30
        Me.Cmd_MB_Remove.Size = New System.Drawing.Size(128, 96)
        Me.Cmd_MB_Remove.TabIndex = 2
        Me.Cmd_MB_Remove.Text = "Remove"
        Me.Cmd_MB_Remove.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(268, 105)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(128, 96)
        Me.Cmd_MB_Exit.TabIndex = 3
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Customer_Selected
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cmd_MB_Exit
        Me.ClientSize = New System.Drawing.Size(402, 207)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer"
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Cmd_MB_Remove)
        Me.Controls.Add(Me.Cmd_MB_Change)
        Me.Controls.Add(Me.lbl_Customer)
        Me.Name = "Frm_Customer_Selected"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Customer As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Change As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Remove As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
