<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_System_Information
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
        Me.Txt_System_Information = New System.Windows.Forms.RichTextBox()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Txt_System_Information
        '
        Me.Txt_System_Information.Location = New System.Drawing.Point(8, 8)
        Me.Txt_System_Information.Name = "Txt_System_Information"
        Me.Txt_System_Information.Size = New System.Drawing.Size(560, 300)
        Me.Txt_System_Information.TabIndex = 0
        Me.Txt_System_Information.ReadOnly = True
        Me.Txt_System_Information.WordWrap = False
        Me.Txt_System_Information.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular)
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(428, 318)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(140, 45)
        Me.Cmd_MB_Exit.TabIndex = 1
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Frm_System_Information
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(576, 372)
        Me.Controls.Add(Me.Txt_System_Information)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_System_Information"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "System Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_System_Information As System.Windows.Forms.RichTextBox
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
