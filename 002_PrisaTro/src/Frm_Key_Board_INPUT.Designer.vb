<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Key_Board_INPUT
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
        Me.Panel_KeyBoard = New System.Windows.Forms.Panel
        Me.Cmd_MB_Alpha_keys = New ThinkSoftLib001.ThinkSoftLib001
        Me.Txt_input = New System.Windows.Forms.TextBox
        Me.lbl_input_Caption = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Select = New ThinkSoftLib001.ThinkSoftLib001
        Me.Panel_KeyBoard.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_KeyBoard
        '
        Me.Panel_KeyBoard.BackColor = System.Drawing.Color.White
        Me.Panel_KeyBoard.Controls.Add(Me.Cmd_MB_Alpha_keys)
        Me.Panel_KeyBoard.Location = New System.Drawing.Point(12, 89)
        Me.Panel_KeyBoard.Name = "Panel_KeyBoard"
        Me.Panel_KeyBoard.Size = New System.Drawing.Size(758, 187)
        Me.Panel_KeyBoard.TabIndex = 70
        '
        'Cmd_MB_Alpha_keys
        '
        Me.Cmd_MB_Alpha_keys.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Alpha_keys.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Alpha_keys.BaseColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.BaseStrokeColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Alpha_keys.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Alpha_keys.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Alpha_keys.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Alpha_keys.GlowingingSpeed = 50
        Me.Cmd_MB_Alpha_keys.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Alpha_keys.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Alpha_keys.Location = New System.Drawing.Point(154, 83)
        Me.Cmd_MB_Alpha_keys.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Alpha_keys.Name = "Cmd_MB_Alpha_keys"
        Me.Cmd_MB_Alpha_keys.OnColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.OnStrokeColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.PressColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.PressStrokeColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Alpha_keys.Radius = 30
        Me.Cmd_MB_Alpha_keys.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.None
        Me.Cmd_MB_Alpha_keys.Size = New System.Drawing.Size(70, 55)
        Me.Cmd_MB_Alpha_keys.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Alpha_keys.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Alpha_keys.TabIndex = 2
        Me.Cmd_MB_Alpha_keys.Tag = "0"
        Me.Cmd_MB_Alpha_keys.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Alpha_keys.Text = "0"
        Me.Cmd_MB_Alpha_keys.UseVisualStyleBackColor = True
        '
        'Txt_input
        '
        Me.Txt_input.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_input.Location = New System.Drawing.Point(12, 29)
        Me.Txt_input.Multiline = True
        Me.Txt_input.Name = "Txt_input"
        Me.Txt_input.Size = New System.Drawing.Size(758, 54)
        Me.Txt_input.TabIndex = 0
        '
        'lbl_input_Caption
        '
        Me.lbl_input_Caption.AutoSize = True
        Me.lbl_input_Caption.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_input_Caption.Location = New System.Drawing.Point(11, 6)
        Me.lbl_input_Caption.Name = "lbl_input_Caption"
        Me.lbl_input_Caption.Size = New System.Drawing.Size(105, 19)
        Me.lbl_input_Caption.TabIndex = 71
        Me.lbl_input_Caption.Text = "Please Enter"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Select)
        Me.Panel1.Location = New System.Drawing.Point(14, 282)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(756, 48)
        Me.Panel1.TabIndex = 72
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Firebrick
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(15, 8)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.None
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(123, 33)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Exit.TabIndex = 74
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Select
        '
        Me.Cmd_MB_Select.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Select.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Select.BaseColor = System.Drawing.Color.OliveDrab
        Me.Cmd_MB_Select.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_MB_Select.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Select.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Select.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Select.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Select.GlowingingSpeed = 50
        Me.Cmd_MB_Select.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Select.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Select.Location = New System.Drawing.Point(618, 8)
        Me.Cmd_MB_Select.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Select.Name = "Cmd_MB_Select"
        Me.Cmd_MB_Select.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Select.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Select.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select.Radius = 30
        Me.Cmd_MB_Select.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.None
        Me.Cmd_MB_Select.Size = New System.Drawing.Size(123, 33)
        Me.Cmd_MB_Select.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Select.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Select.TabIndex = 73
        Me.Cmd_MB_Select.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Select.Text = "Select"
        Me.Cmd_MB_Select.UseVisualStyleBackColor = True
        '
        'Frm_Key_Board_INPUT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 338)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lbl_input_Caption)
        Me.Controls.Add(Me.Txt_input)
        Me.Controls.Add(Me.Panel_KeyBoard)
        Me.Name = "Frm_Key_Board_INPUT"
        Me.Panel_KeyBoard.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_KeyBoard As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Alpha_keys As ThinkSoftLib001.ThinkSoftLib001
    Public WithEvents Txt_input As System.Windows.Forms.TextBox
    Friend WithEvents lbl_input_Caption As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Select As ThinkSoftLib001.ThinkSoftLib001
End Class
