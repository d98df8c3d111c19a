<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Register_License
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_Reference_No = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_License_Key = New System.Windows.Forms.TextBox()
        Me.Cmd_MB_Register = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Reference No :"
        '
        'Txt_Reference_No
        '
        Me.Txt_Reference_No.Location = New System.Drawing.Point(140, 18)
        Me.Txt_Reference_No.Name = "Txt_Reference_No"
        Me.Txt_Reference_No.Size = New System.Drawing.Size(300, 20)
        Me.Txt_Reference_No.TabIndex = 0
        Me.Txt_Reference_No.ReadOnly = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "License Key :"
        '
        'Txt_License_Key
        '
        Me.Txt_License_Key.Location = New System.Drawing.Point(140, 54)
        Me.Txt_License_Key.Name = "Txt_License_Key"
        Me.Txt_License_Key.Size = New System.Drawing.Size(300, 20)
        Me.Txt_License_Key.TabIndex = 1
        '
        'Cmd_MB_Register
        '
        Me.Cmd_MB_Register.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Register.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Register.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Register.Location = New System.Drawing.Point(140, 94)
        Me.Cmd_MB_Register.Name = "Cmd_MB_Register"
        Me.Cmd_MB_Register.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.Radius = 10
        Me.Cmd_MB_Register.Size = New System.Drawing.Size(140, 45)
        Me.Cmd_MB_Register.TabIndex = 2
        Me.Cmd_MB_Register.Text = "Register"
        Me.Cmd_MB_Register.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(300, 94)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(140, 45)
        Me.Cmd_MB_Exit.TabIndex = 3
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Frm_Register_License
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(470, 160)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txt_Reference_No)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_License_Key)
        Me.Controls.Add(Me.Cmd_MB_Register)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Register_License"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Register License"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_Reference_No As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_License_Key As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_MB_Register As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
