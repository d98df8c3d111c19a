<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Gmail_Sync_Procedures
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Txt_MessageBox = New System.Windows.Forms.RichTextBox()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_Exit)
        Me.Panel1.Controls.Add(Me.Txt_MessageBox)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(750, 521)
        Me.Panel1.TabIndex = 0
        '
        'Txt_MessageBox
        '
        Me.Txt_MessageBox.Location = New System.Drawing.Point(14, 3)
        Me.Txt_MessageBox.Name = "Txt_MessageBox"
        Me.Txt_MessageBox.Size = New System.Drawing.Size(733, 402)
        Me.Txt_MessageBox.TabIndex = 0
        Me.Txt_MessageBox.Text = ""
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.Location = New System.Drawing.Point(294, 436)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(176, 54)
        Me.Cmd_Exit.TabIndex = 1
        Me.Cmd_Exit.Text = "Exit"
        Me.Cmd_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Gmail_Sync_Procedures
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Gmail_Sync_Procedures"
        Me.Text = "Procedure to synchronize gmail account "
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Txt_MessageBox As System.Windows.Forms.RichTextBox
End Class
