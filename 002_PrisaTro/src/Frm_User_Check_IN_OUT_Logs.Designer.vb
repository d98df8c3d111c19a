<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_User_Check_IN_OUT_Logs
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
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Check_IN_Logs = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Check_OUT_Logs = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(115, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        '
        'Dt_From
        '
        Me.Dt_From.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(5, 38)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(290, 39)
        Me.Dt_From.TabIndex = 1
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(307, 38)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(290, 39)
        Me.Dt_To.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(420, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To :"
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Left
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Start
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(190, 281)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.One
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Show
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Start
        Me.Cmd_MB_Exit.TabIndex = 4
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.One
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Check_IN_Logs
        '
        Me.Cmd_MD_Check_IN_Logs.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Left
        Me.Cmd_MD_Check_IN_Logs.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Check_IN_Logs.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Check_IN_Logs.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Check_IN_Logs.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Check_IN_Logs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Check_IN_Logs.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Check_IN_Logs.GlowingingSpeed = 5000
        Me.Cmd_MD_Check_IN_Logs.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Start
        Me.Cmd_MD_Check_IN_Logs.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Check_IN_Logs.Location = New System.Drawing.Point(90, 166)
        Me.Cmd_MD_Check_IN_Logs.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Check_IN_Logs.Name = "Cmd_MD_Check_IN_Logs"
        Me.Cmd_MD_Check_IN_Logs.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Check_IN_Logs.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Check_IN_Logs.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Check_IN_Logs.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Check_IN_Logs.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.One
        Me.Cmd_MD_Check_IN_Logs.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MD_Check_IN_Logs.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Show
        Me.Cmd_MD_Check_IN_Logs.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Start
        Me.Cmd_MD_Check_IN_Logs.TabIndex = 5
        Me.Cmd_MD_Check_IN_Logs.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.One
        Me.Cmd_MD_Check_IN_Logs.Text = "Check IN Logs"
        Me.Cmd_MD_Check_IN_Logs.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Check_OUT_Logs
        '
        Me.Cmd_MD_Check_OUT_Logs.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Left
        Me.Cmd_MD_Check_OUT_Logs.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Check_OUT_Logs.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Check_OUT_Logs.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Check_OUT_Logs.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Check_OUT_Logs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Check_OUT_Logs.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Check_OUT_Logs.GlowingingSpeed = 5000
        Me.Cmd_MD_Check_OUT_Logs.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Start
        Me.Cmd_MD_Check_OUT_Logs.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Check_OUT_Logs.Location = New System.Drawing.Point(322, 166)
        Me.Cmd_MD_Check_OUT_Logs.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Check_OUT_Logs.Name = "Cmd_MD_Check_OUT_Logs"
        Me.Cmd_MD_Check_OUT_Logs.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Check_OUT_Logs.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Check_OUT_Logs.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Check_OUT_Logs.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Check_OUT_Logs.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.One
        Me.Cmd_MD_Check_OUT_Logs.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MD_Check_OUT_Logs.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Show
        Me.Cmd_MD_Check_OUT_Logs.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Start
        Me.Cmd_MD_Check_OUT_Logs.TabIndex = 7
        Me.Cmd_MD_Check_OUT_Logs.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.One
        Me.Cmd_MD_Check_OUT_Logs.Text = "Check OUT Logs"
        Me.Cmd_MD_Check_OUT_Logs.UseVisualStyleBackColor = True
        '
        'Frm_User_Check_IN_OUT_Logs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(600, 392)
        Me.Controls.Add(Me.Cmd_MD_Check_OUT_Logs)
        Me.Controls.Add(Me.Cmd_MD_Check_IN_Logs)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Frm_User_Check_IN_OUT_Logs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User / Employee Check IN/OUT Logs"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Check_IN_Logs As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Check_OUT_Logs As ThinkSoftLib001.ThinkSoftLib001
End Class
