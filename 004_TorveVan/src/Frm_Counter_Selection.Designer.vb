<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Counter_Selection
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
        Me.ThinkSoftLib0011 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Billed = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Change_Mode = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Tables.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Tables
        '
        Me.Pnl_Tables.Controls.Add(Me.ThinkSoftLib0011)
        Me.Pnl_Tables.Location = New System.Drawing.Point(1, 1)
        Me.Pnl_Tables.Name = "Pnl_Tables"
        Me.Pnl_Tables.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Pnl_Tables.Size = New System.Drawing.Size(678, 503)
        Me.Pnl_Tables.TabIndex = 0
        '
        'ThinkSoftLib0011
        '
        Me.ThinkSoftLib0011.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0011.BaseColor = System.Drawing.SystemColors.ControlDark
        Me.ThinkSoftLib0011.BaseStrokeColor = System.Drawing.SystemColors.ControlDark
        Me.ThinkSoftLib0011.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0011.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0011.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0011.GlowingingSpeed = 50
        Me.ThinkSoftLib0011.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0011.Location = New System.Drawing.Point(56, 36)
        Me.ThinkSoftLib0011.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0011.Name = "ThinkSoftLib0011"
        Me.ThinkSoftLib0011.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0011.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0011.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.Radius = 2
        Me.ThinkSoftLib0011.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ThinkSoftLib0011.Size = New System.Drawing.Size(51, 46)
        Me.ThinkSoftLib0011.TabIndex = 33
        Me.ThinkSoftLib0011.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Gradient_View
        Me.ThinkSoftLib0011.Text = "Login"
        Me.ThinkSoftLib0011.UseVisualStyleBackColor = True
        Me.ThinkSoftLib0011.Visible = False
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(685, 23)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 2
        Me.Cmd_MB_Exit.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(95, 60)
        Me.Cmd_MB_Exit.TabIndex = 34
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Gradient_View
        Me.Cmd_MB_Exit.Text = "LogOut"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Billed
        '
        Me.Cmd_MB_Billed.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Billed.BaseColor = System.Drawing.Color.GreenYellow
        Me.Cmd_MB_Billed.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.Cmd_MB_Billed.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Billed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Billed.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Billed.GlowingingSpeed = 50
        Me.Cmd_MB_Billed.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Billed.Location = New System.Drawing.Point(685, 168)
        Me.Cmd_MB_Billed.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Billed.Name = "Cmd_MB_Billed"
        Me.Cmd_MB_Billed.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Billed.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Billed.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Billed.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Billed.Radius = 2
        Me.Cmd_MB_Billed.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Cmd_MB_Billed.Size = New System.Drawing.Size(95, 75)
        Me.Cmd_MB_Billed.TabIndex = 35
        Me.Cmd_MB_Billed.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Gradient_View
        Me.Cmd_MB_Billed.Text = "Bills Against Counter"
        Me.Cmd_MB_Billed.UseVisualStyleBackColor = True
        '
        'Cmd_Mb_Change_Mode
        '
        Me.Cmd_Mb_Change_Mode.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Change_Mode.BaseColor = System.Drawing.Color.GreenYellow
        Me.Cmd_Mb_Change_Mode.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.Cmd_Mb_Change_Mode.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Change_Mode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Change_Mode.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Change_Mode.GlowingingSpeed = 50
        Me.Cmd_Mb_Change_Mode.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Mb_Change_Mode.Location = New System.Drawing.Point(685, 387)
        Me.Cmd_Mb_Change_Mode.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Change_Mode.Name = "Cmd_Mb_Change_Mode"
        Me.Cmd_Mb_Change_Mode.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Mb_Change_Mode.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Mb_Change_Mode.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Change_Mode.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Change_Mode.Radius = 2
        Me.Cmd_Mb_Change_Mode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Cmd_Mb_Change_Mode.Size = New System.Drawing.Size(95, 75)
        Me.Cmd_Mb_Change_Mode.TabIndex = 36
        Me.Cmd_Mb_Change_Mode.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Gradient_View
        Me.Cmd_Mb_Change_Mode.Text = "Mode"
        Me.Cmd_Mb_Change_Mode.UseVisualStyleBackColor = True
        '
        'Frm_Counter_Selection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 506)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cmd_Mb_Change_Mode)
        Me.Controls.Add(Me.Cmd_MB_Billed)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Pnl_Tables)
        Me.Name = "Frm_Counter_Selection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please select Counter Number"
        Me.Pnl_Tables.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pnl_Tables As System.Windows.Forms.Panel
    Friend WithEvents ThinkSoftLib0011 As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Billed As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Mb_Change_Mode As ThinkSoftLib001.ThinkSoftLib001
End Class
