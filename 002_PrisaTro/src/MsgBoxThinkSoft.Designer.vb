<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MsgBoxThinkSoft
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
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Cmd_MB_OK = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_No = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Yes = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_Message = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbl_Count = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Cmd_MB_OK
        '
        Me.Cmd_MB_OK.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No
        Me.Cmd_MB_OK.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_OK.BaseColor = System.Drawing.Color.Black
        Me.Cmd_MB_OK.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_OK.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_OK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_OK.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_OK.GlowingingSpeed = 5000
        Me.Cmd_MB_OK.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_OK.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_OK.Location = New System.Drawing.Point(148, 270)
        Me.Cmd_MB_OK.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_OK.Name = "Cmd_MB_OK"
        Me.Cmd_MB_OK.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_OK.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_OK.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_OK.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_OK.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.No
        Me.Cmd_MB_OK.Size = New System.Drawing.Size(138, 38)
        Me.Cmd_MB_OK.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_OK.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_MB_OK.TabIndex = 2
        Me.Cmd_MB_OK.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.No
        Me.Cmd_MB_OK.Text = "OK"
        Me.Cmd_MB_OK.UseVisualStyleBackColor = True
        '
        'Cmd_MB_No
        '
        Me.Cmd_MB_No.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No
        Me.Cmd_MB_No.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_No.BaseColor = System.Drawing.Color.Black
        Me.Cmd_MB_No.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_No.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_No.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_No.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_No.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_No.GlowingingSpeed = 5000
        Me.Cmd_MB_No.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_No.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_No.Location = New System.Drawing.Point(4, 270)
        Me.Cmd_MB_No.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_No.Name = "Cmd_MB_No"
        Me.Cmd_MB_No.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_No.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_No.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_No.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_No.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.No
        Me.Cmd_MB_No.Size = New System.Drawing.Size(138, 38)
        Me.Cmd_MB_No.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_No.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_MB_No.TabIndex = 5
        Me.Cmd_MB_No.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.No
        Me.Cmd_MB_No.Text = "No"
        Me.Cmd_MB_No.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Yes
        '
        Me.Cmd_MB_Yes.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No
        Me.Cmd_MB_Yes.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Yes.BaseColor = System.Drawing.Color.Black
        Me.Cmd_MB_Yes.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Yes.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Yes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Yes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Yes.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Yes.GlowingingSpeed = 5000
        Me.Cmd_MB_Yes.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Yes.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Yes.Location = New System.Drawing.Point(293, 270)
        Me.Cmd_MB_Yes.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Yes.Name = "Cmd_MB_Yes"
        Me.Cmd_MB_Yes.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Yes.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Yes.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Yes.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Yes.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.No
        Me.Cmd_MB_Yes.Size = New System.Drawing.Size(138, 38)
        Me.Cmd_MB_Yes.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Yes.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_MB_Yes.TabIndex = 6
        Me.Cmd_MB_Yes.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.No
        Me.Cmd_MB_Yes.Text = "Yes"
        Me.Cmd_MB_Yes.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lbl_Message)
        Me.Panel1.Location = New System.Drawing.Point(3, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(428, 194)
        Me.Panel1.TabIndex = 7
        '
        'lbl_Message
        '
        Me.lbl_Message.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Message.AutoEllipsis = True
        Me.lbl_Message.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Message.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Message.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Message.Location = New System.Drawing.Point(1, 8)
        Me.lbl_Message.Name = "lbl_Message"
        Me.lbl_Message.Size = New System.Drawing.Size(427, 178)
        Me.lbl_Message.TabIndex = 4
        Me.lbl_Message.Text = "dfdfdfd"
        Me.lbl_Message.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lbl_Count)
        Me.Panel2.Location = New System.Drawing.Point(3, 202)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(428, 50)
        Me.Panel2.TabIndex = 8
        '
        'lbl_Count
        '
        Me.lbl_Count.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Count.Location = New System.Drawing.Point(10, 1)
        Me.lbl_Count.Name = "lbl_Count"
        Me.lbl_Count.Size = New System.Drawing.Size(409, 42)
        Me.lbl_Count.TabIndex = 5
        Me.lbl_Count.Text = "Label2"
        Me.lbl_Count.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MsgBoxThinkSoft
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(435, 315)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Cmd_MB_Yes)
        Me.Controls.Add(Me.Cmd_MB_No)
        Me.Controls.Add(Me.Cmd_MB_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MsgBoxThinkSoft"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Cmd_MB_OK As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_No As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Yes As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_Message As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbl_Count As System.Windows.Forms.Label
End Class
